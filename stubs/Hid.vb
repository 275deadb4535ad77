' Stand-in for the Windows HID wrapper: hid.dll (HidD_GetHidGuid, HidD_GetAttributes, HidD_Get...String,
' HidD_GetPreparsedData/HidP_GetCaps, HidD_FlushQueue, HidD_SetFeature/HidD_GetFeature) and the
' interrupt transfers on the device's FileStream. Here the device is a simulated RENBELIX unit behind a
' pseudo-terminal (see DeviceManagement.vb); DeviceManagement.PortOf finds the unit of a handle.
' The transfers are synchronous and their tasks complete before they are returned, so the program's
' Async Sub HID_Send_Command_and_Receive_with_Timeout_ASYNC has its reply when its caller goes on.

Imports System.IO
Imports System.Text
Imports System.Threading.Tasks
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

Public Class Hid

    ''' <summary>
    ''' Input, output and feature reports: the report ID (0) and 64 bytes.
    ''' </summary>
    Private Const C_ReportLength As Short = 65
    ''' <summary>
    ''' How long GetInputReportViaInterruptTransfer waits for a report.
    ''' </summary>
    Private Const C_ReadTimeout_ms As Integer = 2000
    Private Const POLLIN As Short = 1

    Public Enum eHID_Error
        NoError = 0
        Timeout = 1
    End Enum

    ''' <summary>
    ''' Timeout after an input report did not arrive in time (Remove_RENBELIX then drops the unit).
    ''' </summary>
    Public Shared HID_Error As eHID_Error

    <StructLayout(LayoutKind.Sequential)>
    Public Structure HIDD_ATTRIBUTES
        Dim Size As Integer
        ' Unsigned, so &HEE00 compares as 60928.
        Dim VendorID As UShort
        Dim ProductID As UShort
    End Structure

    Public Structure HIDP_CAPS
        Dim InputReportByteLength As Short
        Dim OutputReportByteLength As Short
        Dim FeatureReportByteLength As Short
    End Structure

    Public DeviceAttributes As HIDD_ATTRIBUTES
    Public Capabilities As HIDP_CAPS

    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Dim fd As Integer
        Dim events As Short
        Dim revents As Short
    End Structure

    <DllImport("libc", SetLastError:=True)>
    Private Shared Function poll(ByRef fds As PollFd, nfds As ULong, timeout As Integer) As Integer
    End Function

#Region "hid.dll"

    Public Shared Sub HidD_GetHidGuid(ByRef hidGuid As Guid)
        hidGuid = New Guid("4d1e55b2-f16f-11cf-88cb-001111000030")
    End Sub

    Public Shared Function HidD_GetAttributes(hidDeviceObject As SafeFileHandle, ByRef attributes As HIDD_ATTRIBUTES) As Boolean
        Dim port = DeviceManagement.PortOf(hidDeviceObject)
        If port Is Nothing OrElse Not port.Present Then Return False
        attributes.VendorID = port.Unit.VendorID
        attributes.ProductID = port.Unit.ProductID
        Return True
    End Function

    Public Shared Function HidD_GetManufacturerString(hidDeviceObject As SafeFileHandle, buffer As StringBuilder, bufferLength As Integer) As Boolean
        Dim port = DeviceManagement.PortOf(hidDeviceObject)
        If port Is Nothing OrElse Not port.Present Then Return False
        buffer.Clear().Append(port.Unit.Manufacturer)
        Return True
    End Function

    Public Shared Function HidD_GetProductString(hidDeviceObject As SafeFileHandle, buffer As StringBuilder, bufferLength As Integer) As Boolean
        Dim port = DeviceManagement.PortOf(hidDeviceObject)
        If port Is Nothing OrElse Not port.Present Then Return False
        buffer.Clear().Append(port.Unit.Product)
        Return True
    End Function

    Public Shared Function HidD_GetSerialNumberString(hidDeviceObject As SafeFileHandle, buffer As StringBuilder, bufferLength As Integer) As Boolean
        Dim port = DeviceManagement.PortOf(hidDeviceObject)
        If port Is Nothing OrElse Not port.Present Then Return False
        buffer.Clear().Append(port.Unit.SerialNumber)
        Return True
    End Function

    Public Function GetDeviceCapabilities(hidHandle As SafeFileHandle) As HIDP_CAPS
        Dim caps As HIDP_CAPS
        caps.InputReportByteLength = C_ReportLength
        caps.OutputReportByteLength = C_ReportLength
        caps.FeatureReportByteLength = C_ReportLength
        Return caps
    End Function

    ''' <summary>
    ''' Drops the input reports that the unit sent and the program has not read.
    ''' </summary>
    Public Function FlushQueue(hidHandle As SafeFileHandle) As Boolean
        Dim port = DeviceManagement.PortOf(hidHandle)
        If port Is Nothing OrElse Not port.Present Then Return False
        port.FlushInput()
        Return True
    End Function

    Public Function SendFeatureReport(hidHandle As SafeFileHandle, outFeatureReportBuffer As Byte()) As Boolean
        Dim port = DeviceManagement.PortOf(hidHandle)
        If port Is Nothing OrElse Not port.Present Then Return False
        port.SendFeature(CType(outFeatureReportBuffer.Clone(), Byte()))
        Return True
    End Function

    ''' <summary>
    ''' The unit's reply overwrites the request in the same buffer.
    ''' </summary>
    Public Function GetFeatureReport(hidHandle As SafeFileHandle, ByRef inFeatureReportBuffer As Byte()) As Boolean
        Dim port = DeviceManagement.PortOf(hidHandle)
        Dim reply As Byte()
        If port Is Nothing OrElse Not port.Present Then Return False
        reply = port.GetFeature(CType(inFeatureReportBuffer.Clone(), Byte()))
        Array.Copy(reply, inFeatureReportBuffer, Math.Min(reply.Length, inFeatureReportBuffer.Length))
        Return True
    End Function

#End Region

#Region "Interrupt transfers"

    Public Shared Function SendOutputReportViaInterruptTransfer(fileStreamDeviceData As FileStream, outputReportBuffer As Byte()) As Task(Of Integer)
        HID_Error = eHID_Error.NoError
        fileStreamDeviceData.Write(outputReportBuffer, 0, outputReportBuffer.Length)
        fileStreamDeviceData.Flush()
        Return Task.FromResult(outputReportBuffer.Length)
    End Function

    ''' <summary>
    ''' Waits up to C_ReadTimeout_ms for one input report. On timeout HID_Error is Timeout and a
    ''' TimeoutException is thrown.
    ''' </summary>
    Public Shared Function GetInputReportViaInterruptTransfer(fileStreamDeviceData As FileStream, inputReportBuffer As Byte()) As Task(Of Integer)
        Dim pfd As PollFd
        Dim deadline As Date = Date.UtcNow.AddMilliseconds(C_ReadTimeout_ms)
        Dim remaining As Integer
        Dim ready As Integer

        HID_Error = eHID_Error.NoError
        pfd.fd = fileStreamDeviceData.SafeFileHandle.DangerousGetHandle().ToInt32()
        pfd.events = POLLIN
        Do
            remaining = Math.Max(0, CInt((deadline - Date.UtcNow).TotalMilliseconds))
            ready = poll(pfd, 1UL, remaining)
        Loop While ready < 0 AndAlso remaining > 0      ' interrupted by a signal: wait on

        If ready <= 0 Then
            HID_Error = eHID_Error.Timeout
            Throw New TimeoutException("No input report within " & C_ReadTimeout_ms & " ms")
        End If
        Return Task.FromResult(fileStreamDeviceData.Read(inputReportBuffer, 0, inputReportBuffer.Length))
    End Function

#End Region

    Public Shared Sub DisplayException(moduleName As String, e As Exception)
        MsgBox(e.Message, MsgBoxStyle.Critical, "Exception in " & moduleName)
    End Sub

End Class
