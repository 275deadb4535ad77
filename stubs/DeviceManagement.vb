' Stand-in for the Windows device management wrapper: setupapi.dll (SetupDi* lists the paths of the
' HID devices) and user32.dll (RegisterDeviceNotification sends WM_DEVICECHANGE to the main window).
' Here the devices are simulated RENBELIX units (SimulatedUnit), one for each entry of the environment
' variable LANREVIO_UNITS: comma-separated specs, each passed whole to New SimulatedUnit; empty or
' unset means no unit. Tests reach the units through DeviceManagement.Units, Plug and Unplug.
'
' How a unit reaches the program: the program wraps the handle of FileIO.CreateFile in an IO.FileStream
' and writes and reads that stream, partly without the Hid class (HID_Send_Command, the firmware
' update's BeginRead). Mono wraps only handles that it opened itself, so every unit gets a
' pseudo-terminal: the host opens /dev/ptmx with a FileStream (master side) and CreateFile opens the
' slave side (/dev/pts/N) with a FileStream and hands out its SafeFileHandle. The line is raw
' (cfmakeraw: no echo, no flow control, no translation), so the reports pass unchanged both ways.
' VMIN 64 / VTIME 0: a read waits for a whole report. Checked under Mono 6.8 on Linux 6.x: VMIN 65
' gives 64-byte reads (Linux reads a tty in 64-byte chunks and stops at VMIN > 64), VMIN 1 splits
' reports under load, VMIN 64 gave 100000 whole 65-byte reads; a 65-byte FileStream.Write reaches the
' master without Flush. A thread per unit reads the master, cuts the bytes into 65-byte output reports
' and hands them to SimulatedUnit.Receive; the unit's Report events are written to the master, where
' the program reads them as input reports.
' Arrival and removal (Plug, Unplug, SimulatedUnit.Reenumerate) do what Main.WndProc does for
' WM_DEVICECHANGE (&H219): HID_Handle_the_HID(False) on the UI thread.

Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32.SafeHandles

Public Class DeviceManagement

    Private Shared ReadOnly Ports As New List(Of UnitPort)
    Private Shared Started As Boolean
    Private Shared PortCount As Integer
    ''' <summary>
    ''' The window given to RegisterForDeviceNotifications (Main); device changes are posted to it.
    ''' </summary>
    Private Shared NotifyTarget As Control
    Private Shared ReadOnly HandlePorts As New ConditionalWeakTable(Of SafeFileHandle, UnitPort)

#Region "Called by the program"

    Public Function FindDeviceFromGuid(myGuid As Guid, ByRef devicePathName() As String) As Boolean
        Dim present As List(Of UnitPort)

        EnsureStarted()
        SyncLock Ports
            present = Ports.Where(Function(p) p.Present).ToList()
        End SyncLock
        ReDim devicePathName(Math.Max(present.Count, 1) - 1)
        For i = 0 To present.Count - 1
            devicePathName(i) = present(i).DevicePathName
        Next
        Return present.Count > 0
    End Function

    Public Function RegisterForDeviceNotifications(devicePathName As String, formHandle As IntPtr, classGuid As Guid, ByRef deviceNotificationHandle As IntPtr) As Boolean
        NotifyTarget = Control.FromHandle(formHandle)
        deviceNotificationHandle = formHandle
        EnsureStarted()
        Return NotifyTarget IsNot Nothing
    End Function

    Public Sub StopReceivingDeviceNotifications(deviceNotificationHandle As IntPtr)
        NotifyTarget = Nothing
    End Sub

#End Region

#Region "Units (for tests)"

    ''' <summary>
    ''' The simulated units attached now (a unit that re-enumerates stays in the list).
    ''' </summary>
    Public Shared ReadOnly Property Units As List(Of SimulatedUnit)
        Get
            EnsureStarted()
            SyncLock Ports
                Return Ports.Select(Function(p) p.Unit).ToList()
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Plugs in a new unit: it arrives and the device-change path runs.
    ''' </summary>
    Public Shared Function Plug(spec As String) As SimulatedUnit
        EnsureStarted()
        Dim port = Attach(New SimulatedUnit(spec))
        Post(AddressOf DeviceChange)
        Return port.Unit
    End Function

    ''' <summary>
    ''' Unplugs a unit: it is removed for good and the device-change path runs.
    ''' </summary>
    Public Shared Sub Unplug(unit As SimulatedUnit)
        Dim port As UnitPort
        SyncLock Ports
            port = Ports.FirstOrDefault(Function(p) p.Unit Is unit)
        End SyncLock
        If port IsNot Nothing Then port.OnReenumerate(True)
    End Sub

#End Region

