' Runs a firmware update on the master RENBELIX over USB HID. FirmwareOpen and Read_Model_And_FW
' pick the firmware file and check its header. B_Program_Click then runs AutoProgram_Click, which
' reads the device status, switches the device to its bootloader and waits for it to reconnect,
' checks the bootloader version, and erases flash. DoProgram then streams the file block by block
' as feature reports, each with its own CRC. Every HID exchange fills the shared
' MyOutputReportBuffer before a command and reads MyInputReportBuffer after it, so a reply must be
' decoded before the next command. All waits are DoEvents loops that end when a flag changes,
' whether set by a timer tick, a read callback or a device detection.
Imports System.IO
Imports System.Timers
Imports System.Threading

''' <summary>
''' Holds the dialog's update state in fields shared across its methods, so only one update run may
''' use them at a time.
''' </summary>
Public Class myDialog_FWUpdate
    Inherits MyDialog
    ''' <summary>
    ''' Set True at the start of AutoProgram_Click and False at its end. There is no early Return in
    ''' between, so it is True for the whole run on every path.
    ''' </summary>
    Public FW_Update_ongoing As Boolean
    ''' <summary>
    ''' Works as a verbose switch. TB_FW_Info_Text writes only when it is True, and FirmwareOpen
    ''' then drops the model prefix from the file filter. Read_Model_And_FW takes its own
    ''' ShiftPressed argument for its model check.
    ''' </summary>
    Public Shift_Pressed As Boolean
    ''' <summary>
    ''' Held False while B_Program_Click runs an update, so MyClose does nothing until the run has
    ''' returned.
    ''' </summary>
    Public Close_FW_Update_Window As Boolean
    ''' <summary>
    ''' Set by Read_Model_And_FW and read by DoProgram to decide whether the 12-character header is
    ''' skipped. Read_Model_And_FW must therefore have run on the same chosen file before DoProgram.
    ''' </summary>
    Public Old_Firmware As Boolean
    ''' <summary>
    ''' Buffer for one outgoing packet with indices 0 to n. DoProgram never writes index 0, so it
    ''' keeps the 0 from ReDim. Data goes in indices 1 to n-4 and the packet CRC in the last four
    ''' indices.
    ''' </summary>
    Private FeatureReport() As Byte
    Private MyFilenameWithPath As String
    Private ReceiveSuccessFlag As Boolean
    Private TransmitSuccessFlag As Boolean
    Private transferInProgress As Boolean
    ''' <summary>
    ''' Running state for CRC32, kept between calls. A caller must seed it before each sequence.
    ''' DoProgram seeds it with &amp;HFFFFFFFF for each packet and reads this field, not the return
    ''' value.
    ''' </summary>
    Private CRC As UInt32
    ''' <summary>
    ''' Sixteen entries, one for each value of the top four bits of CRC. CRC32 makes one lookup per
    ''' 4-bit step.
    ''' </summary>
    Private CrcTable() As UInt32 = {&H0, &H4C11DB7, &H9823B6E, &HD4326D9, &H130476DC, &H17C56B6B, &H1A864DB2, &H1E475005, _
                                    &H2608EDB8, &H22C9F00F, &H2F8AD6D6, &H2B4BCB61, &H350C9B64, &H31CD86D3, &H3C8EA00A, &H384FBDBD}
    Public FW_RENBELIX_Model As String
    Public FW_FW_Version As String
    ''' <summary>
    ''' AutoProgram_Click tests a version with String.Contains, so a version passes when its text
    ''' occurs anywhere in this string.
    ''' </summary>
    Private Const BootloaderString As String = "b1.00.00   b1.01.00   b1.02.00   b1.02.01   b1.02.02   b1.03.00   b1.03.01   b1.03.02   b1.03.03  b1.03.04  b1.04.02  b1.04.04"
    Public G_Device_PathName As String
    ''' <summary>
    ''' The wait loops in AutoProgram_Click poll this flag. This class only ever sets it to False,
    ''' so a wait ends early only once it reads True.
    ''' </summary>
    Public G_Device_FW_Update_Device_detected As Boolean
    Private B_Program_executed As Boolean
    ''' <summary>
    ''' Set True only by T_ReconnectTimer_Tick. Each wait clears it before starting the timer, so a
    ''' tick from an earlier wait cannot end the next one.
    ''' </summary>
    Private ReconnectTimer_has_stopped As Boolean

    ''' <summary>
    ''' Fills the dialog's fields from the RENBELIX_Status entry of the master device and resets the
    ''' buttons for a new run.
    ''' </summary>
    Public Sub InitMe()
        Dim lMasterRENBELIX As Byte = G_MasterRENBELIX

        TB_FW_Info.Text = "Attention!" & vbCrLf & vbCrLf & "After Firmware Update all user presets will be" & vbCrLf & "erased and the RENBELIX will be restart with default" & vbCrLf & "settings."
        TB_Product.Text = Convert.ToString(RENBELIX_Status(lMasterRENBELIX).Product)
        TB_Manufacturer.Text = Convert.ToString(RENBELIX_Status(lMasterRENBELIX).Manufacturer)
        TB_SerialNumber.Text = Convert.ToString(RENBELIX_Status(lMasterRENBELIX).SerialNumberSB)
        TB_Bootloader.Text = RENBELIX_Status(lMasterRENBELIX).BootloaderVersion
        TB_ID.Text = RENBELIX_Status(lMasterRENBELIX).RENBELIX_ID
        If RENBELIX_Status(lMasterRENBELIX).RENBELIX_Name = "" Then
            TB_Name.Text = "-no name-"
        Else
            TB_Name.Text = RENBELIX_Status(lMasterRENBELIX).RENBELIX_Name
        End If
        ' A device that answered from its bootloader has no application version to show.
        If RENBELIX_Status(lMasterRENBELIX).Reply_from_Bootloader = False Then
            TB_Actual_Firmware.Text = RENBELIX_Status(lMasterRENBELIX).FW_Nr_Application
        Else
            TB_Actual_Firmware.Text = "not available"
        End If
        ' B_OK starts as Cancel. Only B_Program_Click changes it to OK, after a successful update,
        ' and OK_Click turns that text into the DialogResult.
        B_OK.Text = "Cancel"
        B_Program.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the open dialog filtered to the one extension matching the bootloader and returns True
    ''' only when the chosen file has that extension. The path stays in
    ''' Main.OpenFileDialog1.FileName, which later methods read.
    ''' </summary>
    Public Function FirmwareOpen() As Boolean
        Dim lMasterRENBELIX As Integer = G_MasterRENBELIX
        Dim FileNamePrefix As String = ""

        ' An empty stored path falls back to the root of drive C.
        If File.ini_LastUsedPath_FirmwareOpen = "" Then
            Main.OpenFileDialog1.InitialDirectory = "C:\"
        Else
            Main.OpenFileDialog1.InitialDirectory = File.ini_LastUsedPath_FirmwareOpen
        End If
        ' The model prefix is added only when the model is known, meaning nonzero. Otherwise the
        ' filter matches any file with the extension.
        If (RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model) <> 0 Then
            FileNamePrefix = HID_Get_RENBELIX_Model_String_for_FW_Update(RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model)
        End If
        ' The last two characters of the bootloader version choose the extension; for example,
        ' "b1.03.02" gives "02" and so .fw2. A version ending in anything other than 00 to 04
        ' leaves the filter and file name as they were set before.
        If Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "00" Then
            If Shift_Pressed = True Then
                Main.OpenFileDialog1.FileName = "*.fw0"
                Main.OpenFileDialog1.Filter = " Firmware (*.fw0)|*.fw0"
            Else
                Main.OpenFileDialog1.FileName = FileNamePrefix & "*.fw0"
                Main.OpenFileDialog1.Filter = " Firmware (" & FileNamePrefix & "*.fw0)|" & FileNamePrefix & "*.fw0"
            End If
        ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "01" Then
            If Shift_Pressed = True Then
                Main.OpenFileDialog1.FileName = "*.fw1"
                Main.OpenFileDialog1.Filter = " Firmware (*.fw1)|*.fw1"
            Else
                Main.OpenFileDialog1.FileName = FileNamePrefix & "*.fw1"
                Main.OpenFileDialog1.Filter = " Firmware (" & FileNamePrefix & "*.fw1)|" & FileNamePrefix & "*.fw1"
            End If
        ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "02" Then
            If Shift_Pressed = True Then
                Main.OpenFileDialog1.FileName = "*.fw2"
                Main.OpenFileDialog1.Filter = " Firmware (*.fw2)|*.fw2"
            Else
                Main.OpenFileDialog1.FileName = FileNamePrefix & "*.fw2"
                Main.OpenFileDialog1.Filter = " Firmware (" & FileNamePrefix & "*.fw2)|" & FileNamePrefix & "*.fw2"
            End If
        ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "03" Then
            If Shift_Pressed = True Then
                Main.OpenFileDialog1.FileName = "*.fw3"
                Main.OpenFileDialog1.Filter = " Firmware (*.fw3)|*.fw3"
            Else
                Main.OpenFileDialog1.FileName = FileNamePrefix & "*.fw3"
                Main.OpenFileDialog1.Filter = " Firmware (" & FileNamePrefix & "*.fw3)|" & FileNamePrefix & "*.fw3"
            End If
        ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "04" Then
            If Shift_Pressed = True Then
                Main.OpenFileDialog1.FileName = "*.fw4"
                Main.OpenFileDialog1.Filter = " Firmware (*.fw4)|*.fw4"
            Else
                Main.OpenFileDialog1.FileName = FileNamePrefix & "*.fw4"
                Main.OpenFileDialog1.Filter = " Firmware (" & FileNamePrefix & "*.fw4)|" & FileNamePrefix & "*.fw4"

            End If
        End If

        ' The extension is checked again after the dialog closes because the user can type any
        ' name. A mismatch returns False with a status text and does not store the folder.
        If Main.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "00" Then

                If Path.GetExtension(Main.OpenFileDialog1.FileName) <> ".fw0" Then
                    G_StatusText = "Wrong Fimware File"
                    Return False
                End If
            ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "01" Then
                If Path.GetExtension(Main.OpenFileDialog1.FileName) <> ".fw1" Then
                    G_StatusText = "Wrong Fimware File"
                    Return False
                End If
            ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "02" Then
                If Path.GetExtension(Main.OpenFileDialog1.FileName) <> ".fw2" Then
                    G_StatusText = "Wrong Fimware File"
                    Return False
                End If
            ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "03" Then
                If Path.GetExtension(Main.OpenFileDialog1.FileName) <> ".fw3" Then
                    G_StatusText = "Wrong Fimware File"
                    Return False
                End If
            ElseIf Strings.Right(RENBELIX_Status(lMasterRENBELIX).BootloaderVersion, 2) = "04" Then
                If Path.GetExtension(Main.OpenFileDialog1.FileName) <> ".fw4" Then
                    G_StatusText = "Wrong Fimware File"
                    Return False
                End If
            End If

            ' The folder is stored only for an accepted file, so the next dialog opens where the
            ' last valid firmware was found.
            File.ini_LastUsedPath_FirmwareOpen = Path.GetDirectoryName(Main.OpenFileDialog1.FileName)
            Return True
        Else
            G_StatusText = "Firmware Update cancelled"
            Return False
        End If

    End Function

    ''' <summary>
    ''' Decodes the GetStatus reply in MyInputReportBuffer for the master RENBELIX. DevID comes from byte
    ''' 24 (low 12 bits) and RevID from byte 26; the text fields are ASCII, one character per byte.
    ''' An unlisted DevID or version leaves the previous DeviceID, RevisionID or RENBELIX_Model in place.
    ''' </summary>
    Private Sub Get_RENBELIX_Status()
        Dim lMasterRENBELIX As Integer = G_MasterRENBELIX

        Dim temp As String

        ' With one character per byte, the string offsets below match the byte offsets.
        ' BootloaderVersion comes from bytes 6 to 13, ProgramVersion from bytes 15 to 22 and
        ' SerialNumber from bytes 38 to 52.
        temp = System.Text.Encoding.ASCII.GetString(MyInputReportBuffer)
        RENBELIX_Status(lMasterRENBELIX).RevID = BitConverter.ToUInt16(MyInputReportBuffer, 26)
        RENBELIX_Status(lMasterRENBELIX).DevID = BitConverter.ToUInt16(MyInputReportBuffer, 24) And &HFFF
        If RENBELIX_Status(lMasterRENBELIX).DevID = &H413 Then
            RENBELIX_Status(lMasterRENBELIX).DeviceID = "STM32F405xx/07xx, 415xx/417xx"
        ElseIf RENBELIX_Status(lMasterRENBELIX).DevID = &H419 Then
            RENBELIX_Status(lMasterRENBELIX).DeviceID = "STM32F42xxx, 43xxx"
        ElseIf RENBELIX_Status(lMasterRENBELIX).DevID = &H423 Then
            RENBELIX_Status(lMasterRENBELIX).DeviceID = "STM32F401"
        End If
        If (RENBELIX_Status(lMasterRENBELIX).DevID = &H413) Or (RENBELIX_Status(lMasterRENBELIX).DevID = &H419) Then
            If RENBELIX_Status(lMasterRENBELIX).RevID = &H1001 Then
                RENBELIX_Status(lMasterRENBELIX).RevisionID = "Revision Z"
            ElseIf RENBELIX_Status(lMasterRENBELIX).RevID = &H1000 Then
                RENBELIX_Status(lMasterRENBELIX).RevisionID = "Revision A"
            Else
                RENBELIX_Status(lMasterRENBELIX).RevisionID = "unknown Revision"
            End If
        End If
        If RENBELIX_Status(lMasterRENBELIX).DevID = &H423 Then
            If RENBELIX_Status(lMasterRENBELIX).RevID = &H1000 Then
                RENBELIX_Status(lMasterRENBELIX).RevisionID = "Revision A"
            ElseIf RENBELIX_Status(lMasterRENBELIX).RevID = &H1007 Then
                RENBELIX_Status(lMasterRENBELIX).RevisionID = "Revision 1"
            Else
                RENBELIX_Status(lMasterRENBELIX).RevisionID = "unknown Revision"
            End If
        End If

        RENBELIX_Status(lMasterRENBELIX).BootloaderVersion = temp.Substring(6, 8)
        RENBELIX_Status(lMasterRENBELIX).ProgramVersion = temp.Substring(15, 8)
        ' Byte 64 packs two 2-bit counts, each stored minus one. For example, 0x07 gives
        ' NrOfInputs = ((7 >> 2) And 3) + 1 = 2 and NrOfChannels = (7 And 3) + 1 = 4.
        RENBELIX_Status(lMasterRENBELIX).NrOfInputs = (((MyInputReportBuffer(64) >> 2) And 3) + 1)
        RENBELIX_Status(lMasterRENBELIX).NrOfChannels = ((MyInputReportBuffer(64) And 3) + 1)

        ' The first of ".00." to ".05." found in ProgramVersion picks the model. A version with
        ' none of them keeps the previous model.
        If RENBELIX_Status(lMasterRENBELIX).ProgramVersion.Contains(".00.") Then
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_STD
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model_Name = "RENBELIX2.2STD"
        ElseIf RENBELIX_Status(lMasterRENBELIX).ProgramVersion.Contains(".01.") Then
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_PRO
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model_Name = "RENBELIX2.2PRO"
        ElseIf RENBELIX_Status(lMasterRENBELIX).ProgramVersion.Contains(".02.") Then
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_4_PRO
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model_Name = "RENBELIX2.45PRO"
        ElseIf RENBELIX_Status(lMasterRENBELIX).ProgramVersion.Contains(".03.") Then
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_4_4_PRO
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model_Name = "RENBELIX4.4PRO"
        ElseIf RENBELIX_Status(lMasterRENBELIX).ProgramVersion.Contains(".04.") Then
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_202
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model_Name = "RENBELIX202"
        ElseIf RENBELIX_Status(lMasterRENBELIX).ProgramVersion.Contains(".05.") Then
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_404
            RENBELIX_Status(lMasterRENBELIX).RENBELIX_Model_Name = "RENBELIX404"
        End If

        RENBELIX_Status(lMasterRENBELIX).SerialNumber = temp.Substring(38, 15)

    End Sub

    ''' <summary>
    ''' Erases flash blocks FromBlock to ToBlock. It returns 0 when reply byte 6 is 1, 2 when reply
    ''' byte 5 is 0 (device still in application mode), and 1 on an erase failure or when the
    ''' command gets no reply.
    ''' </summary>
    Private Function EraseFlash(ByVal USBNr As Integer, ByVal FromBlock As Byte, ByVal ToBlock As Byte) As Byte
        ' Clearing reply bytes 5 and 6 first keeps values left from an earlier reply from being
        ' read as this erase's result.
        MyInputReportBuffer(5) = 0
        MyInputReportBuffer(6) = 0
        MyOutputReportBuffer(6) = FromBlock
        MyOutputReportBuffer(7) = ToBlock
        EraseFlash = 1
        ' If the command fails, the preset value of 1 is returned and G_StatusText is left
        ' unchanged.
        If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_EraseFlashNr, USBNr, ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW) Then
            If MyInputReportBuffer(5) = 0 Then
                EraseFlash = 2
                G_StatusText = "RENBELIX in application mode"
            Else
                If MyInputReportBuffer(6) = 1 Then
                    EraseFlash = 0
                    G_StatusText = "Flash erase done"
                Else
                    EraseFlash = 1
                    G_StatusText = "Flash erase failure"
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Turns an EraseFlash code into log text: 1 is "error", 2 is the application-mode note,
    ''' anything else is "done". It writes only in verbose mode, the same condition TB_FW_Info_Text
    ''' checks again.
    ''' </summary>
    Private Sub Print_Erase_Flash_Result(ByVal MyError As Byte)
        If Shift_Pressed = True Then
            If MyError = 1 Then
                TB_FW_Info_Text("error", False)
            ElseIf MyError = 2 Then
                TB_FW_Info_Text(Environment.NewLine & "=> RENBELIX in application mode")
            Else
                TB_FW_Info_Text("done" & Environment.NewLine)
            End If
        End If
    End Sub


    ''' <summary>
    ''' The RENBELIX number is shown only when more than one RENBELIX is connected. WriteOrRead False means
    ''' write.
    ''' </summary>
    Private Sub InformAndShowTimeOutUSB(ByVal USBNr As Byte, ByVal WriteOrRead As Boolean)
        Dim msgText As String
        If G_NrOfConnectedDSCs > 1 Then
            msgText = ": RENBELIX " & USBNr
        ElseIf G_NrOfConnectedDSCs > 0 Then
            msgText = ""
        Else
            msgText = ""
        End If
        If WriteOrRead = False Then
            msgText = msgText & " (write)"
        Else
            msgText = msgText & " (read)"
        End If

        MsgBox("Timeout USB" & msgText)
        G_StatusText = "Timeout USB" & msgText
    End Sub

    ''' <summary>
    ''' Reads one input report from device USBNr into MyInputReportBuffer and blocks, while pumping
    ''' messages, until the read ends. On failure it closes that device's communication, tells the
    ''' user, refreshes the main menu and device list, and returns False.
    ''' </summary>
    Public Function ReceiveWithTimeout(ByVal USBNr As Byte) As Boolean
        Try
            If RENBELIX_Status(USBNr).fileStreamdevicedata.CanRead Then
                transferInProgress = True
                ReceiveSuccessFlag = False

                HID_Clear_InputReport_Buffer()

                'Issue the asynchronous read request
                G_USBNr = USBNr
                ' The timer is started before BeginRead, so a read that never completes still has
                ' a timer running.
                tmrReadTimeoutA.Start()

                ' ReceiveSuccess takes the device number from G_USBNr, set just above, because the
                ' callback gets only the IAsyncResult.
                RENBELIX_Status(USBNr).fileStreamdevicedata.BeginRead(MyInputReportBuffer, 0, MyInputReportBuffer.Length, _
                            New AsyncCallback(AddressOf ReceiveSuccess), MyInputReportBuffer)

                'Wait until the transfer is complete.
                While (transferInProgress)
                    ' DoEvents keeps the UI and timer ticks running. The loop ends only when
                    ' transferInProgress becomes False, which ReceiveSuccess does once the read
                    ' completes.
                    Application.DoEvents()
                End While

                'The transfer has ended, either with success or a timeout.
                tmrReadTimeoutA.Stop()

                ' ReceiveSuccessFlag stays False unless ReceiveSuccess completed EndRead on a
                ' readable stream.
                If ReceiveSuccessFlag = False Then
                    CloseCommunications(USBNr)
                    InformAndShowTimeOutUSB(USBNr, True)
                    Main.Output_Menu()
                    W_DeviceList.Output_Table(False)
                    G_StatusText = "Error: Not ReceiveSuccessFlag"
                    Return False
                End If
            Else
                G_StatusText = "Error: fileStreamdevicedata.CanRead"

                Return False
            End If


            Return True

        Catch ex As Exception
            MsgBox("SendCommandAndReceiveWithTimeout: Problem with USB")
            G_StatusText = "Problem with USB"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Completion callback for BeginRead. It finishes the read, records success, and clears
    ''' transferInProgress so the wait loop in ReceiveWithTimeout can end.
    ''' </summary>
    Private Sub ReceiveSuccess(ByVal ar As System.IAsyncResult)

        Try
            If RENBELIX_Status(G_USBNr).fileStreamdevicedata.CanRead Then
                RENBELIX_Status(G_USBNr).fileStreamdevicedata.EndRead(ar)
                ReceiveSuccessFlag = True
            Else
                ReceiveSuccessFlag = False
            End If
            transferInProgress = False
        Catch ex As Exception
            MsgBox("ReceiveSuccess: Problem with USB")
            G_StatusText = "Problem with USB"
        End Try
    End Sub

    ''' <summary>
    ''' XORs a 32-bit word into CRC, then runs eight 4-bit rounds from the top bits down. Each round
    ''' uses the top four bits (CRC &gt;&gt; 28) as the table index and shifts CRC left by four;
    ''' UInt32 shifts drop the bits pushed out. For example, if the XOR leaves CRC = &amp;H10000000,
    ''' the first round uses index 1 and gives CrcTable(1). No final XOR is applied.
    ''' </summary>
    Public Function CRC32(ByVal Value As UInt32) As UInt32

        CRC = CRC Xor Value
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)
        CRC = (CRC << 4) Xor CrcTable(CRC >> 28)

        Return CRC
    End Function

    ''' <summary>
    ''' Checks the header of the chosen file. Returns False when the file is missing or, unless
    ''' ShiftPressed, when its model differs from Model. A file whose first character is not A to Z
    ''' is taken as old firmware and accepted without any model check.
    ''' </summary>
    Public Function Read_Model_And_FW(ByVal Model As Integer, ByVal ShiftPressed As Boolean) As Boolean
        Dim FWModel As RENBELIX_Model_e
        Dim FWModelChar() As Char
        Dim FWdata() As Char
        Dim ModelOK As Boolean

        ModelOK = True

        If System.IO.File.Exists(Main.OpenFileDialog1.FileName) = True Then
            Using fileStream As New System.IO.FileStream(Main.OpenFileDialog1.FileName,
                 System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Using binaryReader As New System.IO.BinaryReader(fileStream)
                    FWModelChar = binaryReader.ReadChars(1)
                    FWdata = binaryReader.ReadChars(11)
                    ' The first character holds the model letter and the next 11 characters the
                    ' version text shown in TB_New_Firmware.
                    If FWModelChar(0) < "A" Or FWModelChar(0) > "Z" Then
                        Old_Firmware = True
                    Else
                        Old_Firmware = False
                    End If
                End Using
            End Using
            If Old_Firmware = False Then
                ' The letter maps to its position in the alphabet: "A" (65) gives 1 and "E" (69)
                ' gives 5. That number is compared with the RENBELIX_Model_e value passed in.
                FWModel = CByte(Convert.ToByte(FWModelChar(0)) - 64)
                If ShiftPressed = True Or Model = FWModel Then
                    FW_FW_Version = Convert.ToString(New String(FWdata))
                    TB_New_Firmware.Text = FW_FW_Version
                Else
                    ModelOK = False
                End If
            Else
                TB_New_Firmware.Text = "Old Firmware Version"
            End If
        Else
            ModelOK = False
        End If

        Read_Model_And_FW = ModelOK
    End Function

    ''' <summary>
    ''' Log output for verbose mode only. Appending scrolls the box to the end, and Overwrite
    ''' replaces the whole text. When not in verbose mode, callers that must show a result write
    ''' TB_FW_Info.Text directly.
    ''' </summary>
    Public Sub TB_FW_Info_Text(ByVal MyText As String, Optional Overwrite As Boolean = False)
        If Shift_Pressed = True Then
            If Overwrite = True Then
                TB_FW_Info.Text = MyText
            Else
                TB_FW_Info.AppendText(MyText)
                TB_FW_Info.SelectionStart = TB_FW_Info.Text.Length
                TB_FW_Info.ScrollToCaret()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Streams the chosen file to device USBNr. Each block is a 12-byte header followed by its
    ''' data. The header goes out with eCMD_ProgramACEbyFeature, the data as feature reports of n-4
    ''' bytes plus a CRC, and then one input report gives the block result. Returns True only when
    ''' every block up to the end of the file succeeded.
    ''' </summary>
    Private Function DoProgram(ByVal USBNr As Integer) As Boolean
        Dim DataByte As Byte
        Dim nBytes As Long
        Dim AddrZ As UInt32
        Dim MyMode As UInt32
        Dim result As Boolean
        Dim i As Long
        Dim myResult As Boolean
        Dim MyFlashData As UInt32 = 0
        Dim myCRC As UInt32 = 0

        Dim nBytes_FeatureDataPacket As Integer = 256
        ' This size is replaced just below by the device's reported feature report length. For
        ' example, FeatureReportByteLength 65 gives n = 64, so there are 60 data bytes and 4 CRC
        ' bytes per packet.
        ReDim FeatureReport(nBytes_FeatureDataPacket)

        TB_Status.Text = "Program Flash"
        TB_FW_Info_Text("Program Flash" & Environment.NewLine & Environment.NewLine)
        Application.DoEvents()


        nBytes_FeatureDataPacket = RENBELIX_Status(USBNr).HID.Capabilities.FeatureReportByteLength - 1
        ReDim FeatureReport(nBytes_FeatureDataPacket)

        Using fileStreamx As New System.IO.FileStream(Main.OpenFileDialog1.FileName, IO.FileMode.Open, IO.FileAccess.Read)

            Using binaryReaderx As New System.IO.BinaryReader(fileStreamx)
                Dim MyData As String
                ' New-format files start with the 12-character model and version header read by
                ' Read_Model_And_FW. It is skipped so the first block header starts at the file's
                ' thirteenth byte.
                If Old_Firmware = False Then
                    MyData = binaryReaderx.ReadChars(12)
                End If
                ' One pass per block. The loop ends when the file position reaches its length or a
                ' step fails. A file that ends inside a header makes ReadByte throw.
                Do
                    ' The header lands in output bytes 6 to 17: address in 6 to 9, length with
                    ' flags in 10 to 13, and block CRC in 14 to 17, all little-endian.
                    For i = 0 To 11
                        MyOutputReportBuffer(6 + i) = binaryReaderx.ReadByte
                    Next
                    AddrZ = BitConverter.ToUInt32(MyOutputReportBuffer, 6)
                    MyFlashData = BitConverter.ToUInt32(MyOutputReportBuffer, 10)
                    myCRC = BitConverter.ToUInt32(MyOutputReportBuffer, 14)

                    ' The top three bits of the length word are flags. Each set flag sets one of
                    ' bytes 18 to 20, is removed from MyFlashData, and is cleared in byte 13, the
                    ' top byte of the same word. For example, length word &H80000400 gives byte 18
                    ' = 1, MyFlashData = 1024 and byte 13 = 0.
                    If (MyFlashData And &H80000000) = 0 Then
                        MyOutputReportBuffer(18) = &H0 'No AutoCorrection desired
                    Else
                        MyOutputReportBuffer(18) = &H1 'With AutoCorrection
                        MyFlashData = MyFlashData And Not &H80000000
                        MyOutputReportBuffer(13) = MyOutputReportBuffer(13) And Not &H80 'Set bCmd_AutoCorrect Flag(Bit 7 of 13 on False)
                    End If

                    If (MyFlashData And &H40000000) = 0 Then
                        MyOutputReportBuffer(19) = &H0 'No Known Erased blocks desired
                    Else
                        MyOutputReportBuffer(19) = &H1 'With Known Erased blocks desired
                        MyFlashData = MyFlashData And Not &H40000000
                        MyOutputReportBuffer(13) = MyOutputReportBuffer(13) And Not &H40 'Set bCmd_KnownErasedBlks Flag(Bit 6 of 13 on False)
                    End If

                    If (MyFlashData And &H20000000) = 0 Then
                        MyOutputReportBuffer(20) = &H0 'No Ignore CRC Check
                    Else
                        MyOutputReportBuffer(20) = &H1 'With Ignore CRC Check
                        MyFlashData = MyFlashData And Not &H20000000
                        MyOutputReportBuffer(13) = MyOutputReportBuffer(13) And Not &H20 'Set Ignore CRC Check Flag(Bit 5 of 13 on False)
                    End If
                    Progressbar.Value = 0
                    Progressbar.Visible = True
                    ' The progress bar is sized from the whole file length, so it shows progress
                    ' through the file rather than the current block.
                    Progressbar.Maximum = fileStreamx.Length + 3

                    result = HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_ProgramACEbyFeature, USBNr, ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW)
                    If (result = True) Then
                        ' Reply byte 1 equal to 1 means the device accepted the block's address.
                        ' Any other value ends the whole transfer.
                        If MyInputReportBuffer(1) = 1 Then
                            TB_FW_Info_Text(("CRC: " & String.Format("0x{0:X2}", myCRC) & " "))

                            Do
                                nBytes = 1
                                ' Clearing the data area first zero-pads a short last packet. For
                                ' example, 100 remaining bytes with 60 per packet are sent as 60
                                ' bytes, then 40 bytes followed by 20 zeros.
                                For i = 1 To nBytes_FeatureDataPacket - 4
                                    FeatureReport(i) = 0
                                Next i
                                ' Reads at least one byte per pass, then stops when the packet's
                                ' data area is full or the block's remaining length reaches zero.
                                ' Each byte lowers MyFlashData by one.
                                Do
                                    DataByte = binaryReaderx.ReadByte
                                    FeatureReport(nBytes) = DataByte
                                    nBytes = nBytes + 1
                                    MyFlashData = MyFlashData - 1
                                Loop While ((nBytes <= nBytes_FeatureDataPacket - 4) And (MyFlashData > 0))

                                ' Each packet gets a fresh seed, so its CRC covers only this
                                ' packet, padding included.
                                CRC = &HFFFFFFFFUL
                                ' Data indices 1 to n-4 are taken four at a time as little-endian
                                ' words: indices 1 to 4 make the word FeatureReport(4)<<24 |
                                ' FeatureReport(3)<<16 | FeatureReport(2)<<8 | FeatureReport(1).
                                For i = 1 To nBytes_FeatureDataPacket - 4 Step 4
                                    Dim tmp As UInt32
                                    tmp = FeatureReport(i + 3) * 2 ^ 24 +
                                          FeatureReport(i + 2) * 2 ^ 16 +
                                          FeatureReport(i + 1) * 2 ^ 8 +
                                          FeatureReport(i + 0)
                                    CRC32(tmp)
                                Next i

                                ' The CRC is stored little-endian in the last four indices.
                                FeatureReport(nBytes_FeatureDataPacket - 3) = CByte((CRC >> 0) And &HFF)
                                FeatureReport(nBytes_FeatureDataPacket - 2) = CByte((CRC >> 8) And &HFF)
                                FeatureReport(nBytes_FeatureDataPacket - 1) = CByte((CRC >> 16) And &HFF)
                                FeatureReport(nBytes_FeatureDataPacket - 0) = CByte((CRC >> 24) And &HFF)

                                myResult = MyHid.SendFeatureReport(RENBELIX_Status(USBNr).HID_Handle, FeatureReport)
                                If myResult = True Then
                                    TB_Status.Text = "Übertragene Bytes: " & fileStreamx.Position & " von " & fileStreamx.Length
                                    Progressbar.Value = fileStreamx.Position + 3
                                    Progressbar.Value = fileStreamx.Position
                                    Application.DoEvents()
                                End If

                                ' Sending stops when the block's bytes run out or a send fails.
                                ' Either way, the block's result report is read next.
                                Thread.Sleep(1)
                            Loop While ((MyFlashData > 0) And (myResult))
                            'Read back data
                            If (ReceiveWithTimeout(USBNr)) Then
                                ' Reply byte 2 nonzero reports a bad feature report CRC. Byte 3
                                ' must be 0 for the block to count as programmed.
                                If (MyInputReportBuffer(2) <> 0) Then
                                    TB_FW_Info_Text("CRC Error: FeatureReport")
                                    myResult = False
                                End If
                                If (myResult = True) And (MyInputReportBuffer(3) = 0) Then
                                    TB_FW_Info_Text(" - Program Block successfully done" & vbCrLf)
                                Else
                                    TB_FW_Info_Text(" - CRC Error: Flashblock(s)" & vbCrLf)
                                    myResult = False
                                End If
                            Else
                                myResult = False
                            End If
                        Else
                            TB_FW_Info_Text("Address not accepted" & vbCrLf)
                            G_StatusText = "Address not accepted"
                            myResult = False
                            Exit Do
                        End If
                    Else
                        myResult = False
                        Exit Do
                    End If
                Loop While ((fileStreamx.Length = fileStreamx.Position) = False) And (myResult = True)

                If myResult = True Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Sends the go-to-bootloader command to device 0, waits 500 ms, and enumerates the HID devices
    ''' again. It then asks device 0 for its status and decodes the reply into the master's
    ''' RENBELIX_Status entry.
    ''' </summary>
    Public Function Goto_Bootloader_And_Get_Status() As Boolean
        Dim USBNr As Integer
        Dim MyInputReportByteLength As Integer

        HID_Send_Command(Commands.eCMD_GotToBootloader, 0)
        Thread.Sleep(500)

        Try
            ' Enumerating again picks up the device under its new identity. If enumeration throws,
            ' the code waits another 500 ms and still goes on to GetStatus.
            HID_Find_the_HIDs(Main.Handle)
        Catch ex As Exception
            Thread.Sleep(500)
        End Try

        If (HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetStatus, 0, ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW) = True) Then
            Get_RENBELIX_Status()
        Else
            MyInputReportByteLength = 2
        End If

    End Function

    ''' <summary>
    ''' Runs a full update on the master device in this order: status, switch to bootloader, status
    ''' again, bootloader check, blank check and erase, DoProgram, reset, and waits for
    ''' reconnection. ErrorState stays 0 only while every step succeeds, and the result is True only
    ''' then.
    ''' </summary>
    Public Function AutoProgram_Click() As Boolean
        Dim SavedModel As RENBELIX_Model_e
        Dim USBNr As Byte = G_MasterRENBELIX
        Dim ErrorState As Byte = 0

        FW_Update_ongoing = True
        ' The ID and name are saved before the update because the device restarts with defaults.
        ' They are written back after a successful update when the name is real.
        G_Device_ID = RENBELIX_Status(USBNr).RENBELIX_ID
        If RENBELIX_Status(USBNr).RENBELIX_Name = "" Then
            G_Device_Name = "-no name-"
        Else
            G_Device_Name = RENBELIX_Status(USBNr).RENBELIX_Name
        End If

        G_Device_PathName = RENBELIX_Status(USBNr).Device_PathName

        B_OK.Enabled = False
        TB_FW_Info_Text("", True)
        Application.DoEvents()

        ' A missing file skips every device command.
        If System.IO.File.Exists(Main.OpenFileDialog1.FileName) = False Then
            TB_FW_Info_Text("File does not exist: " & Main.OpenFileDialog1.FileName, True)
            G_StatusText = "File does not exist: " & Main.OpenFileDialog1.FileName
            ErrorState = 255
        Else
            'Send GetStatus
            MyOutputReportBuffer(6) = 0 'x 0000 0xxx unused
            MyOutputReportBuffer(7) = 7  'LED Colors on PWButton

            If Not (HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetStatus, USBNr, ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW)) Then
                TB_FW_Info_Text("Error: receive status from RENBELIX")
                ErrorState = 255
            Else
                Get_RENBELIX_Status()
                SavedModel = RENBELIX_Status(USBNr).RENBELIX_Model
                ' Reply byte 1 equal to 2 means the application answered. Any other value skips
                ' the switch and assumes the device is already in its bootloader.
                If MyInputReportBuffer(1) = &H2 Then ' Received from Program
                    TB_FW_Info_Text("Goto Bootloader..." & Environment.NewLine)
                    G_disconnect_and_connect_cnt = 0
                    G_Device_FW_Update_Device_detected = False
                    ' The device reconnects as bootloader. The loop below pumps messages and ends
                    ' when G_Device_FW_Update_Device_detected becomes True or T_ReconnectTimer ticks.
                    If Not HID_Send_Command(Commands.eCMD_GotToBootloader, USBNr) Then 'Change to Bootloader
                        ErrorState = 255
                        TB_FW_Info_Text("error")
                    Else
                        ' The wait ends when the device is detected again or at the first timer
                        ' tick. Only detection counts as success.
                        ReconnectTimer_has_stopped = False
                        T_ReconnectTimer.Start()
                        While Not G_Device_FW_Update_Device_detected And Not ReconnectTimer_has_stopped
                            Application.DoEvents()
                        End While
                        T_ReconnectTimer.Stop()
                        If G_Device_FW_Update_Device_detected Then
                            TB_FW_Info_Text("done" & Environment.NewLine)
                        Else
                            ErrorState = 255
                            TB_FW_Info_Text("error")
                        End If
                    End If
                End If

                'Send GetStatus
                MyOutputReportBuffer(6) = 0 'x 0000 0xxx unused
                MyOutputReportBuffer(7) = 7  'LED Colors on PWButton

                ' Not on the Byte ErrorState gives 255 when ErrorState is 0 and 0 when it is 255,
                ' so the condition fails after a failed switch to the bootloader. And does not
                ' short-circuit, so GetStatus is still sent in that case.
                If ((Not ErrorState) And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetStatus, USBNr, ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW)) Then
                    Get_RENBELIX_Status()
                    ' Get_RENBELIX_Status has just overwritten RENBELIX_Model from the bootloader's reply,
                    ' so the model read in application mode is put back.
                    RENBELIX_Status(USBNr).RENBELIX_Model = SavedModel
                    ' Every b1.04 bootloader is treated as RENBELIX_2_2_STD. That sends it into
                    ' the two-range erase of blocks 1 to 2 and 4 to 5 below.
                    If RENBELIX_Status(USBNr).BootloaderVersion.Contains("b1.04.") Then
                        RENBELIX_Status(USBNr).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_STD
                    End If
                    ' Acceptance is a substring test against BootloaderString. For example,
                    ' "b1.03.01" is found and accepted, while an unlisted version is rejected and
                    ' the device is reset.
                    If BootloaderString.Contains(RENBELIX_Status(USBNr).BootloaderVersion) = False Then
                        If Shift_Pressed = True Then
                            TB_FW_Info_Text("Bootloader not accepted: " & RENBELIX_Status(USBNr).BootloaderVersion & vbCrLf & "Please change to the latest RENBELIX-RC1 version.")
                        Else
                            TB_FW_Info.Text = "Bootloader not accepted: " & RENBELIX_Status(USBNr).BootloaderVersion & vbCrLf & "Please change to the latest RENBELIX-RC1 version." & vbCrLf
                        End If
                        ErrorState = 255
                        'Reset RENBELIX
                        HID_Send_Command(Commands.eCMD_MakeReset, USBNr)
                    Else
                        TB_FW_Info_Text("Serial Number: " & RENBELIX_Status(USBNr).SerialNumber & vbCrLf)
                        TB_FW_Info_Text("Bootloader Version: " & RENBELIX_Status(USBNr).BootloaderVersion & vbCrLf & vbCrLf)
                        ' This check runs after the version was shown, so a reply from the
                        ' application is reported as an error even with an accepted version.
                        If (MyInputReportBuffer(1) <> &H1) Then ' Not in Bootloader, but in Program
                            TB_FW_Info_Text("Error: Reply Not from Bootloader")
                            ErrorState = 255
                        Else
                            ' Reply bytes 28 to 31 are shown as hex, highest byte first. Bytes 28
                            ' to 31 = 00 00 00 10 give "10000000".
                            Dim FlashStatus As String = String.Format("{0:X2}", MyInputReportBuffer(31)) & String.Format("{0:X2}", MyInputReportBuffer(30)) &
                                    String.Format("{0:X2}", MyInputReportBuffer(29)) & String.Format("{0:X2}", MyInputReportBuffer(28))
                            'RENBELIX-RC1 STD makes it the easy way
                            TB_FW_Info_Text("BlankCheck...")
                            Select Case RENBELIX_Status(USBNr).RENBELIX_Model
                                Case RENBELIX_Model_e.RENBELIX_2_2_STD
                                    If RENBELIX_Status(USBNr).BootloaderVersion.Contains("b1.04.") Then
                                        ErrorState = EraseFlash(USBNr, 1, 2)
                                        If (ErrorState = 0) Then
                                            ErrorState = EraseFlash(USBNr, 4, 5)
                                        End If
                                    Else
                                        ' For STD without a b1.04 bootloader, anything other than
                                        ' exactly "10000000" erases blocks 1 to 4. With
                                        ' "10000000", no erase runs and ErrorState stays 0.
                                        If FlashStatus <> "10000000" Then
                                            TB_FW_Info_Text("Erase Flash...")
                                            ErrorState = EraseFlash(USBNr, 1, 4)
                                        Else
                                            TB_FW_Info_Text("done" & vbCrLf)
                                        End If
                                        Print_Erase_Flash_Result(ErrorState)
                                    End If
                                Case Else
                                    ' Characters 2 to 5 and 7 to 8 of FlashStatus decide each
                                    ' erase. For "10000000", both are zeros, so no erase runs.
                                    If Mid(FlashStatus, 2, 4) <> "0000" Then
                                        TB_FW_Info_Text("Erase Flash...")
                                        ErrorState = EraseFlash(USBNr, 1, 4)
                                    End If
                                    ' ErrorState is also 0 here when the first erase was not needed. The
                                    ' second erase runs only if the first one succeeded or was
                                    ' skipped.
                                    If (ErrorState = 0) And Mid(FlashStatus, 7, 2) <> "00" Then 'Block 8 Flash
                                        ErrorState = EraseFlash(USBNr, 6, 7)
                                    End If
                                    If ErrorState = 0 Then
                                        TB_FW_Info_Text("done" & vbCrLf)
                                    End If
                            End Select
                            Application.DoEvents()
                            ' Programming runs only when every erase step returned 0. An
                            ' EraseFlash code of 1 or 2 skips it and makes the function return
                            ' False.
                            If ErrorState = 0 Then
                                If DoProgram(USBNr) Then
                                    If Shift_Pressed = True Then
                                        TB_FW_Info_Text("Firmware Update successfully done." & vbCrLf & vbCrLf & "RENBELIX will restart.", False)
                                    Else
                                        TB_FW_Info.Text = "Firmware Update successfully done." & vbCrLf & vbCrLf & "RENBELIX will restart."
                                    End If
                                    G_StatusText = "Firmware Update successfully done."
                                    G_disconnect_and_connect_cnt = 0
                                    G_Device_FW_Update_Device_detected = False
                                    ' The reset starts the new firmware. The code waits first for
                                    ' detection, then until G_disconnect_and_connect_cnt reaches
                                    ' 2; a tick of T_ReconnectTimer ends either wait early.
                                    ' G_2nd_Reconnect_after_FW_Update is True only during these
                                    ' waits.
                                    HID_Send_Command(Commands.eCMD_MakeReset, USBNr)
                                    G_2nd_Reconnect_after_FW_Update = True
                                    ReconnectTimer_has_stopped = False
                                    T_ReconnectTimer.Start()
                                    While Not G_Device_FW_Update_Device_detected And Not ReconnectTimer_has_stopped
                                        Application.DoEvents()
                                    End While
                                    T_ReconnectTimer.Stop()
                                    ReconnectTimer_has_stopped = False
                                    T_ReconnectTimer.Start()
                                    While (G_disconnect_and_connect_cnt < 2) And Not ReconnectTimer_has_stopped
                                        Application.DoEvents()
                                    End While
                                    T_ReconnectTimer.Stop()
                                    G_2nd_Reconnect_after_FW_Update = False

                                    ' The saved name is written back only when the device had a
                                    ' real name, and then the saved ID and name are cleared.
                                    If G_Device_Name <> "" And G_Device_Name <> "-no name-" Then
                                        W_DeviceList.Change_RENBELIX_ID_and_Name_wo_Event(USBNr, G_Device_ID, G_Device_Name)
                                        G_Device_ID = 0
                                        G_Device_Name = ""
                                    End If
                                    B_OK.Focus()
                                    HID_Change_Master(USBNr, 1)  'If Master is available
                                Else
                                    If Shift_Pressed = True Then
                                        TB_FW_Info_Text("Program error!" & vbCrLf, False)
                                    Else
                                        TB_FW_Info.Text = "Program error!" & vbCrLf
                                    End If
                                    G_StatusText = "Program error!"
                                    ErrorState = 255
                                End If
                                ' After any programming attempt, B_Program is disabled. Only B_OK
                                ' stays usable.
                                B_Program.Enabled = False
                                B_OK.Enabled = True
                            End If
                        End If
                    End If
                    If (ErrorState <> 0) Then
                        B_OK.Enabled = True
                        B_Program.Enabled = False
                    End If
                Else
                    ' This branch also runs when a failed bootloader switch already set
                    ' ErrorState, because the Not test above fails.
                    B_OK.Text = "Cancel"
                    B_OK.Enabled = True
                    ErrorState = 255
                End If
            End If
        End If
        Progressbar.Value = 0
        FW_Update_ongoing = False

        If (ErrorState = 0) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Enter and Escape on either button set the DialogResult, which closes the modal dialog as OK
    ''' or Cancel.
    ''' </summary>
    Private Sub Key(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles B_Program.KeyDown, B_OK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ElseIf e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Drag support for the listed labels. Adding the label's location turns the mouse offset
    ''' within the label into an offset within the form.
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) _
       Handles L_Info.MouseDown, L_Progress.MouseDown, L_ID.MouseDown, L_Name.MouseDown

        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                .X += CType(Sender, Label).Location.X
                .Y += CType(Sender, Label).Location.Y
            End If
        End With
    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) _
       Handles L_Info.MouseMove, L_Progress.MouseMove, L_ID.MouseMove, L_Name.MouseMove

        Select Case MouseButton
            Case MouseButtons.Left
                ' Keeps the grab point under the cursor while the left button is held, by placing
                ' the form at the cursor's screen position minus the stored offset.
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Exit Sub
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) _
       Handles L_Info.MouseUp, L_Progress.MouseUp, L_ID.MouseUp, L_Name.MouseUp
        MouseButton = MouseButtons.None
    End Sub

    ''' <summary>
    ''' The flag blocks re-entry, because AutoProgram_Click pumps messages with DoEvents, and a
    ''' second click would otherwise start a nested update on the same shared buffers and fields.
    ''' </summary>
    Private Sub B_Program_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Program.Click
        Dim MyClose As Boolean

        ' B_Program carries no DialogResult: under Mono a button's DialogResult starts closing the
        ' modal form before this handler runs. None here keeps the dialog open while the update runs.
        Me.DialogResult = Windows.Forms.DialogResult.None

        'Sollte nicht nochmals ausgeführt werden!!!
        If B_Program_executed = True Then
            Exit Sub
        End If
        B_Program_executed = True
        Close_FW_Update_Window = False
        MyClose = AutoProgram_Click()

        ' Only a successful run turns B_OK into OK. After a failure it keeps its text, and the
        ' update is ended either way.
        If MyClose = True Then B_OK.Text = "OK"
        Close_FW_Update_Window = True
        B_Program_executed = False
    End Sub

    ''' <summary>
    ''' The button text sets the result: OK after a successful update, otherwise Cancel.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_OK.Click
        If B_OK.Text = "OK" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Closes the form only when no update is running.
    ''' </summary>
    Public Sub MyClose()
        If (Close_FW_Update_Window = True) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Fires once per Start, because the handler stops the timer. Setting the flag ends whichever
    ''' wait loop is active in AutoProgram_Click.
    ''' </summary>
    Private Sub T_ReconnectTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_ReconnectTimer.Tick
        ReconnectTimer_has_stopped = True
        T_ReconnectTimer.Stop()
    End Sub
End Class
