Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Constants"

    ''' <summary>
    ''' Passed to Store_Preset as its Type.
    ''' </summary>
    Enum RENBELIX_or_Channel_e As Byte
        RENBELIX = 1
    End Enum

#End Region

#Region "Variables"

    'For Level indicator

#End Region

#Region "Controls"

#End Region

#Region "Button Click Events"

    ''' <summary>
    ''' Store actual RENBELIX settings to RENBELIX Preset List
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Menu_RENBELIX_StoreSettingsToPresetList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_StoreSettingsToPresetList.Click

        Dim USBNr As Byte
        Dim RENBELIX_or_Channel As RENBELIX_or_Channel_e
        Dim PresetNr As Integer
        Dim B_Success As Boolean

        ' CByte throws OverflowException for a negative G_MasterRENBELIX. Output_Menu enables this item
        ' only when a RENBELIX is found.
        USBNr = CByte(G_MasterRENBELIX)

        GlobalSubject = sender.text

        RENBELIX_or_Channel = RENBELIX_or_Channel_e.RENBELIX

        If Handle_Password(ePassword.Verify, G_MasterRENBELIX) = True Then

            If Load_All_User_or_Factory_PresetNames(CByte(G_MasterRENBELIX), False, False, PresetType.UserPreset) = True Then

                myDialog_Select1Preset.InitItems(LastUsedPreset_StoreCurrentSetuptoRENBELIXPresetList, "Store Settings to RENBELIX")

                If myDialog_Select1Preset.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    ' The list is 0-based and device presets are 1-based, so the first entry is
                    ' preset 1. Preset(0) is the working slot that holds the current settings.
                    PresetNr = myDialog_Select1Preset.PresetNr.SelectedIndex + 1
                    Preset(0).Name = myDialog_Select1Preset.NewPresetName.Text

                    TSS_PresetName.Text = "RENBELIX Preset " & PresetNr & ": " & myDialog_Select1Preset.NewPresetName.Text

                    B_Success = True

                    'Store setup from RENBELIX under choosen Preset
                    If B_Success = True Then B_Success = B_Success And Store_Preset(0, PresetNr, RENBELIX_or_Channel, USBNr)

                    If B_Success = True Then

                        MenuItem_RENBELIX_Set_Name_and_Enable(PresetNr, Preset(0).Name)
                        Preset_Names_from_RENBELIX(PresetNr) = Preset(0).Name

                        'Wenn Menu_Info_AutoPowerOn.Checked, dann das PresetLast nicht löschen und als PowerOn laden
                        If Menu_Info_AutoPowerOn.Checked = True And G_RemoteControlOn_F = True Then
                            G_PresetNr_PowerOn_Preset = PresetNr
                            JustSetPowerOnPresetNr(PresetNr, False, CByte(G_MasterRENBELIX))
                            RENBELIX_Read_All_UandF_Preset_Names(CByte(G_MasterRENBELIX))
                            Output_Menu()
                        End If

                        G_StatusText = "Store Settings to RENBELIX Preset List done"

                        Clear_SettingsModified_F()

                    End If

                    ' Preselects this preset the next time the dialog opens. Preset numbers run 1
                    ' to 20, so they fit in a Byte.
                    LastUsedPreset_StoreCurrentSetuptoRENBELIXPresetList = CByte(PresetNr)

                End If

            End If

        End If

        ' Runs on every path, so an earlier abort shows whatever G_StatusText already holds.
        TSS_Global_Status.Text = G_StatusText

    End Sub


    ''' <summary>
    ''' Factory default =  ReadAllEEPRom to defined Default file, program Flash (USER)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Menu_RENBELIX_FactoryDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_FactoryDefault.Click
        Const Check As Integer = &H8
        Dim result As MsgBoxResult

        ' The password is verified before the erase warning, so a wrong password never reaches the
        ' confirmation.
        If Handle_Password(ePassword.Verify, G_MasterRENBELIX) = False Then Exit Sub

        result = myDialog_Info.MyMsgBox("All data on RENBELIX will be erased." & vbCrLf & vbCrLf & "Continue?", MsgBoxStyle.OkCancel, "Factory Default", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")

        If result = MsgBoxResult.Ok Then

            'Send Reset command. RENBELIX writes all Eeprom data to Flash Page 6 and 7, then erases EEPROM.
            If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_FactoryDefault, CByte(G_MasterRENBELIX), ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = True Then

                ' Success only when reply byte 1 equals Check. Any other value shows the EEPROM
                ' error.
                If MyInputReportBuffer(1) = Check Then

                    ShowMsgBoxAndStatus("Factory default successfully done." & vbCrLf & "Device will be reconnected.", MsgBox_e.Show, "Factory Default")

                    ' The power-on preset number is cleared unless G_PresetNr_FP is set, because
                    ' the user data on the device was erased.
                    If G_PresetNr_FP = False Then G_PresetNr_PowerOn_Preset = 0

                    RENBELIX_Read_All_UandF_Preset_Names(0)

                    Output_Menu()

                Else

                    ShowErrorEE()

                End If

            End If

        End If

        TSS_Global_Status.Text = G_StatusText

    End Sub


    ''' <summary>
    ''' Set, Change or Delete Password
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Menu_RENBELIX_Password_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_Password.Click

        Dim USBNr As Integer
        ' This command reports success with 0 in reply byte 1, while factory default and flash
        ' erase expect &H8.
        Const Check As Integer = &H0

        'Nur beim ersten Mal, bevor der User ändert, wird die _is_requested abgefragt
        Dim PasswordBytes() As Byte = {0, 0, 0, 0, 0}

        USBNr = G_MasterRENBELIX

        ' Handle_Password is called in Change mode here. The dialog's Request decides whether the
        ' password is set, changed or erased.
        If Handle_Password(ePassword.Change, USBNr) = False Then Exit Sub

        PasswordBytes = TextStringToByteArray(RENBELIX_Status(USBNr).Password_Name)

        'Streuelung ist in Bits 4-6; 1=Set 2=Change 3=Erase
        MyOutputReportBuffer(5) = ((CByte(myDialog_PasswordSetChange.Request) + 1) * 16)

        ' Bytes 6 to 9 take the first four bytes of Password_Name, so TextStringToByteArray must
        ' return at least four bytes. Byte 5 above holds (Request + 1) * 16, putting codes 1 to 3
        ' into bits 4-6: Request 0 gives 16 (&H10) and Request 2 gives 48 (&H30).
        For iCnt = 0 To 3
            MyOutputReportBuffer(6 + iCnt) = PasswordBytes(iCnt)
        Next

        ' Convert.ToByte turns the Boolean into 1 (protected) or 0 (not protected).
        MyOutputReportBuffer(10) = Convert.ToByte(RENBELIX_Status(USBNr).Password_is_requested)

        'Rest = 0

        MyOutputReportBuffer(11) = 0
        MyOutputReportBuffer(12) = 0
        MyOutputReportBuffer(13) = 0

        ' Unlike the other device commands here, this one passes DoNotCheckInOrCh.
        If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetPassword, CByte(USBNr), ChkInOrCh.DoNotCheckInOrCh, ePWCheck.CheckPW) = True Then

            If MyInputReportBuffer(1) = Check Then

                Select Case myDialog_PasswordSetChange.Request
                    Case MyDialog_PasswordSetChange.ePW.SetPW

                        G_StatusText = "Password set"
                    Case MyDialog_PasswordSetChange.ePW.ChangePW

                        G_StatusText = "Password changed"
                    Case MyDialog_PasswordSetChange.ePW.ErasePW

                        G_StatusText = "Password erased"
                End Select
                Output_W_Main_all()
                W_DeviceList.Output_Table(False)

            Else

                ShowErrorEE()

            End If

        End If

        ' The device status and list are refreshed whatever the outcome of the command.
        Set_RENBELIX_Status(G_MasterRENBELIX)

        W_DeviceList.Output_Table(False)

        TSS_Global_Status.Text = G_StatusText

    End Sub

    ''' <summary>
    ''' Upload Firmware
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Menu_RENBELIX_FirmwareUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_FirmwareUpdate.Click
        Dim Nr As Integer
        Dim Shift_Pressed As Boolean

        ' The menu item stays disabled and the ongoing flag stays set for the whole update. Both
        ' are reset at the end, as no path exits early.
        Me.Menu_RENBELIX_FirmwareUpdate.Enabled = False

        Nr = G_MasterRENBELIX

        Firmware_Update_ongoing = True

        If Handle_Password(ePassword.Verify, G_MasterRENBELIX) = True Then

            ' A firmware update is refused while remote control is on.
            If G_RemoteControlOn_F = True Then

                G_StatusText = "Remote Control is ON!" & vbCrLf & vbCrLf & "Switch off Remote Control before Firmware Update."

            Else

                myDialog_FWUpdate.Close_FW_Update_Window = True

                'If True, no error message or program terminate will occur if a "N/A Bootloader" is running and there is 
                'no file selection procedure running. See Fkt. Read_Model_and_FW.
                If System.Windows.Forms.Control.ModifierKeys = Keys.Shift Then Shift_Pressed = True
                ' The dialog gets the real Shift state. Read_Model_And_FW below also gets True
                ' when the model is still RENBELIX_Not_Yet_Defined, so that override must stay after
                ' this line.
                myDialog_FWUpdate.Shift_Pressed = Shift_Pressed

                If RENBELIX_Status(Nr).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined Then Shift_Pressed = True

                If myDialog_FWUpdate.FirmwareOpen() = True Then

                    If myDialog_FWUpdate.Read_Model_And_FW(CByte(RENBELIX_Status(Nr).RENBELIX_Model), Shift_Pressed) = True Then

                        myDialog_FWUpdate.L_Title.Text = "Firmware Update"
                        myDialog_FWUpdate.InitMe()

                        If myDialog_FWUpdate.ShowDialog(Me) = DialogResult.OK Then

                            If G_PresetNr_FP = False Then G_PresetNr_PowerOn_Preset = 0
                            RENBELIX_Read_All_UandF_Preset_Names(0)

                            Output_Menu()

                            G_StatusText = "Firmware Update done"

                        Else

                            G_StatusText = "Firmware Update cancelled"

                        End If

                    Else

                        myDialog_Info.MyMsgBox("Error: Firmware do not match connected RENBELIX model!", MsgBoxStyle.OkOnly, "Firmware Update", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                        G_StatusText = "Error: Firmware do not match connected RENBELIX model!"

                    End If

                End If

            End If

            ' Inside the password branch, so a failed verification leaves the status label
            ' unchanged.
            TSS_Global_Status.Text = G_StatusText

        End If

        Me.Menu_RENBELIX_FirmwareUpdate.Enabled = True

        Firmware_Update_ongoing = False

    End Sub

    Private Sub Menu_RENBELIX_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_Info.Click

        Dim USBNr As Byte
        Dim info As String = ""
        Dim sRENBELIX_Or_SM As String

        USBNr = CByte(G_MasterRENBELIX)

        sRENBELIX_Or_SM = IIf(DSCname.Contains("RENBELIX"), "RENBELIX Model:", "SM Model: ")

        '2 Leerschläge, damit es neben Info richtig dasteht
        info = info & sRENBELIX_Or_SM & "        " & vbTab & HID_Get_RENBELIX_Model_String(USBNr, False) & vbCrLf & vbCrLf
        info = info & "ID:               " & vbTab & RENBELIX_Status(USBNr).RENBELIX_ID & vbCrLf

        If RENBELIX_Status(USBNr).RENBELIX_Name_Available = True Then

            If RENBELIX_Status(USBNr).RENBELIX_Name = "" Then
                info = info & "Name:             " & vbTab & "-no name-" & vbCrLf
            Else
                info = info & "Name:             " & vbTab & RENBELIX_Status(USBNr).RENBELIX_Name & vbCrLf
            End If

        End If

        '3 Leerschläge, damit die ms Zahlen auf dritter Stelle nach Komma stehen.
        info = info & vbCrLf
        info = info & "Max Input Delay:  " & vbTab & Settings_RENBELIX_MaxMS & " ms (per Input)" & vbCrLf
        info = info & "Max Driver Delay: " & vbTab & "10 ms (per Channel)" & vbCrLf

        info = info & "Nr of Inputs:     " & vbTab & RENBELIX_Status(USBNr).NrOfInputs & vbCrLf
        info = info & "Nr of Channels:   " & vbTab & RENBELIX_Status(USBNr).NrOfChannels & vbCrLf

        info = info & "Password:         " & vbTab & IIf(RENBELIX_Status(USBNr).Password_is_requested = True, "protected", "not protected") & vbCrLf
        info = info & "Firmware:         " & vbTab & RENBELIX_Status(USBNr).FW_Nr_Application

        myDialog_Info.MyMsgBox(info, MsgBoxStyle.OkOnly, "Info", myDialog_Info.eVerhalten.DoNothing, "Consolas", 12, "px")

    End Sub


    Private Sub Menu_Help_HelpTopic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Info_HelpTopic.Click
        Help.ShowHelp(Me, Application.StartupPath & "\RENBELIX2.X Help.chm")

    End Sub

    Private Sub Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then

            Help.ShowHelp(Me, Application.StartupPath & "\RENBELIX2.X Help.chm")

        End If

    End Sub

    Private Sub Main_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    End Sub

    ''' <summary>
    ''' The RC on/off box is 40 high when the direction box is shown beside it and 64 high
    ''' otherwise. Hiding the direction box also unchecks it, so no hidden direction setting stays
    ''' active.
    ''' </summary>
    Private Sub Handle_ExpertMenu()
        If Menu_Info_ExpertMenu.Checked = True Then

            'The others are done within Output_Menu
            CB_RC_Direction.Visible = True
            CB_RC_OnOff.Size = New System.Drawing.Size(CB_RC_OnOff.Size.Width, 40)

        Else

            CB_RC_Direction.Visible = False
            CB_RC_Direction.Checked = False

            CB_RC_OnOff.Size = New System.Drawing.Size(CB_RC_OnOff.Size.Width, 64)

        End If

    End Sub
    Private Sub Menu_Info_ExpertMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Info_ExpertMenu.Click

        Handle_ExpertMenu()
        Output_Menu()

    End Sub

    ''' <summary>
    ''' Set Interval of level indicator
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Set_Timer1_Interval()

        ' Timer1_Intervals is read with indices 0 to 2 only. Any other selection, including -1, is
        ' reset to 0. That assignment raises SelectedIndexChanged again, but the second pass finds
        ' a valid index and stops.
        If Menu_Info_LevelSpeed.SelectedIndex < 0 Or Menu_Info_LevelSpeed.SelectedIndex > 2 Then Menu_Info_LevelSpeed.SelectedIndex = 0

        T_Timer1_Send.Interval = Timer1_Intervals(Menu_Info_LevelSpeed.SelectedIndex)

    End Sub


    Private Sub Menu_Info_LevelSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Info_LevelSpeed.SelectedIndexChanged

        'If 2 numbers after each other are highlighted and you go down with arrow key, then nothing is selected
        'In this case exit sub
        If IsNothing(Menu_Info_LevelSpeed.SelectedItem) = True Then Exit Sub

        Set_Timer1_Interval()

    End Sub

    Private Sub Menu_Info_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Info_Info.Click

        myDialog_Info.MyMsgBox(InfoBox_text, MsgBoxStyle.OkOnly, "Info", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")

    End Sub

    ''' <summary>
    ''' Erstellt alle Presets, welche im Verzeichnis "FactoryPresets" (subdir of Application Path) welche mit RENBELIX_FP_ gekennzeichnet sind. Nur wenn
    ''' man sich das Paswort durch die Entwickler besorgt hat.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Menu_Factory_ProgramFactoryPresets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Factory_ProgramFactoryPresets.Click
        Dim Check, PresetCount As Byte
        Dim USBNr As Byte
        Dim PresetNr As Byte

        USBNr = CByte(G_MasterRENBELIX)

        PresetCount = 0
        ' Counts the loaded presets in Preset(1) to Preset(20) up to the first "-empty-".
        ' Preset(0) is not counted. For example, names in slots 1 to 3 and "-empty-" in slot 4
        ' give PresetCount = 3.
        For PresetNr = 1 To 20

            If Preset(PresetNr).Name = "-empty-" Then Exit For
            PresetCount += 1

        Next

        'Keine Files gefunden
        If PresetCount = 0 Then
            myDialog_Info.MyMsgBox("No Presets available!", MsgBoxStyle.OkOnly, "Program Factory Presets", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
            Exit Sub
        End If

        'Flash loeschen
        If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_EraseFlash5, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then Exit Sub

        Check = &H8
        If MyInputReportBuffer(1) <> Check Then

            myDialog_Info.MyMsgBox("Flash Erase Error" & CStr(MyInputReportBuffer(1)), MsgBoxStyle.OkOnly, "Program Factory Presets", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
            Exit Sub

        End If

        ' The index is 0-based and PresetCount is passed as the total. The loop stops at the first
        ' failed write, and only the last reply in MyInputReportBuffer(1) is judged below.
        For i = 0 To PresetCount - 1
            If WriteFactoryPresetToFlashPage6(i, PresetCount, USBNr) = False Then Exit For

        Next

        'Checken ob programming ok
        If MyInputReportBuffer(1) = 0 Then     'no error

        ElseIf MyInputReportBuffer(1) = &H8 Then   'ok
            myDialog_Info.MyMsgBox("Factory Presets successfully programmed!" & vbCrLf & vbCrLf & "Nr of Presets: " & PresetCount, MsgBoxStyle.OkOnly, "Program Factory Presets", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")

            ' The stored count and the availability flag drive the Factory Presets menu state in
            ' Output_Menu.
            RENBELIX_Status(USBNr).FactoryPresets_Anzahl = PresetCount
            RENBELIX_Status(USBNr).FactoryPresets_Available = True

            'Wenn zuerst alle geloescht dann nur ein Preset programmiert wird, so werden die fehlenden
            'und nicht neu programmierten Daten aus File "Default_Settings" geladen.
            RENBELIX_Read_All_UandF_Preset_Names(USBNr)
            Output_Menu()

        Else

            myDialog_Info.MyMsgBox("Error: " & CStr(MyInputReportBuffer(1)), MsgBoxStyle.OkOnly, "Program Factory Presets", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")

        End If


    End Sub

    Private Sub Menu_Factory_DeleteFactoryPresets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Factory_DeleteFactoryPresets.Click

        Dim USBNr As Byte
        Const Check As Integer = &H8

        USBNr = CByte(G_MasterRENBELIX)

        If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_EraseFlash5, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then Exit Sub

        If MyInputReportBuffer(1) <> Check Then

            myDialog_Info.MyMsgBox("Flash Erase Error" & CStr(MyInputReportBuffer(1)), MsgBoxStyle.OkOnly, "Program Factory Presets", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")

        Else
            myDialog_Info.MyMsgBox("Factory Presets successfully deleted!", MsgBoxStyle.OkOnly, "Delete Factory Presets", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")

            RENBELIX_Status(USBNr).FactoryPresets_Anzahl = 0
            RENBELIX_Status(USBNr).FactoryPresets_Available = False

            ' If the power-on preset is a factory preset, the power-on number is set to 0, since
            ' the factory presets are gone.
            If G_PresetNr_FP = True Then JustSetPowerOnPresetNr(0, False, USBNr)

            RENBELIX_Read_All_UandF_Preset_Names(USBNr)
            Output_Menu()

        End If

    End Sub

#End Region

#Region "Output to Screen and Objects"

    ''' <summary>
    ''' The global remote-control flag changes only for the master device, but the checkbox and
    ''' level meter are always reset.
    ''' </summary>
    Public Sub RC_off__Flag_Checkbox_Volume(ByVal USBNr As Integer)

        If USBNr = G_MasterRENBELIX Then G_RemoteControlOn_F = False

        CB_RC_OnOff.Text = "Remote Control" & vbCrLf & "Off"
        CB_RC_OnOff.Font = Font_12_Deselected

        CB_RC_OnOff.Checked = False

        CB_RC_OnOff.ForeColor = Color.Black
        CB_RC_OnOff.FlatAppearance.CheckedBackColor = Color.White

        UC_Volume1.ToggleLevelIndikator(False)

        UC_Graph1.Output_Graph_Password()

    End Sub

    Public Sub Level_Indikator_Off()

        UC_Volume1.ToggleLevelIndikator(False)

    End Sub

    ''' <summary>
    ''' The level meters switch on automatically only when AutoLevels is checked.
    ''' </summary>
    Public Sub RC_on__Flag_Button_Volume(ByVal USBNr As Integer)

        If USBNr = G_MasterRENBELIX Then G_RemoteControlOn_F = True

        CB_RC_OnOff.Text = "Remote Control" & vbCrLf & "On"
        CB_RC_OnOff.Font = Font_12_Selected

        CB_RC_OnOff.Checked = True

        CB_RC_OnOff.ForeColor = Color.White
        CB_RC_OnOff.FlatAppearance.CheckedBackColor = Color.LimeGreen

        If Menu_Info_AutoLevels.Checked = True Then
            UC_Volume1.ToggleLevelIndikator(True)
            Me.CB_Level_OnOff.Checked = True
        End If

    End Sub

    Public Sub Output_W_Main_all()

        Output_Menu()
        Output_StatusBar_ID_Model_Status_Name()
        Output_Menu_Items_Project_and_RENBELIX()

    End Sub

    Public Sub Output_StatusBar_ID_Model_Status_Name()

        Dim USBNr As Integer
        Dim ID As String = ""
        Dim Name As String = ""
        Dim Model As String = ""
        Dim Status As String = ""

        USBNr = G_MasterRENBELIX

        ' A negative G_MasterRENBELIX means no master device. RENBELIX_Status is indexed only when it is 0
        ' or more.
        If USBNr >= 0 Then

            If IsNothing(RENBELIX_Status(USBNr).HID_Handle) = False Then

                ' The ID stays blank while the bootloader answers instead of the firmware.
                ID = "ID: " & IIf(RENBELIX_Status(USBNr).Reply_from_Bootloader = False, RENBELIX_Status(USBNr).RENBELIX_ID, "")

                If RENBELIX_Status(USBNr).RENBELIX_Name = "" Then

                    If RENBELIX_Status(USBNr).Reply_from_Bootloader Then Name = "Name: - FW Update -" Else Name = "Name: -no name-"

                Else

                    Name = "Name: " & RENBELIX_Status(USBNr).RENBELIX_Name

                End If

                Model = "Model: " & HID_Get_RENBELIX_Model_String(USBNr, False)

                Status = "Status: " & RENBELIX_Status(USBNr).Status

            Else

                ID = "ID: "
                Name = "Name: "
                Model = "Model:"

                Status = "Status: " & RENBELIX_Status(USBNr).Status

            End If

        Else

            ID = ""
            Name = ""
            Model = ""
            Status = ""
            TSS_PresetName.Text = ""

        End If

        TSS_RENBELIX_ID.Text = ID
        TSS_RENBELIX_Name.Text = Name
        TSS_RENBELIX_Name.ToolTipText = Name
        TSS_RENBELIX_Model.Text = Model
        TSS_RENBELIX_Status.Text = Status

        ' Text der Checkbox "Network" setzen:
        CB_Network.Text = "Network"
        If USBNr >= 0 Then
            If IsNothing(RENBELIX_Status(USBNr).HID_Handle) = False Then
                CB_Network.Text &= vbCrLf & "ID: " & IIf(RENBELIX_Status(USBNr).Reply_from_Bootloader = False, RENBELIX_Status(USBNr).RENBELIX_ID, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the enabled and visible state of every menu item from the global flags. Call it
    ''' after any change to connection, remote control, project or factory preset state.
    ''' </summary>
    Public Sub Output_Menu()

        Dim USBNr As Integer
        Dim Bootloader_running As Boolean
        Dim Expert_menu As Boolean
        Dim RENBELIX_found As Boolean
        Dim RC_On As Boolean
        Dim RENBELIX_Model As RENBELIX_Model_e
        Dim password_entered As Boolean
        Dim Factory_Presets_avail As Boolean
        Dim HandleIsNotNothing As Boolean
        Dim Dragon_Bootloader As Boolean

        USBNr = G_MasterRENBELIX

        'Expert Menu true means visible, false means invisible
        Expert_menu = Menu_Info_ExpertMenu.Checked

        'true, if one ore more RENBELIX are found. If then Disabled, then not found
        RENBELIX_found = (G_NrOfConnectedDSCs <> 0)

        RC_On = G_RemoteControlOn_F

        ' These defaults apply when no master device exists. Factory_Presets_avail,
        ' HandleIsNotNothing and Dragon_Bootloader then keep their default False.
        Bootloader_running = False
        password_entered = True


        'Min. 1 RENBELIX vorhanden und media check nicht im Gange
        If USBNr >= 0 Then

            Bootloader_running = (RENBELIX_Status(USBNr).Reply_from_Bootloader Or RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version)

            RENBELIX_Model = RENBELIX_Status(USBNr).RENBELIX_Model

            password_entered = RENBELIX_Status(USBNr).Password_was_correct_entered
            Factory_Presets_avail = RENBELIX_Status(USBNr).FactoryPresets_Available

            HandleIsNotNothing = IsNothing(RENBELIX_Status(USBNr).HID_Handle) = False

            ' True only when the bootloader version contains "b1.04.". Such a device shows the
            ' Factory Presets menu whatever its model.
            If Not IsNothing(RENBELIX_Status(G_MasterRENBELIX).BootloaderVersion) Then Dragon_Bootloader = RENBELIX_Status(G_MasterRENBELIX).BootloaderVersion.Contains("b1.04.")

        End If


        'if project_loaded then Handle
        Dim RENBELIXModelAndSettingsMatches As Boolean
        RENBELIXModelAndSettingsMatches = Project_and_RENBELIX_matches_F And HandleIsNotNothing

        'Projectdatei geladen und es hat min. ein RENBELIX angeschlossen
        'True = enabled, False = disabled
        Dim MenuEnabled As Boolean = Project_loaded_F And IIf(RENBELIX_found, RENBELIXModelAndSettingsMatches, True)
        Menu_Project_StoreSettingsToProjectList.Enabled = MenuEnabled

        'Disable Preset choices
        Dim Project_loaded As Boolean
        For iCnt = 1 To 20

            MenuItem_Project_Set_Enable(iCnt, MenuEnabled)

        Next

        'If no project loaded, items in Project list invisible
        Project_loaded = Project_loaded_F
        For iCnt = 1 To 20

            MenuItem_Project_Set_Visible(iCnt, Project_loaded)

        Next

        ToolStripSeparator6.Visible = Project_loaded

        'erst mal ist alles false, kommen 2 Möglichkeiten: 
        'No RENBELIX found, already something loaded, then enabled
        'One or more DSCs found, program enabled
        MenuEnabled = RENBELIX_found And RENBELIXModelAndSettingsMatches And (Not RC_On) And (Not Bootloader_running) And (Project_loaded_F = True)
        Menu_Project_LoadAllPresetFromRENBELIX.Enabled = MenuEnabled
        Menu_Project_StoreAllPresetToRENBELIX.Enabled = MenuEnabled
        Menu_Project_LoadSinglePresetFromRENBELIX.Enabled = MenuEnabled
        Menu_Project_StoreSinglePresetToRENBELIX.Enabled = MenuEnabled
        Menu_Project_LoadAllFactoryPresets.Enabled = MenuEnabled

        MenuEnabled = RENBELIX_found And Not Bootloader_running And HandleIsNotNothing

        Menu_RENBELIX_Info.Enabled = MenuEnabled


        MenuEnabled = RENBELIX_found And Not Bootloader_running
        ' Clearing the power-on preset needs one to be set (number above 0) and remote control
        ' off.
        Menu_RENBELIX_ClearPowerOnPreset.Enabled = MenuEnabled And G_PresetNr_PowerOn_Preset > 0 And (Not G_RemoteControlOn_F)

        Menu_RENBELIX_LoadPreset.Enabled = MenuEnabled

        Menu_RENBELIX_StoreSettingsToPresetList.Enabled = MenuEnabled

        Menu_RENBELIX_LoadPowerOnPreset.Enabled = MenuEnabled And (Not G_RemoteControlOn_F)

        Menu_RENBELIX_SeparatorToPresetList.Visible = MenuEnabled

        'Disable Preset choices
        For iCnt = 1 To 20

            MenuItem_RENBELIX_Set_Visible(iCnt, MenuEnabled)

        Next


        'If neither Bootloader running nor RENBELIX found then disable Menu_RENBELIX_FirmwareUpdate
        MenuEnabled = RENBELIX_found And Not RC_On And Not Bootloader_running

        Menu_RENBELIX_FactoryDefault.Enabled = MenuEnabled
        Menu_RENBELIX_Password.Enabled = MenuEnabled
        Menu_RENBELIX_ReadSettings.Enabled = MenuEnabled
        Menu_RENBELIX_WriteSettings.Enabled = MenuEnabled

        ' The item also stays enabled while the bootloader runs, even though every other RENBELIX item
        ' is then disabled.
        Menu_RENBELIX_FirmwareUpdate.Enabled = (MenuEnabled) Or Bootloader_running

        ' Hidden for RENBELIX_2_2_STD and undefined models. Otherwise it is shown when factory presets
        ' exist or Factory_Presets_Hersteller is set.
        Menu_FactoryPresets.Visible = (Not (RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_STD _
                                            Or RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined) _
                                      And (Factory_Presets_avail Or Factory_Presets_Hersteller)) Or Dragon_Bootloader

        Menu_Factory_ProgramFactoryPresets.Enabled = RENBELIX_found And Not G_RemoteControlOn_F And Project_loaded_F
        Menu_Factory_DeleteFactoryPresets.Enabled = Factory_Presets_avail And RENBELIX_found And Not G_RemoteControlOn_F

        S_FactoryPresets.Visible = Factory_Presets_avail And Factory_Presets_Hersteller

        MenuEnabled = RC_On

        'Wenn Box in Optionen aktiviert dann die Value Meter anzeigen
        If Level_Indicator = True Then

            UC_Volume1.With_Volume()
            UC_Volume1.Change_Inputs()

            UC_Volume1.Visible = MenuEnabled
            CB_Level_OnOff.Visible = MenuEnabled

        End If


        'RC Box
        MenuEnabled = RENBELIX_found And Not Bootloader_running

        CB_RC_OnOff.Enabled = MenuEnabled
        CB_RC_Direction.Enabled = MenuEnabled

        ' Held True only while the RC checkbox states below are changed. Keep any new control
        ' updates between the two assignments.
        DoNotDrawFilterCourves = True

        If MenuEnabled = False Then

            CB_RC_OnOff.Enabled = False

        End If

        DoNotDrawFilterCourves = False

        ' Enabled state was set above. Visibility depends only on the expert menu.
        Menu_RENBELIX_WriteSettings.Visible = Expert_menu

        File.Enable_Items_in_RecentProjectList()

    End Sub


#End Region

End Class
