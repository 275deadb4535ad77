' Stand-in for the kernel32.dll wrapper CreateFile that opens a HID device path. Here a path is one
' that DeviceManagement.FindDeviceFromGuid listed for a simulated unit, and the handle is a new handle
' on that unit's pseudo-terminal (see DeviceManagement.vb), which the program may wrap in a FileStream.
' An unknown path, or a unit that is away, gives an invalid handle (INVALID_HANDLE_VALUE).
' (This class in LANREVIO takes precedence over Microsoft.VisualBasic.FileIO.)

Imports Microsoft.Win32.SafeHandles

Public Class FileIO

    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    Public Const FILE_SHARE_READ As Integer = 1
    Public Const FILE_SHARE_WRITE As Integer = 2
    Public Const OPEN_EXISTING As Integer = 3

    Public Shared Function CreateFile(lpFileName As String, dwDesiredAccess As Integer, dwShareMode As Integer, lpSecurityAttributes As IntPtr, dwCreationDisposition As Integer, dwFlagsAndAttributes As Integer, hTemplateFile As Integer) As SafeFileHandle
        Dim port = DeviceManagement.PortOf(lpFileName)
        If port Is Nothing OrElse Not port.Present Then Return New SafeFileHandle(New IntPtr(-1), True)
        Return port.OpenHandle()
    End Function

End Class