#Region "Host"

    Private Shared Sub EnsureStarted()
        Dim specs As String
        SyncLock Ports
            If Started Then Return
            Started = True
            specs = Environment.GetEnvironmentVariable("LANREVIO_UNITS")
            If String.IsNullOrEmpty(specs) Then Return
            For Each spec In specs.Split(","c)
                If spec.Trim() <> "" Then Attach(New SimulatedUnit(spec.Trim()))
            Next
        End SyncLock
    End Sub

    Private Shared Function Attach(unit As SimulatedUnit) As UnitPort
        Dim port As UnitPort
        SyncLock Ports
            PortCount += 1
            port = New UnitPort(unit, "\\?\hid#simulatedunit#" & PortCount & "#{4d1e55b2-f16f-11cf-88cb-001111000030}")
            Ports.Add(port)
        End SyncLock
        Return port
    End Function

    ''' <summary>
    ''' What Main.WndProc does for WM_DEVICECHANGE (DBT_DEVICEARRIVAL, DBT_DEVICEREMOVECOMPLETE).
    ''' </summary>
    Private Shared Sub DeviceChange()
        MyHIDModule.HID_Handle_the_HID(False)
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread of the registered window. False when no window is registered.
    ''' </summary>
    Private Shared Function Post(action As MethodInvoker) As Boolean
        Dim target = NotifyTarget
        If target Is Nothing OrElse Not target.IsHandleCreated OrElse target.IsDisposed Then Return False
        Try
            target.BeginInvoke(action)
            Return True
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function

    Friend Shared Function PortOf(devicePathName As String) As UnitPort
        SyncLock Ports
            Return Ports.FirstOrDefault(Function(p) p.DevicePathName = devicePathName)
        End SyncLock
    End Function

    Friend Shared Function PortOf(handle As SafeFileHandle) As UnitPort
        Dim port As UnitPort = Nothing
        If handle IsNot Nothing Then HandlePorts.TryGetValue(handle, port)
        Return port
    End Function

    ''' <summary>
    ''' One simulated unit with its pseudo-terminal.
    ''' </summary>
    Friend Class UnitPort
        Public ReadOnly Unit As SimulatedUnit
        Public ReadOnly DevicePathName As String
        ''' <summary>
        ''' False while the unit is away (re-enumerating or unplugged): CreateFile and the Hid calls
        ''' fail, its output reports are dropped and no input report arrives.
        ''' </summary>
        Public Present As Boolean = True
        Private ReadOnly SlavePath As String
        Private ReadOnly Master As FileStream
        ''' <summary>
        ''' The host's own slave handle: keeps the line open and raw between the program's handles.
        ''' </summary>
        Private ReadOnly Slave As FileStream
        Private ReadOnly SlaveFd As Integer
        ''' <summary>
        ''' Serialises writes of input reports with FlushQueue.
        ''' </summary>
        Private ReadOnly IoLock As New Object
        ''' <summary>
        ''' The unit gets one call at a time (output reports from the host thread, feature reports
        ''' from the UI thread).
        ''' </summary>
        Private ReadOnly UnitLock As New Object
        Private Closed As Boolean

        Private Const C_ReportLength As Integer = 65
        Private Const TCIFLUSH As Integer = 0
        Private Const TCSANOW As Integer = 0
        Private Const FIONREAD As ULong = &H541B
        Private Const C_VTIME As Integer = 17 + 5      ' offset of c_cc[VTIME] in struct termios
        Private Const C_VMIN As Integer = 17 + 6       ' offset of c_cc[VMIN]
        ''' <summary>
        ''' Size of the tty's input buffer (N_TTY_BUF_SIZE).
        ''' </summary>
        Private Const C_TtyBuffer As Integer = 4096

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function unlockpt(fd As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function ptsname(fd As Integer) As IntPtr
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function tcgetattr(fd As Integer, <[In], Out> termios As Byte()) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function tcsetattr(fd As Integer, optionalActions As Integer, <[In], Out> termios As Byte()) As Integer
        End Function
        <DllImport("libc")>
        Private Shared Sub cfmakeraw(<[In], Out> termios As Byte())
        End Sub
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function tcflush(fd As Integer, queueSelector As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function ioctl(fd As Integer, request As ULong, ByRef value As Integer) As Integer
        End Function

        Public Sub New(unit As SimulatedUnit, devicePathName As String)
            Dim termios(255) As Byte
            Dim reader As Thread

            Me.Unit = unit
            Me.DevicePathName = devicePathName

            Master = New FileStream("/dev/ptmx", FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            If unlockpt(Master.SafeFileHandle.DangerousGetHandle().ToInt32()) <> 0 Then Throw New IOException("unlockpt failed: " & Marshal.GetLastWin32Error())
            SlavePath = Marshal.PtrToStringAnsi(ptsname(Master.SafeFileHandle.DangerousGetHandle().ToInt32()))
            Slave = New FileStream(SlavePath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            SlaveFd = Slave.SafeFileHandle.DangerousGetHandle().ToInt32()
            If tcgetattr(SlaveFd, termios) <> 0 Then Throw New IOException("tcgetattr failed: " & Marshal.GetLastWin32Error())
            cfmakeraw(termios)
            termios(C_VMIN) = 64
            termios(C_VTIME) = 0
            If tcsetattr(SlaveFd, TCSANOW, termios) <> 0 Then Throw New IOException("tcsetattr failed: " & Marshal.GetLastWin32Error())

            AddHandler unit.Report, AddressOf Push
            AddHandler unit.Reenumerate, AddressOf OnReenumerate

            reader = New Thread(AddressOf ReadMaster)
            reader.IsBackground = True
            reader.Name = "SimulatedUnit " & devicePathName
            reader.Start()
        End Sub

        ''' <summary>
        ''' A new handle on the unit for CreateFile. The program closes it (Close_RENBELIX or at once
        ''' after the attribute query); the FileStream that opened it must not close it, so it is
        ''' never finalised. Mono's FileStream does not let its own handle own the descriptor, so the
        ''' handle handed out is a new one that does: else the line stays open after a removal, the
        ''' host thread never ends and reads the next unit's reports from the reused descriptor.
        ''' </summary>
        Public Function OpenHandle() As SafeFileHandle
            Dim fs As New FileStream(SlavePath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Dim handle As New SafeFileHandle(fs.SafeFileHandle.DangerousGetHandle(), True)
            GC.SuppressFinalize(fs)
            HandlePorts.Add(handle, Me)
            Return handle
        End Function

        ''' <summary>
        ''' Host thread: the program's output reports, 65 bytes each, to the unit.
        ''' </summary>
        Private Sub ReadMaster()
            Dim buffer(4095) As Byte
            Dim report(C_ReportLength - 1) As Byte
            Dim fill As Integer
            Dim n As Integer

            Do
                Try
                    n = Master.Read(buffer, 0, buffer.Length)
                Catch ex As Exception
                    If Closed Then Return
                    Thread.Sleep(100)
                    Continue Do
                End Try
                If n <= 0 Then
                    If Closed Then Return
                    Thread.Sleep(100)
                    Continue Do
                End If
                For i = 0 To n - 1
                    report(fill) = buffer(i)
                    fill += 1
                    If fill = C_ReportLength Then
                        fill = 0
                        If Present Then
                            Try
                                SyncLock UnitLock
                                    Unit.Receive(CType(report.Clone(), Byte()))
                                End SyncLock
                            Catch ex As Exception
                                Console.Error.WriteLine("SimulatedUnit.Receive: " & ex.ToString())
                            End Try
                        End If
                    End If
                Next
            Loop
        End Sub

        ''' <summary>
        ''' The unit's Report event: one input report for the program. Dropped when the tty's input
        ''' buffer is full, as a full HID input buffer drops reports; so a write to the master never
        ''' blocks.
        ''' </summary>
        Private Sub Push(report As Byte())
            Dim pending As Integer
            If Not Present Then Return
            SyncLock IoLock
                If Closed Then Return
                If ioctl(SlaveFd, FIONREAD, pending) <> 0 OrElse pending > C_TtyBuffer - 2 * C_ReportLength Then Return
                Master.Write(report, 0, report.Length)
                Master.Flush()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Drops the input reports not read yet.
        ''' </summary>
        Public Sub FlushInput()
            SyncLock IoLock
                If Not Closed Then tcflush(SlaveFd, TCIFLUSH)
            End SyncLock
        End Sub

        Public Sub SendFeature(report As Byte())
            SyncLock UnitLock
                Unit.ReceiveFeature(report)
            End SyncLock
        End Sub

        Public Function GetFeature(report As Byte()) As Byte()
            SyncLock UnitLock
                Return Unit.GetFeature(report)
            End SyncLock
        End Function

        ''' <summary>
        ''' The unit's Reenumerate event, and Unplug. The unit goes away and the device-change path
        ''' runs; then, unless removeOnly, it arrives again (with the IDs it has now) and the path runs
        ''' once more.
        ''' </summary>
        Public Sub OnReenumerate(removeOnly As Boolean)
            Present = False
            FlushInput()
            If removeOnly Then
                SyncLock Ports
                    Ports.Remove(Me)
                End SyncLock
            End If
            If Not Post(Sub()
                            DeviceChange()
                            If removeOnly Then
                                Close()
                            Else
                                Present = True
                                Post(AddressOf DeviceChange)
                            End If
                        End Sub) Then
                If removeOnly Then
                    Close()
                Else
                    Present = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Closing the last slave handle makes the master read fail, which ends the host thread.
        ''' </summary>
        Private Sub Close()
            SyncLock IoLock
                Closed = True
                Slave.Close()
                Master.Close()
            End SyncLock
        End Sub
    End Class

#End Region

End Class
