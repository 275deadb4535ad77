' Finds, opens and talks to up to 127 USB HID units that match a fixed vendor and product ID. Each
' unit gets an S_RENBELIX_Status slot in RENBELIX_Status, and G_MasterRENBELIX names the slot that
' master-level commands go to. On a device change, HID_Handle_the_HID rescans the paths and finds
' where the master and each password state moved. It then closes and resets the old slots, reopens
' the handles, and rereads every unit's status, model, ID, name, levels and jumpers. All exchanges
' share the 65-byte MyOutputReportBuffer and MyInputReportBuffer: callers fill payload bytes, the
' command code goes into bytes 1 to 4, and the reply replaces the input buffer, so exchanges must
' run one at a time.
Imports System.Threading
Imports Microsoft.Win32.SafeHandles
Imports System.Runtime.InteropServices


Module MyHIDModule

    Public G_Device_ID As Integer
    Public G_Device_Name As String = ""

    'This value is used to detect if the HID_Handle_the_HID is called from the FW_Update. It can't be that during FW_Update the Project is changed, and therefore Settings will not be saved to a RENBELIX
    Public G_2nd_Reconnect_after_FW_Update As Boolean

    'RENBELIX
    Private Const myVendorID As Integer = &H483
    ''' <summary>
    ''' Together with myVendorID, this must match a device's attributes for
    ''' HID_Get_List_of_DevicePathNames to take that device as a unit; every other HID path is
    ''' ignored.
    ''' </summary>
    Private Const myProductID As Integer = &HEE00

    ''' <summary>
    ''' 127 slots, matching the size of RENBELIX_Status and the stop condition of the scan.
    ''' </summary>
    Public Const C_MaxNrOfDSCs As Integer = &H7F

    ''' <summary>
    ''' HID_Compare_ConnectedRENBELIX_to_ProjectRENBELIX compares Project_RENBELIX_Model with a
    ''' slot's model and stores the outcome in Project_and_RENBELIX_matches_F.
    ''' </summary>
    Public Project_RENBELIX_Model As Communication.RENBELIX_Model_e
    Public Settings_RENBELIX_Model As Communication.RENBELIX_Model_e
    Public Settings_RENBELIX_MaxMS As Double
    Public Settings_RENBELIX_MaxThreshold As Byte
    Public Project_and_RENBELIX_matches_F As Boolean


    ''' <summary>
    ''' Slot of the old master's path in the newest scan, or -1 when that path was not found.
    ''' HID_Get_List_of_DevicePathNames sets it, and Set_G_MasterRENBELIX and HID_Handle_the_HID
    ''' read it.
    ''' </summary>
    Private New_MasterRENBELIX_Index As Integer
    ''' <summary>
    ''' Slot index of the unit that master-level commands go to, or -1 when no unit is attached.
    ''' </summary>
    Public G_MasterRENBELIX As Integer = -1

    ''' <summary>
    ''' Password state by new slot index. Close_all_DSCs fills it from the old slot with the same
    ''' path, and HID_Get_Status_from_RENBELIX_and_Set reads it back, so a unit unlocked before a
    ''' rescan stays unlocked.
    ''' </summary>
    Private ProtectedFlags(255) As Boolean


    Public GlobalSubject As String

    Public WizardType2ch() As String = New String(3) {"Wiz off", "Full-Range", "2-Way", "Sat-Sub"}
    Public WizardType4ch() As String = New String(5) {"Wiz off", "Full-Range", "2-Way Stereo", "3-Way", "4-Way", "Sat-Sub"}

    ''' <summary>
    ''' Error_Message1, 2 and 3 are shown by HID_Get_Status_from_RENBELIX_and_Set for ErrorNr bits
    ''' &amp;H1, &amp;H800 and &amp;H1000.
    ''' </summary>
    Public Error_Message1 As String = "EEPROM ERROR 01 " & vbCrLf & "Channel Setup   " & vbCrLf & "can be          " & vbCrLf & "incorrect.      " & vbCrLf & "Power off and on" & vbCrLf & "the device.     " & vbCrLf & "If you proceed  " & vbCrLf & "the output is   " & vbCrLf & "muted to        " & vbCrLf & "prevent         " & vbCrLf & "speaker from    " & vbCrLf & "damage.         "
    Public Error_Message2 As String = "EEPROM ERROR 02 " & vbCrLf & "Eeprom formated " & vbCrLf & "All data lost.  " & vbCrLf & "System starts   " & vbCrLf & "with default    " & vbCrLf & "settings.       " & vbCrLf & "The output is   " & vbCrLf & "muted to        " & vbCrLf & "prevent         " & vbCrLf & "speaker from    " & vbCrLf & "damage.         "
    Public Error_Message3 As String = "EEPROM ERROR 03 " & vbCrLf & "Power off/on    " & vbCrLf & "the device.     " & vbCrLf & "System starts   " & vbCrLf & "with default    " & vbCrLf & "settings.       " & vbCrLf & "The output is   " & vbCrLf & "muted to        " & vbCrLf & "prevent         " & vbCrLf & "speaker from    " & vbCrLf & "damage.         "

    Friend FrmMy As Main

    ''' <summary>
    ''' Matching device paths from the last scan, in scan order; entry n becomes the path of slot n
    ''' once Close_all_DSCs has run.
    ''' </summary>
    Private List_of_Device_Partnames(255) As String

    Private exclusiveAccess As Boolean
    ''' <summary>
    ''' Registration returned by RegisterUSB and released in Shutdown.
    ''' </summary>
    Private deviceNotificationHandle As IntPtr

    Private MyDeviceManagement As New DeviceManagement
    Public MyHid As New Hid

    ''' <summary>
    ''' Both buffers hold 65 bytes (indices 0 to 64) and are shared by every unit. Byte 0 is the
    ''' report ID, bytes 1 to 4 carry the command code, and byte 64 can carry the packed input and
    ''' channel counts.
    ''' </summary>
    Public MyInputReportBuffer(64) As Byte
    Public MyOutputReportBuffer(64) As Byte

    Private myDevicePathName As String
    Private hidUsage As String

    ''' <summary>
    ''' One slot per attached unit, indexed by the USBNr used throughout. S_RENBELIX_Status is a
    ''' Structure, so fields are changed through RENBELIX_Status(i).Field; changing a copy held in a
    ''' local variable would leave the array untouched.
    ''' </summary>
    Public RENBELIX_Status(C_MaxNrOfDSCs - 1) As S_RENBELIX_Status
    Structure S_RENBELIX_Status
        Dim Device_PathName As String

        Dim HID_Handle As SafeFileHandle                'Handle USB Comm.
        Dim HID As Hid
        Dim fileStreamdevicedata As IO.FileStream       ' get access to HID_Handle

        Dim Reply_from_Bootloader As Boolean


        Dim RevID As UInt16
        Dim DevID As UInt16
        Dim ErrorNr As UInt32

        Dim NrOfInputs As Byte
        Dim NrOfChannels As Byte

        Dim WizardType As Byte
        Dim DeviceID As String
        Dim RevisionID As String
        Dim ProgramVersion As String
        Dim BootloaderVersion As String

        'Password
        Dim Password_Name As String
        Dim Password_is_requested As Boolean
        Dim Password_was_correct_entered As Boolean

        ''' <summary>
        ''' Allocated on the first status read with capacity 128 and refilled by the HidD string
        ''' calls; Init_RENBELIX_Status sets them back to Nothing.
        ''' </summary>
        Dim Manufacturer As System.Text.StringBuilder
        Dim Product As System.Text.StringBuilder
        Dim SerialNumberSB As System.Text.StringBuilder
        Dim SerialNumber As String

        Dim RENBELIX_Model As Communication.RENBELIX_Model_e
        Dim RENBELIX_Model_Name As String
        Dim MaxMs As Double

        Dim FW_Nr_Application As String
        Dim Status As String

        Dim RemoteControlOn As Boolean

        'Factory Presets
        Dim DVolume_is_available As Boolean
        Dim FactoryPresets_Available As Boolean
        Dim FactoryPresets_Anzahl As Integer

        'ID and Name
        Dim RENBELIX_ID As Integer
        Dim RENBELIX_ID_Available As Boolean
        Dim RENBELIX_Name_Available As Boolean
        Dim RENBELIX_Name As String

        'Read Config
        Dim Port_A As UInt16
        Dim Port_B As UInt16
        Dim Port_C As UInt16
        Dim Port_D As UInt16
        Dim Port_E As UInt16

        Dim JP_1 As Byte
        Dim JP_2 As Byte
        Dim JP_3 As Byte
        Dim JP_4 As Byte

        'Digital Volume and Mute
        Dim MasterMute As Boolean
        Dim Digital_Volume_available As Boolean
        Dim RENBELIX_Volume() As Single
        Dim RENBELIX_Mute() As Boolean

        Dim RENBELIX_FW_is_older_than_RC1_Version As Boolean
    End Structure


    ''' <summary>
    ''' Slot used by A_Write_Success and A_Read_Success, set in Before_Begin, because the callbacks
    ''' carry no slot of their own.
    ''' </summary>
    Public G_USBNr As Byte = 0

    ''' <summary>
    ''' True while a transfer started after Before_Begin is pending. Either completion callback or
    ''' OnReadTimeoutA clears it, which ends the wait in After_Begin.
    ''' </summary>
    Private FileStream_transfer_ongoing_F As Boolean = False

    Public tmrReadTimeoutA As Timers.Timer

    Public tmrReadTimeoutB As Timers.Timer

    ''' <summary>
    ''' Outcome of that transfer; it stays False when the timeout fires first.
    ''' </summary>
    Private Transmit_Success_F As Boolean = False

    Public G_NrOfConnectedDSCs As Integer
    ''' <summary>
    ''' Number of slots before the latest scan. Close_all_DSCs uses it to match old paths and to
    ''' close and reset the old slots.
    ''' </summary>
    Public G_NrOfConnectedDSCs_BU As Byte

    ''' <summary>
    ''' True from the start of HID_Send_Command_and_Receive_with_Timeout_ASYNC until its Finally
    ''' block; the synchronous wrapper spins on it.
    ''' </summary>
    Public A_SendCommandAndReceiveWithTimeout_ongoing_F As Boolean
    ''' <summary>
    ''' Result of the last async exchange; it is True only when both the write and the read moved
    ''' bytes.
    ''' </summary>
    Private TransmitSuccess As Boolean


    ''' <summary>
    ''' Sent in output byte 7 of eCMD_RCon.
    ''' </summary>
    Public Enum RCon As Integer
        Show_Message = 0
        Skip_Message = 1
    End Enum

    ''' <summary>
    ''' Sent in output byte 6 of eCMD_RCon and mapped to RemoteControlOn.
    ''' </summary>
    Public Enum RC As Integer
        _off = 0
        _on = 1
    End Enum

    'Test
    Private g As Boolean
    ''' <summary>
    ''' stage records how far the last async exchange got, from 1 (password passed) to 5 (reply
    ''' read); g, BytesWritten and BytesRead keep its intermediate results.
    ''' </summary>
    Private stage As Integer
    Private BytesWritten As Integer
    Private BytesRead As Integer

    ''' <summary>
    ''' Zeroes every element of the given array, whatever its length.
    ''' </summary>
    Public Sub ClearReportBuffer(ByRef buffer() As Byte)
        Dim i As Integer
        For i = 0 To buffer.Length - 1
            buffer(i) = 0
        Next
    End Sub


    Public Sub RemoteControlOff_and_Status()
        Send_eCMD_RCon_and_Set_RENBELIX_Status(G_MasterRENBELIX, RC._off, RCon.Show_Message)
        Main.RC_off__Flag_Checkbox_Volume(G_MasterRENBELIX)
        Main.Output_W_Main_all()
        W_DeviceList.FormatTable_HandleMasterRow(G_MasterRENBELIX, True)
        Main.TSS_PresetName.Text = ""
        ' &H55 in reply byte 1 marks success, rather than the Boolean the send returns.
        ' HID_Send_Command_and_Receive_with_Timeout_ASYNC zeroes the input buffer before sending,
        ' so a failed exchange leaves byte 1 at 0 and gives the failure text.
        If MyInputReportBuffer(1) = &H55S Then
            Main.TSS_Global_Status.Text = "Remote Control switched off"
        Else
            Main.TSS_Global_Status.Text = "Remote Control switch off failed!"
        End If
    End Sub

    ''' <summary>
    ''' Classifies the application firmware by its ProgramVersion text and sets the slot's
    ''' RENBELIX_FW_is_older_than_RC1_Version flag plus the three Main.FW_version flags, of which
    ''' exactly one ends True. Bootloader replies and a Nothing ProgramVersion change nothing. The
    ''' result is always 0, so callers act on the flags.
    ''' </summary>
    Public Function HID_Verify_FW_Version(USBNr As Integer) As Integer
        Dim RENBELIX_Model_Number As Communication.RENBELIX_Model_e
        Dim myMsgBoxResult As Integer
        Dim FW_is_installed_F As Boolean

        If Not RENBELIX_Status(USBNr).Reply_from_Bootloader Then
            If Not IsNothing(RENBELIX_Status(USBNr).ProgramVersion) Then
                ' "1D" is tested before "1E", so a version text holding both is treated as 1D.
                ' Every version with neither tag counts as older, gets the 1x flag and shows a
                ' warning.
                If RENBELIX_Status(USBNr).ProgramVersion.Contains("1D") Then
                    RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version = True
                    Main.FW_version_1D = True
                    Main.FW_version_1E = False
                    Main.FW_version_1x = False
                    myDialog_Info.MyMsgBox("The connected " & RENBELIX_Status(USBNr).RENBELIX_Model_Name & " (FW: " & RENBELIX_Status(USBNr).FW_Nr_Application.Replace(" ", "") & ") must be updated before using the RC1 V1.3", MsgBoxStyle.OkOnly, "Firmware issue", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                ElseIf RENBELIX_Status(USBNr).ProgramVersion.Contains("1E") Then
                    RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version = False
                    Main.FW_version_1D = False
                    Main.FW_version_1E = True
                    Main.FW_version_1x = False
                Else
                    RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version = True
                    Main.FW_version_1D = False
                    Main.FW_version_1E = False
                    Main.FW_version_1x = True
                    myDialog_Info.MyMsgBox("Connected " & RENBELIX_Status(USBNr).RENBELIX_Model_Name & " (Firmware: " & RENBELIX_Status(USBNr).FW_Nr_Application.Replace(" ", "") & ") can't be used with current 'RC1 Digital Sound Control' V1.3", MsgBoxStyle.OkOnly, "Firmware", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                End If
            End If
        End If


        Return 0
    End Function

    Public Sub HID_Compare_ConnectedRENBELIX_to_ProjectRENBELIX(USBNr As Integer)
        If Not USBNr < 0 Then
            ' A negative slot leaves the previous result in place.
            Project_and_RENBELIX_matches_F = IIf(RENBELIX_Status(USBNr).RENBELIX_Model = Project_RENBELIX_Model, True, False)
        End If

    End Sub
    ''' <summary>
    ''' Maps a model to its display text, with or without the "RENBELIX" prefix. For example,
    ''' RENBELIX_2_4_PRO gives "RENBELIX2.4PRO" with the prefix and "2.4PRO" without, while
    ''' RENBELIX_Not_Yet_Defined gives "not defined" either way.
    ''' </summary>
    Public Function HID_Convert_RENBELIX_Model_Nr_to_Name(RENBELIX_Model As Communication.RENBELIX_Model_e, With_RENBELIX_Name As Boolean) As String

        Dim RENBELIX_Name As String = ""

        If With_RENBELIX_Name Then
            RENBELIX_Name = "RENBELIX"
        End If

        Select Case RENBELIX_Model
            Case Communication.RENBELIX_Model_e.RENBELIX_Not_Yet_Defined
                Return "not defined"
            Case Communication.RENBELIX_Model_e.RENBELIX_2_2_STD
                Return RENBELIX_Name & "2.2STD"
            Case Communication.RENBELIX_Model_e.RENBELIX_2_2_PRO
                Return RENBELIX_Name & "2.2PRO"
            Case Communication.RENBELIX_Model_e.RENBELIX_2_4_PRO
                Return RENBELIX_Name & "2.4PRO"
            Case Communication.RENBELIX_Model_e.RENBELIX_4_4_PRO
                Return RENBELIX_Name & "4.4PRO"
            Case Communication.RENBELIX_Model_e.RENBELIX_202
                Return RENBELIX_Name & ".202"
            Case Communication.RENBELIX_Model_e.RENBELIX_404
                Return RENBELIX_Name & ".404"
            ' Unknown models give only the prefix, "RENBELIX" or an empty string.
            Case Else
                Return RENBELIX_Name

        End Select

    End Function

    ''' <summary>
    ''' In bootloader mode only STD or PRO can be told apart, by DeviceID; any DeviceID other than
    ''' "STM32F401", empty included, gives PRO. Otherwise MitKlammern = True yields, for example,
    ''' "RENBELIX (2.2PRO)" and False yields "RENBELIX2.2PRO". A negative slot gives an empty
    ''' string.
    ''' </summary>
    Public Function HID_Get_RENBELIX_Model_String(USBNr As Integer, Optional MitKlammern As Boolean = False) As String
        If Not USBNr < 0 Then
            If RENBELIX_Status(USBNr).Reply_from_Bootloader Then
                If RENBELIX_Status(USBNr).DeviceID = "STM32F401" Then
                    Return "RENBELIX STD"
                Else
                    Return "RENBELIX PRO"
                End If
            Else
                If MitKlammern Then
                    Return "RENBELIX (" & HID_Convert_RENBELIX_Model_Nr_to_Name(RENBELIX_Status(USBNr).RENBELIX_Model, False) & ")"
                Else
                    Return HID_Convert_RENBELIX_Model_Nr_to_Name(RENBELIX_Status(USBNr).RENBELIX_Model, True)
                End If

            End If
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Same model mapping as HID_Convert_RENBELIX_Model_Nr_to_Name but without dots; for example,
    ''' RENBELIX_4_4_PRO gives "RENBELIX44PRO". Unknown models give "RENBELIX".
    ''' </summary>
    Public Function HID_Get_RENBELIX_Model_String_for_FW_Update(RENBELIX_Model As Communication.RENBELIX_Model_e) As String
        Select Case RENBELIX_Model
            Case Communication.RENBELIX_Model_e.RENBELIX_Not_Yet_Defined
                Return "not defined"
            Case Communication.RENBELIX_Model_e.RENBELIX_2_2_STD
                Return "RENBELIX22STD"
            Case Communication.RENBELIX_Model_e.RENBELIX_2_2_PRO
                Return "RENBELIX22PRO"
            Case Communication.RENBELIX_Model_e.RENBELIX_2_4_PRO
                Return "RENBELIX24PRO"
            Case Communication.RENBELIX_Model_e.RENBELIX_4_4_PRO
                Return "RENBELIX44PRO"
            Case Communication.RENBELIX_Model_e.RENBELIX_202
                Return "RENBELIX202"
            Case Communication.RENBELIX_Model_e.RENBELIX_404
                Return "RENBELIX404"
            Case Else
                Return "RENBELIX"

        End Select
    End Function
    Public Sub USB_TimeOut_StartUp()

        ' 2000 ms timeout used by Before_Begin and After_Begin. SynchronizingObject = Main makes
        ' Elapsed run on the form's thread, where the DoEvents loop in After_Begin lets it fire.
        ' The timer stays stopped until Before_Begin starts it.
        tmrReadTimeoutA = New System.Timers.Timer(2000)
        tmrReadTimeoutA.SynchronizingObject = Main
        tmrReadTimeoutA.Stop()


    End Sub
    Public Sub HID_Clear_InputReport_Buffer()
        ' UBound is inclusive, so all 65 bytes are cleared.
        For i As Integer = 0 To UBound(MyInputReportBuffer)
            MyInputReportBuffer(i) = 0
        Next
    End Sub


    Public Sub HID_Clear_OutputReport_Buffer()
        For i As Integer = 0 To UBound(MyOutputReportBuffer)
            MyOutputReportBuffer(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' A unit may be used if the caller passes SkipPWCheck, if its password was already accepted,
    ''' or if Handle_Password succeeds now. Any nonzero value counts as a skip, since the enum is
    ''' tested as a Boolean. Handle_Password is reached only when the first two tests fail.
    ''' </summary>
    Private Function HID_Check_PW(USBNr As Byte, Optional SkipPWCheck As ePWCheck = ePWCheck.CheckPW) As Boolean
        If SkipPWCheck Then
            Return True
        ElseIf RENBELIX_Status(USBNr).Password_was_correct_entered Then
            Return True
        ElseIf Handle_Password(ePassword.Verify, USBNr) Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Sub CloseCommunications(USBNr As Byte)
        Close_RENBELIX(USBNr)
    End Sub

    ''' <summary>
    ''' Closes slots 0 to G_NrOfConnectedDSCs - 1, then drops the device-change registration. An
    ''' exception is reported through Hid.DisplayException and skips the remaining steps.
    ''' </summary>
    Public Sub Shutdown()

        Try
            For i As Integer = 0 To G_NrOfConnectedDSCs - 1
                CloseCommunications(i)
            Next
            MyDeviceManagement.StopReceivingDeviceNotifications(deviceNotificationHandle)

        Catch ex As Exception
            Hid.DisplayException(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.Name, ex)
        End Try

    End Sub


    ''' <summary>
    ''' The command code becomes four bytes from BitConverter in machine byte order, low byte first
    ''' on little-endian machines; for example, a code of 258 gives bytes 1 to 4 = 2, 1, 0, 0. Bytes
    ''' 5 to 64 are left alone, so callers may fill the payload before this call.
    ''' </summary>
    Private Sub WriteCommandtoOutBuffer(command As Commands)

        Dim byteArray As Byte()

        byteArray = BitConverter.GetBytes(CInt(command))

        MyOutputReportBuffer(0) = 0
        MyOutputReportBuffer(1) = byteArray(0)
        MyOutputReportBuffer(2) = byteArray(1)
        MyOutputReportBuffer(3) = byteArray(2)
        MyOutputReportBuffer(4) = byteArray(3)

    End Sub
    ''' <summary>
    ''' Same encoding, placed at Pos + 1 to Pos + 4 of a caller's buffer, which must hold at least
    ''' Pos + 5 bytes; byte 0 is cleared as the report ID. Pos = 0 gives the layout of
    ''' WriteCommandtoOutBuffer.
    ''' </summary>
    Public Sub WriteCommandtofeatureBuffer(command As Commands, Pos As Byte, ByRef FeatureBuffer() As Byte)

        Dim byteArray As Byte()

        byteArray = BitConverter.GetBytes(CInt(command))

        FeatureBuffer(0) = 0
        FeatureBuffer(Pos + 1) = byteArray(0)
        FeatureBuffer(Pos + 2) = byteArray(1)
        FeatureBuffer(Pos + 3) = byteArray(2)
        FeatureBuffer(Pos + 4) = byteArray(3)

    End Sub

    ''' <summary>
    ''' True only when all 65 input bytes equal the output bytes; the check stops at the first
    ''' difference.
    ''' </summary>
    Private Function CompareBuffer() As Boolean
        For i = 0 To UBound(MyInputReportBuffer)
            If MyInputReportBuffer(i) <> MyOutputReportBuffer(i) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub InformAndShowTimeOutUSB(USBNr As Byte, WriteOrRead As Boolean, Nr As Integer)
        Dim Name As String

        If G_NrOfConnectedDSCs > 1 Then
            ' Units are lettered from 65 ("A"), so USBNr 2 gives "RENBELIX-C".
            Name = ": RENBELIX-" & Convert.ToChar(65 + USBNr)
        ElseIf G_NrOfConnectedDSCs > 0 Then
            Name = ""
        Else
            Name = ""
        End If

        Name = Name & IIf(Not WriteOrRead, " (write)", " (read)")
    End Sub

    ''' <summary>
    ''' Ends the wait in After_Begin without touching Transmit_Success_F, so a transfer that did not
    ''' finish within 2000 ms is reported as failed.
    ''' </summary>
    Public Sub OnReadTimeoutA(ByVal source As Object, ByVal e As Timers.ElapsedEventArgs)
        tmrReadTimeoutA.Stop()


        FileStream_transfer_ongoing_F = False

    End Sub

    ''' <summary>
    ''' Completion callback for a write started after Before_Begin. The slot comes from G_USBNr, so
    ''' only one transfer may be pending. Success is set only when EndWrite returns on a writable
    ''' stream. If EndWrite throws, the ongoing flag stays set and only the timeout ends the wait.
    ''' </summary>
    Private Sub A_Write_Success(ar As IAsyncResult)

        Try
            If RENBELIX_Status(G_USBNr).fileStreamdevicedata.CanWrite Then
                RENBELIX_Status(G_USBNr).fileStreamdevicedata.EndWrite(ar)
                Transmit_Success_F = True
            Else

                Transmit_Success_F = False
            End If

            FileStream_transfer_ongoing_F = False

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Read counterpart of A_Write_Success. Transmit_Success_F stays False, as Before_Begin left
    ''' it, when the stream cannot read. An exception shows a message box and leaves the ongoing
    ''' flag set until OnReadTimeoutA clears it.
    ''' </summary>
    Private Sub A_Read_Success(ar As IAsyncResult)

        Try


            If RENBELIX_Status(G_USBNr).fileStreamdevicedata.CanRead Then
                RENBELIX_Status(G_USBNr).fileStreamdevicedata.EndRead(ar)
                Transmit_Success_F = True

            End If

            FileStream_transfer_ongoing_F = False


        Catch ex As Exception
            MsgBox("A_Read_Success: Problem with USB")

        End Try


    End Sub

    ''' <summary>
    ''' Must run before a BeginRead or BeginWrite whose callback is A_Read_Success or
    ''' A_Write_Success. It marks the transfer pending, clears the result, records the slot for the
    ''' callbacks and starts the 2000 ms timer.
    ''' </summary>
    Private Sub Before_Begin(USBNr As Integer)
        FileStream_transfer_ongoing_F = True
        Transmit_Success_F = False
        G_USBNr = USBNr
        tmrReadTimeoutA.Start()
    End Sub

    ''' <summary>
    ''' Pumps messages until a callback or the timer clears FileStream_transfer_ongoing_F, then
    ''' stops the timer and returns the transfer result. tmrReadTimeoutA must already exist from
    ''' USB_TimeOut_StartUp.
    ''' </summary>
    Private Function After_Begin() As Boolean

        Do While FileStream_transfer_ongoing_F
            Application.DoEvents()
        Loop

        tmrReadTimeoutA.Stop()

        If Not Transmit_Success_F Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' First drops queued input reports, so a stale report cannot be taken as the reply. The Async
    ''' Sub then runs until its first Await and returns here, and the message loop lets its
    ''' continuations finish on the calling UI thread. The loop ends when its Finally block clears
    ''' A_SendCommandAndReceiveWithTimeout_ongoing_F; TransmitSuccess then holds the outcome, and on
    ''' success the reply is in MyInputReportBuffer.
    ''' </summary>
    Public Function HID_Send_Command_and_Receive_with_Timeout(command As Commands, USBNr As Byte, Optional CheckInOrCh As ChkInOrCh = ChkInOrCh.DoNotCheckInOrCh, Optional SkipPWCheck As ePWCheck = ePWCheck.CheckPW) As Boolean

        RENBELIX_Status(USBNr).HID.FlushQueue(RENBELIX_Status(USBNr).HID_Handle)

        ' ChkInOrCh.CheckInOrCh (255) converts to True for the Async Sub's Boolean parameter, and
        ' DoNotCheckInOrCh (0) converts to False.
        HID_Send_Command_and_Receive_with_Timeout_ASYNC(command, USBNr, CheckInOrCh, SkipPWCheck)

        Do While A_SendCommandAndReceiveWithTimeout_ongoing_F
            Application.DoEvents()
        Loop

        If Not TransmitSuccess Then
            TransmitSuccess = False
        End If

        Return TransmitSuccess

    End Function

    ''' <summary>
    ''' Acts only after a timeout. Handles are closed before Set_RENBELIX_Status, so the unit shows
    ''' "Problem with Communication".
    ''' </summary>
    Private Sub Remove_RENBELIX(USBNr As Integer)

        If Hid.HID_Error = Hid.eHID_Error.Timeout Then

            Close_RENBELIX(USBNr)


            'Set Remote to Off
            Main.RC_off__Flag_Checkbox_Volume(USBNr)

            'RENBELIX Status auf "removed" setzen
            Set_RENBELIX_Status(USBNr)

            'Display outputs
            Main.Output_W_Main_all()

            'Output DeviceList
            W_DeviceList.Output_Table(False)

        End If

    End Sub

    ''' <summary>
    ''' Writes one output report synchronously and does not wait for a reply. It returns False on a
    ''' failed password check, an invalid handle or a stream that cannot write. A Nothing handle
    ''' raises on IsInvalid and ends in the Catch, which also returns False.
    ''' </summary>
    Public Function HID_Send_Command(command As Commands, USBNr As Byte) As Boolean

        Try
            If Not RENBELIX_Status(USBNr).HID_Handle.IsInvalid Then

                If Not HID_Check_PW(USBNr, ePWCheck.CheckPW) Then
                    Return False
                Else
                    WriteCommandtoOutBuffer(command)

                    ' Byte 64 packs (channels - 1) + (inputs - 1) * 4, taken from Filterkurven;
                    ' for example, 4 channels and 2 inputs give 3 + 4 = 7, the layout the status
                    ' read decodes. With more than 4 channels byte 64 keeps whatever it held.
                    If Filterkurven.NrOfAvailableChannels <= 4 Then
                        MyOutputReportBuffer(64) = (Filterkurven.NrOfAvailableChannels - 1) + ((Filterkurven.NrOfAvailableInputs - 1) * 4)
                    End If


                    If RENBELIX_Status(USBNr).fileStreamdevicedata.CanWrite Then
                        RENBELIX_Status(USBNr).fileStreamdevicedata.Write(MyOutputReportBuffer, 0, MyOutputReportBuffer.Length)
                    Else
                        File.G_StatusText = "Problem with USB"
                        Return False
                    End If

                End If
            Else
                File.G_StatusText = "Problem with USB"
                Return False
            End If

            Return True


        Catch ex As Exception
            Main.TSS_Global_Status.Text = "Problem with USB"

            Return False

        End Try

    End Function


    ''' <summary>
    ''' Builds the text shown for a slot. An application-mode unit with remote control off, current
    ''' firmware and a password request gives "connected (protected)"; with remote control on it
    ''' gives " Remote On (protected)", leading space included. Bootloader mode gives "FW Update", a
    ''' Nothing handle gives "Problem with Communication", and a negative slot changes nothing.
    ''' </summary>
    Public Sub Set_RENBELIX_Status(USBNr As Integer)
        Dim Status As String

        If Not USBNr < 0 Then

            If Not IsNothing(RENBELIX_Status(USBNr).HID_Handle) Then
                If Not RENBELIX_Status(USBNr).Reply_from_Bootloader Then

                    If RENBELIX_Status(USBNr).RemoteControlOn Then
                        Status = " Remote On"
                    Else
                        If RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version Then
                            Status = "FW update"
                        Else
                            Status = "connected"
                        End If

                    End If

                    If RENBELIX_Status(USBNr).Password_is_requested Then
                        Status = Status & " (protected)"
                    End If

                Else
                    If RENBELIX_Status(USBNr).DeviceID = "STM32F401" Then
                        Status = "FW Update"
                    Else
                        Status = "FW Update"
                    End If
                End If
            Else
                Status = "Problem with Communication"
            End If

            RENBELIX_Status(USBNr).Status = Status

        End If

    End Sub

    ''' <summary>
    ''' The name is stored first and restored to OldName if the exchange fails, so the slot keeps
    ''' the name the device holds. The password check applies.
    ''' </summary>
    Public Sub HID_Change_RENBELIX_Name(USBNr As Integer, NewName As String)
        Dim RemoteControlOn_F As Boolean
        Dim OldName As String = RENBELIX_Status(USBNr).RENBELIX_Name

        RemoteControlOn_F = RENBELIX_Status(USBNr).RemoteControlOn

        If IsNothing(NewName) Then
            NewName = ""
        End If

        RENBELIX_Status(USBNr).RENBELIX_Name = NewName
        ' Byte 5 = 1 makes eCMD_GetSetName a write, while the status read sends 0 to read.
        ' WriteCommandtoOutBuffer later writes only bytes 0 to 4, so this byte and the name
        ' payload survive.
        MyOutputReportBuffer(5) = 1

        Write_RENBELIX_Name_To_OutBuf(NewName)

        If Not HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetSetName, CByte(USBNr), ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW) Then
            RENBELIX_Status(USBNr).RENBELIX_Name = OldName
            Exit Sub
        End If

        RENBELIX_Status(USBNr).RENBELIX_Name = NewName
        W_DeviceList.Name_Changed(CByte(USBNr))

    End Sub

    Public Sub HID_RENBELIX_Status_read_and_print()

        ' A 10 ms pause, then each slot is read in slot order, one exchange after another through
        ' the shared buffers.
        Thread.Sleep(10)

        For i = 0 To G_NrOfConnectedDSCs - 1
            HID_Get_Status_from_RENBELIX_and_Set(i)
        Next


    End Sub

    ''' <summary>
    ''' RENBELIX_Mute and RENBELIX_Volume must already hold at least 4 entries. Password_was_correct_entered
    ''' defaults to True, so a unit that asks for no password is usable at once.
    ''' </summary>
    Private Sub Init_RENBELIX_Status(USBNr As Byte)

        RENBELIX_Status(USBNr).ErrorNr = 0
        RENBELIX_Status(USBNr).WizardType = 0

        RENBELIX_Status(USBNr).Password_Name = False
        RENBELIX_Status(USBNr).Password_is_requested = False
        RENBELIX_Status(USBNr).Password_was_correct_entered = True


        RENBELIX_Status(USBNr).Manufacturer = Nothing
        RENBELIX_Status(USBNr).Product = Nothing
        RENBELIX_Status(USBNr).SerialNumberSB = Nothing
        RENBELIX_Status(USBNr).SerialNumber = ""
        RENBELIX_Status(USBNr).MaxMs = 0
        RENBELIX_Status(USBNr).Status = ""
        RENBELIX_Status(USBNr).DevID = 0
        RENBELIX_Status(USBNr).RevID = 0
        RENBELIX_Status(USBNr).NrOfChannels = 0
        RENBELIX_Status(USBNr).NrOfInputs = 0
        RENBELIX_Status(USBNr).DeviceID = ""
        RENBELIX_Status(USBNr).RevisionID = ""
        RENBELIX_Status(USBNr).ProgramVersion = ""
        RENBELIX_Status(USBNr).BootloaderVersion = ""
        RENBELIX_Status(USBNr).Reply_from_Bootloader = False
        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_Not_Yet_Defined
        RENBELIX_Status(USBNr).RENBELIX_Model_Name = ""
        RENBELIX_Status(USBNr).FactoryPresets_Anzahl = 0
        RENBELIX_Status(USBNr).FactoryPresets_Available = False
        RENBELIX_Status(USBNr).DVolume_is_available = False
        RENBELIX_Status(USBNr).RENBELIX_Name_Available = False
        RENBELIX_Status(USBNr).RENBELIX_Name = ""
        RENBELIX_Status(USBNr).RENBELIX_ID = 0
        RENBELIX_Status(USBNr).RENBELIX_ID_Available = False


        RENBELIX_Status(USBNr).FW_Nr_Application = ""
        RENBELIX_Status(USBNr).RemoteControlOn = False
        RENBELIX_Status(USBNr).MasterMute = False
        RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version = False

        For i = 0 To 3
            RENBELIX_Status(USBNr).RENBELIX_Mute(i) = False
        Next



        For i = 0 To 3
            RENBELIX_Status(USBNr).RENBELIX_Volume(i) = -999
        Next


    End Sub

    ''' <summary>
    ''' Offsets into the eCMD_GetStatus reply, counted from the byte after the report ID, so readers
    ''' add 1. teProgrammVersion 14 is read from index 15, and teDeviceRevisionIDCode 23 puts DevID
    ''' at 24 and RevID at 26. teBootloaderVersion and teFlashBlockFrom share offset 5.
    ''' </summary>
    Public Enum StatusOffset As UInteger
        teFlashBlockFrom = 5
        teFlashBlockTo = 6
        teBootloaderVersion = 5
        teProgrammVersion = 14
        teDeviceRevisionIDCode = 23
        teBlankCheck = 27
        teOption_RDP = 31
        teOption_USER = 32
        teOption_nWRP = 33
        teFlashSize = 35
        teSerialNumber = 37
    End Enum

    ''' <summary>
    ''' Counted the same way. teErrorNr 50 puts ErrorNr at 51 to 54, tePassword 54 gives the
    ''' password name at text index 55 and the request flag at 59, and teNrOfInAndCh 63 matches byte
    ''' 64 with the packed counts. Four names share offset 4.
    ''' </summary>
    Public Enum BufferOffset As UInteger
        teChNr_Index_DCorShadow = 4
        teDCOrPreset = 4
        teChrNr = 4
        tePresetNr = 4
        teErrorNr = 50
        tePassword = 54
        teGlobalSyncBitsAndNr = 61
        teGlobalParameter = 62
        teNrOfInAndCh = 63

    End Enum

    Public Enum CommandReply As UInteger
        teStatus = 1
        teEraseFlashNr = 2
        teProgramACE = 3
    End Enum

    ''' <summary>
    ''' Passed on to the Async Sub's Boolean parameter, where 255 becomes True and 0 becomes False.
    ''' True makes it write the slot's packed counts into output byte 64.
    ''' </summary>
    Public Enum ChkInOrCh As Byte
        DoNotCheckInOrCh = 0
        CheckInOrCh = 255
    End Enum

    ''' <summary>
    ''' HID_Check_PW tests the value as a Boolean, so SkipPWCheck (1) bypasses the password and
    ''' CheckPW (0) enforces it.
    ''' </summary>
    Public Enum ePWCheck As Byte
        CheckPW = 0
        SkipPWCheck = 1
    End Enum


    ''' <summary>
    ''' Reads one unit in a fixed order: USB strings, then eCMD_GetStatus (mode, chip, versions,
    ''' model, error bits, password). For application firmware it continues with time stamp, ID,
    ''' name, levels and jumpers. A failed time stamp, ID or name query returns early; the others
    ''' let the sequence go on. HID_Verify_FW_Version and Set_RENBELIX_Status run last unless an
    ''' early return happened.
    ''' </summary>
    Public Sub HID_Get_Status_from_RENBELIX_and_Set(USBNr As Byte)
        Dim Show_Error_Message As Boolean
        Dim EepromError As String = ""
        Dim Ver_Str As String


        ' Slots with no handle, closed or never opened, are skipped entirely.
        If Not IsNothing(RENBELIX_Status(USBNr).HID_Handle) Then

            ' Each StringBuilder is created once with capacity 128, and that capacity is passed as
            ' the buffer size.
            If IsNothing(RENBELIX_Status(USBNr).Manufacturer) Then
                RENBELIX_Status(USBNr).Manufacturer = New System.Text.StringBuilder(128)
            End If
            Hid.HidD_GetManufacturerString(RENBELIX_Status(USBNr).HID_Handle, RENBELIX_Status(USBNr).Manufacturer, RENBELIX_Status(USBNr).Manufacturer.Capacity)

            If IsNothing(RENBELIX_Status(USBNr).Product) Then
                RENBELIX_Status(USBNr).Product = New System.Text.StringBuilder(128)
            End If
            Hid.HidD_GetProductString(RENBELIX_Status(USBNr).HID_Handle, RENBELIX_Status(USBNr).Product, RENBELIX_Status(USBNr).Product.Capacity)

            If IsNothing(RENBELIX_Status(USBNr).SerialNumberSB) Then
                RENBELIX_Status(USBNr).SerialNumberSB = New System.Text.StringBuilder(128)
            End If
            Hid.HidD_GetSerialNumberString(RENBELIX_Status(USBNr).HID_Handle, RENBELIX_Status(USBNr).SerialNumberSB, RENBELIX_Status(USBNr).SerialNumberSB.Capacity)


            ' Forced True so the status query passes HID_Check_PW without a prompt; it is
            ' recomputed from the reply further down.
            RENBELIX_Status(USBNr).Password_was_correct_entered = True

            MyOutputReportBuffer(6) = 0
            MyOutputReportBuffer(7) = 4

            If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetStatus, USBNr) Then

                ' The whole 65-byte reply is decoded as ASCII so text fields can be cut out by
                ' index.
                Ver_Str = System.Text.Encoding.ASCII.GetString(MyInputReportBuffer)


                RENBELIX_Status(USBNr).RevID = BitConverter.ToUInt16(MyInputReportBuffer, StatusOffset.teDeviceRevisionIDCode + 3)
                ' Bytes 24 and 25 are read low byte first and masked to 12 bits; for example,
                ' &H6413 And 4095 = &H413 = 1043, which selects the first DeviceID text below. An
                ' unrecognised DevID leaves DeviceID as it was, which is empty after
                ' Init_RENBELIX_Status.
                RENBELIX_Status(USBNr).DevID = BitConverter.ToUInt16(MyInputReportBuffer, StatusOffset.teDeviceRevisionIDCode + 1) And 4095

                If RENBELIX_Status(USBNr).DevID = 1043 Then
                    RENBELIX_Status(USBNr).DeviceID = "STM32F405xx/07xx, 415xx/417xx"
                ElseIf RENBELIX_Status(USBNr).DevID = 1049 Then
                    RENBELIX_Status(USBNr).DeviceID = "STM32F42xxx, 43xxx"
                ElseIf RENBELIX_Status(USBNr).DevID = 1059 Then
                    RENBELIX_Status(USBNr).DeviceID = "STM32F401"
                End If

                ' Revision text is decoded only for the three DevIDs above; any other chip keeps
                ' its previous RevisionID.
                If RENBELIX_Status(USBNr).DevID = 1043 Or RENBELIX_Status(USBNr).DevID = 1049 Then
                    If RENBELIX_Status(USBNr).RevID = &H1001 Then
                        RENBELIX_Status(USBNr).RevisionID = "Revision Z"
                    ElseIf RENBELIX_Status(USBNr).RevID = &H1000 Then
                        RENBELIX_Status(USBNr).RevisionID = "Revision A"
                    Else
                        RENBELIX_Status(USBNr).RevisionID = "unknown Revision"
                    End If
                End If

                If RENBELIX_Status(USBNr).DevID = 1059 Then
                    If RENBELIX_Status(USBNr).RevID = &H1000 Then
                        RENBELIX_Status(USBNr).RevisionID = "Revision A"
                    ElseIf RENBELIX_Status(USBNr).RevID = &H1007 Then
                        RENBELIX_Status(USBNr).RevisionID = "Revision 1"
                    Else
                        RENBELIX_Status(USBNr).RevisionID = "unknown Revision"
                    End If
                End If

                ' Characters 6 to 13 of the reply, taken in both modes.
                RENBELIX_Status(USBNr).BootloaderVersion = Ver_Str.Substring(6, 8)

                ' Reply byte 1 gives the mode: 1 is bootloader, 2 is application. Any other value
                ' leaves Reply_from_Bootloader unchanged and skips the application block, but the
                ' final verify and status steps still run.
                If MyInputReportBuffer(1) = 1 Then

                    RENBELIX_Status(USBNr).Reply_from_Bootloader = True

                ElseIf MyInputReportBuffer(1) = 2 Then

                    RENBELIX_Status(USBNr).Reply_from_Bootloader = False

                    ' The ".NN." part of ProgramVersion selects the model below. A version with no
                    ' matching part leaves RENBELIX_Model as it was, which is RENBELIX_Not_Yet_Defined after
                    ' Init_RENBELIX_Status.
                    RENBELIX_Status(USBNr).ProgramVersion = Ver_Str.Substring(15, 8)

                    ' Byte 64 unpacks as inputs = bits 2 and 3 plus 1, and channels = bits 0 and 1
                    ' plus 1. For example, 7 gives 2 inputs and 4 channels, so each count lies
                    ' between 1 and 4.
                    RENBELIX_Status(USBNr).NrOfInputs = ((MyInputReportBuffer(64) >> 2) And 3) + 1
                    RENBELIX_Status(USBNr).NrOfChannels = (MyInputReportBuffer(64) And 3) + 1

                    'Be careful: "."
                    If RENBELIX_Status(USBNr).ProgramVersion.Contains(".00.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_2_2_STD
                        RENBELIX_Status(USBNr).RENBELIX_Model_Name = "RENBELIX2.2STD"
                    ElseIf RENBELIX_Status(USBNr).ProgramVersion.Contains(".01.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_2_2_PRO
                        RENBELIX_Status(USBNr).RENBELIX_Model_Name = "RENBELIX2.2PRO"
                    ElseIf RENBELIX_Status(USBNr).ProgramVersion.Contains(".02.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_2_4_PRO
                        RENBELIX_Status(USBNr).RENBELIX_Model_Name = "RENBELIX2.4PRO"
                    ElseIf RENBELIX_Status(USBNr).ProgramVersion.Contains(".03.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_4_4_PRO
                        RENBELIX_Status(USBNr).RENBELIX_Model_Name = "RENBELIX4.4PRO"
                    ElseIf RENBELIX_Status(USBNr).ProgramVersion.Contains(".04.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_202
                        RENBELIX_Status(USBNr).RENBELIX_Model_Name = "RENBELIX202"
                    ElseIf RENBELIX_Status(USBNr).ProgramVersion.Contains(".05.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_404
                        RENBELIX_Status(USBNr).RENBELIX_Model_Name = "RENBELIX404"
                    End If


                    ' Bytes 51 to 54, read low byte first.
                    RENBELIX_Status(USBNr).ErrorNr = BitConverter.ToUInt32(MyInputReportBuffer, BufferOffset.teErrorNr + 1)


                    'Show ErrorNr (Hersteller Menue)
                    If RENBELIX_Status(USBNr).ErrorNr > 0 And Main.Factory_Presets_Hersteller Then
                        MsgBox("EEPROM Error: " & MyInputReportBuffer(BufferOffset.teErrorNr + 12))
                    End If


                    'Be sure that not concurrent statements!!!
                    'This Sub is also called from W_set_Pro() and W_NewPro_Name_Get() !!!!!

                    If RENBELIX_Status(USBNr).ErrorNr Then


                        Dim SayBit0_F As ULong = RENBELIX_Status(USBNr).ErrorNr And &H1UL

                        If RENBELIX_Status(USBNr).ErrorNr And &H1 Then
                            Show_Error_Message = True
                            EepromError = Error_Message1
                        End If

                        If RENBELIX_Status(USBNr).ErrorNr And &H800 Then
                            Show_Error_Message = True
                            EepromError = Error_Message2
                        End If

                        If RENBELIX_Status(USBNr).ErrorNr And &H1000 Then
                            Show_Error_Message = True
                            EepromError = Error_Message3
                        End If

                        If Show_Error_Message Then
                            myDialog_Info.MyMsgBox(EepromError, MsgBoxStyle.OkOnly, "EEPROM Error", myDialog_Info.eVerhalten.ShowError, "Segoe UI", 12, "px")
                            HID_Send_Command(Commands.eCMD_ConfirmKeyShortPress, USBNr)
                        End If


                    End If

                    'Password Name
                    RENBELIX_Status(USBNr).Password_Name = Ver_Str.Substring(55, 4)

                    'Is Password request
                    RENBELIX_Status(USBNr).Password_is_requested = Convert.ToBoolean(MyInputReportBuffer(BufferOffset.tePassword + 5))


                    ' A protected unit counts as unlocked only if the unit with the same path was
                    ' unlocked before the rescan, as carried over in ProtectedFlags.
                    If RENBELIX_Status(USBNr).Password_is_requested Then
                        RENBELIX_Status(USBNr).Password_was_correct_entered = ProtectedFlags(USBNr)
                    Else
                        RENBELIX_Status(USBNr).Password_was_correct_entered = True
                    End If

                    ' A failure here, or in the ID or name query below, ends the status read. That
                    ' skips the remaining queries, the jumpers, HID_Verify_FW_Version and
                    ' Set_RENBELIX_Status.
                    If Not GetTimeStamp(USBNr) Then
                        Exit Sub
                    End If

                    ' Byte 5 = 0 requests a read; HID_Change_RENBELIX_ID and
                    ' HID_Change_RENBELIX_Name send 1 to write.
                    MyOutputReportBuffer(5) = 0
                    MyOutputReportBuffer(6) = 0
                    MyInputReportBuffer(7) = 0


                    ' CheckInOrCh puts this slot's just-decoded counts into byte 64, and
                    ' SkipPWCheck lets a locked unit still report its ID, name and levels.
                    If Not HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetSetID, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) Then
                        Exit Sub
                    End If

                    ' Reply byte 7 = 0x55 marks a valid ID in byte 6. Without the marker RENBELIX_ID
                    ' keeps its previous value.
                    If MyInputReportBuffer(7) = &H55 Then
                        RENBELIX_Status(USBNr).RENBELIX_ID = MyInputReportBuffer(6)
                    End If

                    RENBELIX_Status(USBNr).RENBELIX_ID_Available = IIf(MyInputReportBuffer(7) = &H55, True, False)

                    ' The name is queried only when the ID reply carried its marker, and it is
                    ' accepted only when reply byte 17 is &H55.
                    If RENBELIX_Status(USBNr).RENBELIX_ID_Available Then
                        MyOutputReportBuffer(5) = 0
                        MyInputReportBuffer(17) = 0
                        If Not HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetSetName, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) Then
                            Exit Sub
                        End If

                        If MyInputReportBuffer(17) = &H55 Then
                            RENBELIX_Status(USBNr).RENBELIX_Name = GetRENBELIXName_From_InBuff()
                            RENBELIX_Status(USBNr).RENBELIX_Name_Available = True
                        End If
                    End If



                    ' Reply byte 53 above 0 means digital volume is present. A failed levels query
                    ' does not end the read: the jumper query below still runs.
                    If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetLevels, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) Then
                        RENBELIX_Status(USBNr).DVolume_is_available = IIf(MyInputReportBuffer(53) > 0, True, False)
                        If RENBELIX_Status(USBNr).DVolume_is_available Then
                            Get_Digital_Volume(USBNr)
                        End If


                        'Factory Presets (Nr available)
                        If RENBELIX_Status(USBNr).RENBELIX_Model > Communication.RENBELIX_Model_e.RENBELIX_2_2_STD Or RENBELIX_Status(USBNr).BootloaderVersion.Contains("b1.04.") Then
                            ' Read only for models after RENBELIX_2_2_STD or bootloader "b1.04.", from
                            ' byte 62. 1-20 are preset counts and 255 means none. Any other value,
                            ' 0 included, still counts as available after a warning.
                            RENBELIX_Status(USBNr).FactoryPresets_Anzahl = (MyInputReportBuffer(BufferOffset.teErrorNr + 12))
                            Select Case RENBELIX_Status(USBNr).FactoryPresets_Anzahl
                                Case 1 To 20
                                    RENBELIX_Status(USBNr).FactoryPresets_Available = True
                                Case 255
                                    RENBELIX_Status(USBNr).FactoryPresets_Available = False
                                Case Else
                                    RENBELIX_Status(USBNr).FactoryPresets_Available = True
                                    MsgBox("Error: Nr Of Factory Presets wrong: " & RENBELIX_Status(USBNr).FactoryPresets_Anzahl)

                            End Select


                        End If
                    End If

                    'Read Configuration
                    Send_eCMD_ReadJumper(USBNr)

                End If

            Else
                ' A failed status query still falls through to the verify and status steps, which
                ' then use values from Init_RENBELIX_Status or from an earlier read.
                MsgBox("Read Status RENBELIX failed!")
            End If


            HID_Verify_FW_Version(USBNr)

            Set_RENBELIX_Status(USBNr)

        End If

    End Sub

    ''' <summary>
    ''' Copies preset names 1 to 20 into the menus: factory names set text and visibility, unit
    ''' names set text and enabled state.
    ''' </summary>
    Public Sub Handle_RENBELIX_and_FP_Preset_Menu()

        'Menüeinträge FP_USER (von RENBELIX in Menu übertragen)
        If G_NrOfConnectedDSCs > 0 Then

            For i = 1 To 20

                Main.MenuItem_FP_Set_Name_and_Visible(i, Preset_Names_from_FP(i))
                Main.MenuItem_RENBELIX_Set_Name_and_Enable(i, Preset_Names_from_RENBELIX(i))

            Next

        Else

            ' With no units only the factory entries are hidden and cleared. The RENBELIX entries stay
            ' as they were.
            For i = 1 To 20

                Main.MenuItem_FP_Set_Name_and_Visible(i, Nothing)
                Preset_Names_from_FP(i) = Nothing

            Next
        End If
    End Sub

    Public Sub RENBELIX_Read_All_UandF_Preset_Names(USBNr As Byte)

        ' Names are always loaded from G_MasterRENBELIX, while factory preset availability is read from
        ' USBNr.
        If G_MasterRENBELIX <> -1 Then

            If Load_All_User_or_Factory_PresetNames(CByte(G_MasterRENBELIX), False, True, PresetType.UserPreset) Then
                '    'RC currently off, do nothing
            End If


            ' Factory preset names are loaded only when Main.Factory_Presets is set. If the unit
            ' has none, entries 1 to 20 are hidden and their cached names cleared.
            If Main.Factory_Presets Then
                If RENBELIX_Status(USBNr).FactoryPresets_Available Then
                    'Normal Case
                    If Load_All_User_or_Factory_PresetNames(CByte(G_MasterRENBELIX), False, True, PresetType.FactoryPreset) Then
                        '    'RC currently off, do nothing
                    End If
                Else


                    For i = 1 To 20

                        Main.MenuItem_FP_Set_Name_and_Visible(i, Nothing)

                        Preset_Names_from_FP(i) = Nothing

                    Next

                End If


            End If

            ' Runs after both loads so the menus show the names just read.
            Handle_RENBELIX_and_FP_Preset_Menu()

        End If


    End Sub


    Private Function List_of_DevicePathNames_has_changed() As Boolean

        Return True

    End Function
    ''' <summary>
    ''' Raised by HID_Handle_the_HID when the previous master's path is absent from a new scan.
    ''' </summary>
    Public Event MasterLost()
    ''' <summary>
    ''' Re-entry bookkeeping for HID_Handle_the_HID: _ongoing_F is True during a run, _konflickt
    ''' records that a run started while another was active, and _Cnt counts nested runs.
    ''' </summary>
    Public HID_Handle_the_HID_ongoing_F As Boolean

    Public HID_Handle_the_HID_konflickt As Boolean
    Public HID_Handle_the_HID_Cnt As Integer
    Public Timer1_ongoing_F As Boolean

    Public G_disconnect_and_connect_cnt

    ''' <summary>
    ''' Rescans and rebuilds all slots after a device change. Timer1 sending is stopped for the
    ''' whole run and restarted at the end, also in simulation, which skips all device work. A call
    ''' made while another run is active is recorded in HID_Handle_the_HID_konflickt but not
    ''' blocked.
    ''' </summary>
    Public Sub HID_Handle_the_HID(ByVal IsSimulation As Boolean)

        If HID_Handle_the_HID_ongoing_F Then

            HID_Handle_the_HID_konflickt = True
        End If


        HID_Handle_the_HID_ongoing_F = True
        HID_Handle_the_HID_Cnt = HID_Handle_the_HID_Cnt + 1


        Main.T_Timer1_Send.Stop()

        If Timer1_Send_ongoing_F Then
            Timer1_Send_ongoing_F = False
        End If


        If A_SendCommandAndReceiveWithTimeout_ongoing_F Then

            Dim test As Integer
            test = 1

        End If


        ' Counts every call, simulation included.
        G_disconnect_and_connect_cnt = G_disconnect_and_connect_cnt + 1

        If IsSimulation Then
        Else

            HID_Get_List_of_DevicePathNames()

            If List_of_DevicePathNames_has_changed() Or myDialog_FWUpdate.FW_Update_ongoing Then

                ' Order matters. Close_all_DSCs needs the old slots and the new path list,
                ' Set_G_MasterRENBELIX needs New_MasterRENBELIX_Index from the scan, and handles are opened
                ' only after both.
                Close_all_DSCs()

                'Set G_MasterRENBELIX
                Set_G_MasterRENBELIX()

                'FindTheHid
                HID_Find_the_HIDs(Main.Handle)


                ' By now Set_G_MasterRENBELIX has moved G_MasterRENBELIX to slot 0, or to -1 when
                ' nothing is attached, and that index is passed on before MasterLost is raised.
                If New_MasterRENBELIX_Index = -1 Then

                    Main.RC_off__Flag_Checkbox_Volume(G_MasterRENBELIX)
                    RaiseEvent MasterLost()

                Else
                    ' The new slot takes the global remote-control state, because Init_RENBELIX_Status
                    ' cleared it.
                    If G_RemoteControlOn_F Then
                        RENBELIX_Status(New_MasterRENBELIX_Index).RemoteControlOn = True
                    End If
                End If

                'Status read and print
                HID_RENBELIX_Status_read_and_print()

                'Read and Compare Project
                Compare_RENBELIX_and_Project__Read_UandF_Presets()
                Main.Output_W_Main_all()

                'Outputs Handled by HID_and_FW
                W_DeviceList.Output_Table(False)
            Else
                Dim test As Integer
                test = 1

            End If
        End If


        Main.T_Timer1_Send.Start()
        HID_Handle_the_HID_Cnt = HID_Handle_the_HID_Cnt - 1

        HID_Handle_the_HID_ongoing_F = False
        ' When the last nested run ends, the conflict flag is reset for the next device change.
        If HID_Handle_the_HID_Cnt = 0 And HID_Handle_the_HID_konflickt Then
            HID_Handle_the_HID_konflickt = False
            HID_Handle_the_HID_Cnt = 0
        End If
    End Sub


    ''' <summary>
    ''' Requires a current master. RENBELIX_Status(G_MasterRENBELIX) is read before any check, so G_MasterRENBELIX
    ''' = -1 throws. Undo history is cleared whenever the two models differ.
    ''' </summary>
    Public Sub HID_Change_Master(New_MasterRENBELIX As Integer, Skip_Message As Integer)
        Dim RC_on_prev As Boolean
        Dim Old_MasterRENBELIX As Integer
        Dim RENBELIX_Model_Changed As Boolean
        RC_on_prev = G_RemoteControlOn_F

        Old_MasterRENBELIX = G_MasterRENBELIX

        RENBELIX_Model_Changed = IIf(RENBELIX_Status(Old_MasterRENBELIX).RENBELIX_Model <> RENBELIX_Status(New_MasterRENBELIX).RENBELIX_Model, True, False)

        If RENBELIX_Model_Changed Then
            Reset_Undo()
        End If


        ' Choosing the current master does nothing further.
        If G_MasterRENBELIX <> New_MasterRENBELIX Then

            ' A new slot with no handle triggers a full rescan instead of a switch.
            If Not IsNothing(RENBELIX_Status(New_MasterRENBELIX).HID_Handle) Then

                Main.Level_Indikator_Off()

                ' Remote control is switched off on the old master before G_MasterRENBELIX moves.
                Send_eCMD_RCon_and_Set_RENBELIX_Status(G_MasterRENBELIX, RC._off, RCon.Show_Message)

                G_MasterRENBELIX = New_MasterRENBELIX

                ' The project comparison and the preset names follow the new master.
                HID_Compare_ConnectedRENBELIX_to_ProjectRENBELIX(G_MasterRENBELIX)
                RENBELIX_Read_All_UandF_Preset_Names(G_MasterRENBELIX)

                ChangeModel_Set_Input_Channel_Ms_Threshold("")


                ' If remote control was on but the new master's firmware is older, its
                ' remote-control flags are cleared.
                If RC_on_prev Then
                    If RENBELIX_Status(G_MasterRENBELIX).RENBELIX_FW_is_older_than_RC1_Version Then
                        Main.RC_off__Flag_Checkbox_Volume(G_MasterRENBELIX)
                    End If
                End If

                Main.Output_W_Main_all()

                W_DeviceList.FormatTable_HandleMasterRow(Old_MasterRENBELIX, False)

                ' Remote control resumes on the new master only when it was on before,
                ' CB_RC_Direction is unchecked and the firmware is current. Every other case only
                ' marks the new master's row.
                If RC_on_prev And Not Main.CB_RC_Direction.Checked Then
                    If Not RENBELIX_Status(G_MasterRENBELIX).RENBELIX_FW_is_older_than_RC1_Version Then
                        Main.Read_Settings_and_RC_on()
                    Else
                        W_DeviceList.FormatTable_HandleMasterRow(G_MasterRENBELIX, True)

                    End If
                Else
                    W_DeviceList.FormatTable_HandleMasterRow(G_MasterRENBELIX, True)

                End If


                'Only show Mute
                Main_Funktionen.CheckMute()


            Else
                HID_Handle_the_HID(False)

            End If
        End If

    End Sub

    'Ausserhalb Thread
    Public Sub Compare_RENBELIX_and_Project__Read_UandF_Presets()
        Dim Nr As Integer

        Nr = G_MasterRENBELIX


        ' Only an application-mode master with an open handle is compared and has its presets
        ' read. ChangeModel_Set_Input_Channel_Ms_Threshold runs in every case.
        If Not Nr < 0 Then
            If Not IsNothing(RENBELIX_Status(Nr).HID_Handle) Then
                If Not RENBELIX_Status(Nr).Reply_from_Bootloader Then
                    HID_Compare_ConnectedRENBELIX_to_ProjectRENBELIX(Nr)
                    RENBELIX_Read_All_UandF_Preset_Names(Nr)
                End If
            End If
        End If

        ChangeModel_Set_Input_Channel_Ms_Threshold("")

    End Sub


    ''' <summary>
    ''' Registers the window handle for HID device-change notifications. The returned registration
    ''' goes to deviceNotificationHandle, which Shutdown releases.
    ''' </summary>
    Public Function RegisterUSB(MyHandle As IntPtr) As Boolean
        Dim HidGuid As Guid

        Hid.HidD_GetHidGuid(HidGuid)

        RegisterUSB = MyDeviceManagement.RegisterForDeviceNotifications("", MyHandle, HidGuid, deviceNotificationHandle)

    End Function

    ''' <summary>
    ''' Closes the stream before the handle it wraps and sets both to Nothing. A second call then
    ''' does nothing, and Set_RENBELIX_Status reports "Problem with Communication".
    ''' </summary>
    Private Sub Close_RENBELIX(USBNr As Integer)

        If Not IsNothing(RENBELIX_Status(USBNr).fileStreamdevicedata) Then
            RENBELIX_Status(USBNr).fileStreamdevicedata.Close()
            RENBELIX_Status(USBNr).fileStreamdevicedata = Nothing
        End If


        If Not IsNothing(RENBELIX_Status(USBNr).HID_Handle) Then
            RENBELIX_Status(USBNr).HID_Handle.Close()
            RENBELIX_Status(USBNr).HID_Handle = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Runs between the scan and the reopen. The old slots (G_NrOfConnectedDSCs_BU of them) still
    ''' hold the old path names, and the new list is in List_of_Device_Partnames. The password state
    ''' is copied before Init_RENBELIX_Status wipes it. New path names are written only after the old
    ''' slots are closed.
    ''' </summary>
    Private Sub Close_all_DSCs()
        Dim Nr As Integer

        ' For example, if old slot 1 holds the path now in List_of_Device_Partnames(0),
        ' ProtectedFlags(0) takes slot 1's Password_was_correct_entered. A new path with no old
        ' match gets False.
        If G_NrOfConnectedDSCs > 0 And G_NrOfConnectedDSCs_BU > 0 Then
            For cnt = 0 To G_NrOfConnectedDSCs - 1

                ProtectedFlags(cnt) = False

                'Compare Name of G_NrOfconnectedDSCs to Name of G_NrOfConnectedDSCs_BU
                For Nr = 0 To G_NrOfConnectedDSCs_BU - 1

                    If RENBELIX_Status(Nr).Device_PathName = List_of_Device_Partnames(cnt) Then
                        ProtectedFlags(cnt) = RENBELIX_Status(Nr).Password_was_correct_entered
                        Exit For

                    End If


                Next
            Next
        End If

        'Alle RENBELIX Schließen
        For Nr = 0 To G_NrOfConnectedDSCs_BU - 1
            ' Only the old slots are closed and reset; slots beyond the old count are not touched
            ' here.
            Close_RENBELIX(Nr)
            Init_RENBELIX_Status(Nr)
        Next


        For Nr = 0 To G_NrOfConnectedDSCs - 1
            RENBELIX_Status(Nr).Device_PathName = List_of_Device_Partnames(Nr)
        Next


    End Sub


    Private Sub Set_G_MasterRENBELIX()

        ' The master stays with its unit when that unit's path survived the scan, possibly at a
        ' new index. Otherwise slot 0 becomes master, or -1 when nothing is attached.
        If New_MasterRENBELIX_Index >= 0 Then
            G_MasterRENBELIX = New_MasterRENBELIX_Index
        Else

            If G_NrOfConnectedDSCs > 0 Then
                G_MasterRENBELIX = 0    'first RENBELIX in list is Master
            Else
                G_MasterRENBELIX = -1     'no more DSCs connected
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the list of attached units and must run before Close_all_DSCs. It saves the old
    ''' count to G_NrOfConnectedDSCs_BU and finds where the current master's path sits in the new
    ''' list (New_MasterRENBELIX_Index, or -1 if it is gone).
    ''' </summary>
    Public Sub HID_Get_List_of_DevicePathNames()
        ' FindDeviceFromGuid fills up to 128 HID paths of any vendor; only the matching ones are
        ' kept.
        Dim lastDevicePathName(127) As String
        Dim res As Boolean
        Dim HidGuid As Guid
        Dim oldDevice_PathName As String

        Dim QueryHandle As SafeFileHandle

        Dim ArrayCell As Integer

        oldDevice_PathName = ""

        Try

            ' G_NrOfConnectedDSCs is reset to 0 and rebuilt below, so after an exception it holds
            ' only the units counted so far.
            G_NrOfConnectedDSCs_BU = G_NrOfConnectedDSCs

            New_MasterRENBELIX_Index = -1

            If G_MasterRENBELIX >= 0 Then
                oldDevice_PathName = IIf(G_NrOfConnectedDSCs > 0, RENBELIX_Status(G_MasterRENBELIX).Device_PathName, "")
            End If

            Hid.HidD_GetHidGuid(HidGuid)

            ArrayCell = 0

            G_NrOfConnectedDSCs = 0

            res = MyDeviceManagement.FindDeviceFromGuid(HidGuid, lastDevicePathName)
            If res Then


                Do

                    ' Desired access 0 opens the path only to query attributes.
                    QueryHandle = FileIO.CreateFile(lastDevicePathName(ArrayCell), 0, FileIO.FILE_SHARE_READ Or FileIO.FILE_SHARE_WRITE, IntPtr.Zero, FileIO.OPEN_EXISTING, 0, 0)

                    If Not QueryHandle.IsInvalid Then

                        MyHid.DeviceAttributes.Size = Marshal.SizeOf(MyHid.DeviceAttributes)

                        If Hid.HidD_GetAttributes(QueryHandle, MyHid.DeviceAttributes) Then
                            'Find
                            If (MyHid.DeviceAttributes.VendorID = myVendorID) And (MyHid.DeviceAttributes.ProductID = myProductID) Then

                                'MasterRENBELIX found
                                If lastDevicePathName(ArrayCell) = oldDevice_PathName Then
                                    ' Matching uses the exact path text. The index is the unit's
                                    ' position among the matches, which becomes its new slot.
                                    New_MasterRENBELIX_Index = G_NrOfConnectedDSCs
                                End If

                                List_of_Device_Partnames(G_NrOfConnectedDSCs) = lastDevicePathName(ArrayCell)
                                G_NrOfConnectedDSCs = G_NrOfConnectedDSCs + 1

                                'Wenn Update ongoing ist und gefundener Pfad = gespeicherter Pfad, dann setzen wir G_Device_FW_Update_Device_detected = true. dann kann das FW Updategestartet werden.
                                If myDialog_FWUpdate.FW_Update_ongoing Then
                                    If lastDevicePathName(ArrayCell) = myDialog_FWUpdate.G_Device_PathName Then
                                        myDialog_FWUpdate.G_Device_FW_Update_Device_detected = True

                                    End If
                                End If

                            End If

                        End If

                        QueryHandle.Close()

                    End If

                    ' The loop stops after 127 matching units or after all 128 path cells.
                    ArrayCell += 1

                Loop Until (G_NrOfConnectedDSCs = C_MaxNrOfDSCs) Or (ArrayCell = lastDevicePathName.Length)

            End If

        Catch ex As Exception
            Hid.DisplayException(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.Name, ex)


        End Try

    End Sub

    ''' <summary>
    ''' Opens each slot's path for reading and writing, reads its capabilities and attributes, and
    ''' wraps the handle in a synchronous FileStream whose buffer size is the input report length.
    ''' It then flushes stale input reports. An exception stops the loop, leaves later slots
    ''' unopened, and is reported through Hid.DisplayException.
    ''' </summary>
    Public Sub HID_Find_the_HIDs(MyHandle As IntPtr)
        Dim InputReportBuffer() As Byte
        Dim OutputReportBuffer() As Byte

        Try
            'Find USB Port for DSCs

            Dim i As Integer


            For i = 0 To G_NrOfConnectedDSCs - 1

                RENBELIX_Status(i).HID_Handle = FileIO.CreateFile(RENBELIX_Status(i).Device_PathName, FileIO.GENERIC_READ Or FileIO.GENERIC_WRITE, FileIO.FILE_SHARE_READ Or FileIO.FILE_SHARE_WRITE, IntPtr.Zero, FileIO.OPEN_EXISTING, 0, 0)

                RENBELIX_Status(i).HID.Capabilities = RENBELIX_Status(i).HID.GetDeviceCapabilities(RENBELIX_Status(i).HID_Handle)
                RENBELIX_Status(i).HID.DeviceAttributes.Size = System.Runtime.InteropServices.Marshal.SizeOf(RENBELIX_Status(i).HID.DeviceAttributes)

                Hid.HidD_GetAttributes(RENBELIX_Status(i).HID_Handle, RENBELIX_Status(i).HID.DeviceAttributes)


                ' The local arrays only carry the report lengths into the FileStream constructor.
                Array.Resize(InputReportBuffer, RENBELIX_Status(i).HID.Capabilities.InputReportByteLength)
                Array.Resize(OutputReportBuffer, RENBELIX_Status(i).HID.Capabilities.OutputReportByteLength)

                RENBELIX_Status(i).fileStreamdevicedata = New IO.FileStream(RENBELIX_Status(i).HID_Handle, IO.FileAccess.ReadWrite, InputReportBuffer.Length, False)

                RENBELIX_Status(i).HID.FlushQueue(RENBELIX_Status(i).HID_Handle)


            Next


        Catch ex As Exception
            Hid.DisplayException(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.Name, ex)
        End Try


    End Sub


    ''' <summary>
    ''' RemoteControlOn and the status text are updated before the send, so they show the requested
    ''' state even when the exchange fails. The output buffer is cleared first; byte 6 carries RC
    ''' and byte 7 carries RCon. The password check is skipped.
    ''' </summary>
    Public Function Send_eCMD_RCon_and_Set_RENBELIX_Status(USBNr As Integer, RC_OnOff As RC, Skip_RCon_Message As RCon) As Boolean

        RENBELIX_Status(USBNr).RemoteControlOn = IIf(RC_OnOff = RC._on, True, False)

        Set_RENBELIX_Status(USBNr)

        HID_Clear_OutputReport_Buffer()
        MyOutputReportBuffer(6) = RC_OnOff
        MyOutputReportBuffer(7) = Skip_RCon_Message

        Return HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_RCon, CByte(USBNr), ChkInOrCh.DoNotCheckInOrCh, ePWCheck.SkipPWCheck)

    End Function


    ''' <summary>
    ''' Byte 6 becomes 6 when IDorName is True or jumper JP_4 is 1, and 7 otherwise, so JP_4 must
    ''' already have been read by Send_eCMD_ReadJumper. The result is that of the exchange.
    ''' </summary>
    Public Function Send_eCMD_SetMenuNrStatus(USBNr As Integer, IDorName As Boolean) As Boolean

        Send_eCMD_SetMenuNrStatus = True

        HID_Clear_OutputReport_Buffer()

        Select Case IDorName
            Case False
                If RENBELIX_Status(USBNr).JP_4 = 1 Then
                    MyOutputReportBuffer(6) = 6
                Else
                    MyOutputReportBuffer(6) = 7
                End If

            Case True
                MyOutputReportBuffer(6) = 6

        End Select

        Return HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetMenuNrStatus, CByte(USBNr), ChkInOrCh.DoNotCheckInOrCh, ePWCheck.SkipPWCheck)

    End Function


    ''' <summary>
    ''' Reply bytes 1 to 10 hold five 16-bit ports, low byte first; for example, byte 1 = &amp;H34
    ''' and byte 2 = &amp;H12 give Port_A = &amp;H1234. Jumpers come from bytes 18, 20, 22 and 24. A
    ''' failed exchange returns False and leaves all these fields unchanged.
    ''' </summary>
    Public Function Send_eCMD_ReadJumper(USBNr As Integer) As Boolean
        Dim Dummy As Boolean


        If Not HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_ReadJumper, CByte(USBNr), ChkInOrCh.DoNotCheckInOrCh, ePWCheck.SkipPWCheck) Then
            Return False
        End If

        RENBELIX_Status(USBNr).Port_A = (CInt(MyInputReportBuffer(2)) * 256) + (CInt(MyInputReportBuffer(1)))
        RENBELIX_Status(USBNr).Port_B = (CInt(MyInputReportBuffer(4)) * 256) + (CInt(MyInputReportBuffer(3)))
        RENBELIX_Status(USBNr).Port_C = (CInt(MyInputReportBuffer(6)) * 256) + (CInt(MyInputReportBuffer(5)))
        RENBELIX_Status(USBNr).Port_D = (CInt(MyInputReportBuffer(8)) * 256) + (CInt(MyInputReportBuffer(7)))
        RENBELIX_Status(USBNr).Port_E = (CInt(MyInputReportBuffer(10)) * 256) + (CInt(MyInputReportBuffer(9)))

        RENBELIX_Status(USBNr).JP_1 = MyInputReportBuffer(18)
        RENBELIX_Status(USBNr).JP_2 = MyInputReportBuffer(20)
        RENBELIX_Status(USBNr).JP_3 = MyInputReportBuffer(22)
        RENBELIX_Status(USBNr).JP_4 = MyInputReportBuffer(24)

        Return True

    End Function


    ''' <summary>
    ''' Sends only when the ID differs. Byte 5 = 1 selects write and byte 6 carries the ID, which
    ''' must be 0 to 255, or the narrowing into the Byte buffer throws OverflowException. The
    ''' password check applies. Reply byte 1 = 0 means accepted; any other value keeps the old ID
    ''' and calls ShowErrorEE.
    ''' </summary>
    Public Sub HID_Change_RENBELIX_ID(USBNr As Byte, New_ID As Integer)
        Dim RemoteControlOn_F As Boolean


        If New_ID <> RENBELIX_Status(USBNr).RENBELIX_ID Then

            RemoteControlOn_F = RENBELIX_Status(USBNr).RemoteControlOn

            MyOutputReportBuffer(5) = 1

            MyOutputReportBuffer(6) = New_ID

            If Not HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetSetID, USBNr, ChkInOrCh.CheckInOrCh) Then
                Exit Sub
            End If

            If MyInputReportBuffer(1) = 0 Then      'No Error
                RENBELIX_Status(USBNr).RENBELIX_ID = New_ID
                W_DeviceList.ID_Changed(USBNr)
            Else
                ShowErrorEE()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs one exchange: it clears the input buffer, checks the password, writes the command code
    ''' and optional packed counts, sends the output report and awaits one input report into
    ''' MyInputReportBuffer. TransmitSuccess becomes True only when both transfers return a nonzero
    ''' byte count. Any exception calls Remove_RENBELIX. Finally clears the ongoing flag in every
    ''' case, which releases the caller's wait.
    ''' </summary>
    Public Async Sub HID_Send_Command_and_Receive_with_Timeout_ASYNC(command As Commands, USBNr As Byte, Optional CheckInOrCh As Boolean = False, Optional SkipPWCheck As ePWCheck = ePWCheck.CheckPW)
        Dim test As Integer
        Dim Result_F As Boolean

        If A_SendCommandAndReceiveWithTimeout_ongoing_F Then
            test = 1
        End If

        A_SendCommandAndReceiveWithTimeout_ongoing_F = True
        Result_F = False

        Try
            TransmitSuccess = False
            HID_Clear_InputReport_Buffer()

            If HID_Check_PW(USBNr, SkipPWCheck) Then
                stage = 1
                WriteCommandtoOutBuffer(command)

                If CheckInOrCh Then
                    MyOutputReportBuffer(64) = (RENBELIX_Status(USBNr).NrOfChannels - 1) + ((RENBELIX_Status(USBNr).NrOfInputs - 1) * 4)
                End If

                g = RENBELIX_Status(USBNr).fileStreamdevicedata.CanWrite
                If g Then
                    stage = 2
                    ' Control returns to the caller at this Await; the rest runs when the transfer
                    ' completes.
                    BytesWritten = Await Hid.SendOutputReportViaInterruptTransfer(RENBELIX_Status(USBNr).fileStreamdevicedata, MyOutputReportBuffer)

                    If BytesWritten <> 0 Then
                        stage = 3
                        If RENBELIX_Status(USBNr).fileStreamdevicedata.CanRead Then
                            stage = 4
                            BytesRead = Await Hid.GetInputReportViaInterruptTransfer(RENBELIX_Status(USBNr).fileStreamdevicedata, MyInputReportBuffer)

                            If BytesRead <> 0 Then
                                stage = 5
                                TransmitSuccess = True
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception drops the unit, but Remove_RENBELIX acts only when Hid.HID_Error reports a
            ' timeout.
            Remove_RENBELIX(USBNr)
        Finally
            A_SendCommandAndReceiveWithTimeout_ongoing_F = False
        End Try

    End Sub

End Module
