' Handles the Main form's preset menu actions against the master RENBELIX. These are storing,
' clearing, protecting, copying, renaming and loading presets, loading factory presets, reading or
' writing all settings, and choosing or clearing the power-on preset. Device work fills the shared
' MyOutputReportBuffer, sends it with HID_Send_Command_and_Receive_with_Timeout, and then checks
' MyInputReportBuffer(1), where any nonzero reply to the DC preset commands goes to ShowErrorEE.
' The mouse-down handlers store the pressed buttons in MB and reopen the drop-down, so the
' mouse-up handlers can act on the clicked item. Those handlers branch on which of MMB_Clear,
' MMB_Protected, MMB_Copy or MMB_Rename is selected and otherwise load the preset. Each action
' reports through G_StatusText, which is then copied into TSS_Global_Status.
Imports System.Threading
Imports LANREVIO.Filterkurven
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sends one project preset to a user preset slot on the master RENBELIX. The dialog supplies
    ''' the source preset, the target slot and the name to store under. On success, the cached
    ''' protection flag and the menu entry of the target slot follow the source preset.
    ''' </summary>
    Private Sub Menu_Project_StoreSinglePresetToRENBELIX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Project_StoreSinglePresetToRENBELIX.Click
        ' G_StatusText soll in allen 3 Menus den selben Text haben !
        Dim AnswerFromRENBELIX As Boolean

        ' The method returns here before the bargraph flag is saved, so nothing needs restoring on
        ' this path.
        If Not Handle_Password(ePassword.Verify, G_MasterRENBELIX) Then Exit Sub

        ' Only Store_Preset uses this copy; the password check and the name loading above still
        ' read G_MasterRENBELIX directly.
        Dim MasterRENBELIXTmp As Integer = G_MasterRENBELIX    ' G_MasterRENBELIX kann sich während der Abarbeitung ändern
        ' ReleaseBargraph is switched off for the whole operation and set back from this backup at
        ' the end, on success, cancel and the no-presets path alike.
        UC_Volume1.ReleaseBargraph_Backup_F = UC_Volume1.ReleaseBargraph
        UC_Volume1.ReleaseBargraph = False
        GlobalSubject = sender.text

        ' If the names cannot be loaded, no dialog or message appears and the status label is set
        ' to whatever G_StatusText already held.
        If Load_All_User_or_Factory_PresetNames(CByte(G_MasterRENBELIX), False, True, PresetType.UserPreset) Then
            myDialog_Select2Preset.Label2.Visible = True
            myDialog_Select2Preset.PresetNrTo.Visible = True

            ' A False from InitItems, not a failed name load, leads to the "No Presets available"
            ' message in the Else branch below.
            If myDialog_Select2Preset.InitItems(G_LastPresetFrom, 1, "Store Single Preset to RENBELIX", 3) Then
                If myDialog_Select2Preset.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim PresetNrFrom As Integer = myDialog_Select2Preset.GetPresetNr
                    ' The target list is zero-based while slots start at 1, so SelectedIndex 0
                    ' becomes slot 1 and SelectedIndex 4 becomes slot 5.
                    Dim PresetNrTo As Integer = myDialog_Select2Preset.PresetNrTo.SelectedIndex + 1
                    Dim NewPresetName As String = myDialog_Select2Preset.NewPresetName.Text
                    Dim OldPresetName As String = Preset(PresetNrFrom).Name    ' alten Namen sichern
                    ' The project preset carries the dialog's new name only while Store_Preset
                    ' runs, so the RENBELIX receives the new name without the project being renamed.
                    Preset(PresetNrFrom).Name = NewPresetName

                    AnswerFromRENBELIX = True

                    ' Because the flag starts True, the result is exactly what Store_Preset
                    ' returns. The master is taken from the copy made before the dialog opened.
                    AnswerFromRENBELIX = AnswerFromRENBELIX And Store_Preset(PresetNrFrom, PresetNrTo, 1, MasterRENBELIXTmp)

                    If AnswerFromRENBELIX Then
                        ' These menu updates run before the old name is restored, so
                        ' Preset(PresetNrFrom).Name still holds the dialog's new name at this
                        ' point.
                        Preset_Protected_from_RENBELIX(PresetNrTo) = Preset(PresetNrFrom).PresetProtected
                        MenuItem_RENBELIX_Set_Name_and_Enable(PresetNrTo, Preset(PresetNrFrom).Name)
                        MenuItem_RENBELIX_Set_Enable(PresetNrTo, True)

                        G_StatusText = "Store single Preset to RENBELIX (" & PresetNrFrom & " to " & PresetNrTo & ") done"
                    End If

                    ' The project name is restored whether the store succeeded or failed.
                    Preset(PresetNrFrom).Name = OldPresetName
                Else
                    G_StatusText = "Store single Preset to RENBELIX cancelled"
                End If

            Else
                myDialog_Info.MyMsgBox("No Presets available!            ", MsgBoxStyle.OkOnly, "Store Single Preset to RENBELIX", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                G_StatusText = "Store single Preset: no Presets available!"
            End If
        End If

        ' Every path past the password check reaches here, so the bargraph flag is always restored
        ' below.
        TSS_Global_Status.Text = G_StatusText
        UC_Volume1.ReleaseBargraph = UC_Volume1.ReleaseBargraph_Backup_F
    End Sub


    ''' <summary>
    ''' Acts on mouse-up over a project preset item, but only when MB holds the left button recorded
    ''' at mouse-down. The selected mode item decides whether the preset is cleared, protected,
    ''' copied or renamed. When no mode item is selected and myItemSelected is set, the preset is
    ''' loaded instead.
    ''' </summary>
    Private Sub Menu_Presets_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' The preset number is parsed from the item's Text, for example "3: Name", and held as a
        ' Byte.
        Dim PresetNr As Byte = GetPresetNr(sender.text)

        ' Clearing the status first means the label is only updated at the end when a branch sets
        ' new text. The copy and rename branches write the label themselves.
        G_StatusText = ""
        If MB = Windows.Forms.MouseButtons.Left Then
            If MMB_Clear.Selected Then
                ' ----------------------------
                ' Clear Preset
                ' ----------------------------
                If myDialog_Info.MyMsgBox("Do you want to clear the Preset?", MsgBoxStyle.OkCancel, "Clear Preset", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px") = MsgBoxResult.Ok Then
                    ClearPreset(PresetNr)
                End If

            ElseIf MMB_Protected.Selected Then
                ' ----------------------------
                ' Protect Preset
                ' ----------------------------
                If Not Preset(PresetNr).Name.Contains("-empty-") Then
                    ' Only presets whose name does not contain "-empty-" toggle; an empty preset
                    ' stays unchanged and leaves no status text.
                    Preset(PresetNr).PresetProtected = Not Preset(PresetNr).PresetProtected
                    Set_ProjectModified_F()
                    ' Output wird von Timer übernommen
                    If Preset(PresetNr).PresetProtected Then
                        G_StatusText = "Protect Project Preset " & PresetNr & " done"
                    Else
                        G_StatusText = "Unprotect Project Preset " & PresetNr & " done"
                    End If
                End If
                ' Menu bleibt geöffnet
                Menu_Project.ShowDropDown()


            ElseIf MMB_Copy.Selected Then
                ' G_LastPresetFrom is set before the copy routine runs; the store dialog also
                ' starts its selection from it.
                G_LastPresetFrom = PresetNr
                Menu_Presets_Copy()
                TSS_Global_Status.Text = G_StatusText

            ElseIf MMB_Rename.Selected Then
                ' ----------------------------
                ' Rename Preset
                ' ----------------------------
                ' The drop-down lists the project presets with this one chosen; OK renames the one
                ' chosen there.
                myDialog_StoreRenamePreset.InitItems(PresetNr, 1)
                ' The rename dialog starts on the clicked preset with its current name and
                ' description filled in.
                myDialog_StoreRenamePreset.NewPresetName.Text = Preset(PresetNr).Name
                myDialog_StoreRenamePreset.TB_Description.Text = Preset(PresetNr).Description
                myDialog_StoreRenamePreset.Label6.Text = "The Description will not be stored on the RENBELIX!"

                myDialog_StoreRenamePreset.L_Title.Text = "Rename Project Preset"

                If myDialog_StoreRenamePreset.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' PresetNr is replaced by the dialog's selection, so the preset renamed can
                    ' differ from the one clicked.
                    PresetNr = myDialog_StoreRenamePreset.GetPresetNr()
                    Preset(PresetNr).Name = myDialog_StoreRenamePreset.NewPresetName.Text
                    Preset(PresetNr).Description = myDialog_StoreRenamePreset.TB_Description.Text
                    ' The menu text is built as number, colon, name. Preset 3 named "Live" shows
                    ' as "3: Live", with the description passed alongside.
                    MenuItem_Project_Set_Name(PresetNr, PresetNr & ": " & Preset(PresetNr).Name, Preset(PresetNr).Description)
                    ' The label is written directly while G_StatusText stays empty, so the final
                    ' check does not overwrite it.
                    TSS_Global_Status.Text = "Rename Project Preset " & PresetNr & " done"
                    Set_ProjectModified_F()
                    ' Menu soll automatisch geschlossen werden
                End If

            ElseIf myItemSelected Then
                ' menü schliessen, nach dem ein Projekt Preset geladen wurde
                Menu_Presets_Click2(sender)
                ' After a load, the view switches to channel Ch1 and turns on the channel and
                ' all-inputs views.
                UC_Overview1.SetInCh("Ch1")

                ' Anderung des Parameters -> Ändert den Namen des Presets
                CB_View_Channels.Checked = True
                CB_View_All_Inputs.Checked = True
                Ini_View_Channels = True
            End If
        End If

        ' An empty G_StatusText leaves the label with whatever a branch wrote directly.
        If G_StatusText <> "" Then TSS_Global_Status.Text = G_StatusText
    End Sub


    ''' <summary>
    ''' Handles mouse-up on a RENBELIX preset item. It requires the password and left button, and
    ''' does nothing while a send-and-receive is flagged as ongoing. Unlike the project handler it
    ''' does not clear G_StatusText first, so the label is rewritten at the end even when nothing
    ''' was done.
    ''' </summary>
    Private Sub Menu_RENBELIX_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim PresetNr As Byte = GetPresetNr(sender.text)
        ' CByte throws an OverflowException if G_MasterRENBELIX is outside 0 to 255.
        Dim MasterRENBELIX As Byte = CByte(G_MasterRENBELIX)

        ' The conversion above runs before this check, so an out-of-range master number throws
        ' even when the password would be refused.
        If Not Handle_Password(ePassword.Verify, G_MasterRENBELIX) Then Exit Sub

        If MB = Windows.Forms.MouseButtons.Left Then
            ' Each branch below writes the shared report buffers, and none of them runs while the
            ' ongoing flag is set.
            If Not A_SendCommandAndReceiveWithTimeout_ongoing_F Then
                If MMB_Clear.Selected Then
                    ' ----------------------------
                    ' Clear RENBELIX Preset
                    ' ----------------------------
                    If myDialog_Info.MyMsgBox("Do you want to clear the Preset?", MsgBoxStyle.OkCancel, "Clear Preset", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px") = MsgBoxResult.Ok Then

                        ' The menu item and both caches are set to the empty state before the
                        ' device command is sent.
                        MenuItem_RENBELIX_Set_Name_and_Enable(PresetNr, "-empty-")
                        MenuItem_RENBELIX_Set_Enable(PresetNr, False)
                        Preset_Names_from_RENBELIX(PresetNr) = "-empty-"
                        Preset_Protected_from_RENBELIX(PresetNr) = False  ' Write_Preset_Name_To_OutBuf macht sonst was falsches

                        Write_Preset_Name_To_OutBuf(PresetNr, "-empty-", False)
                        ' Byte 17 carries the zero-based slot, so preset 1 is sent as 0 and preset
                        ' 8 as 7. The DC preset commands instead put the one-based number in byte
                        ' 5.
                        MyOutputReportBuffer(17) = CByte(PresetNr - 1)
                        Dim AnswerFromRENBELIX As Boolean = HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetPresetName, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)

                        ' The used-presets mask is stored only when the name command was answered;
                        ' the result is not used afterwards.
                        If AnswerFromRENBELIX Then AnswerFromRENBELIX = Store_PresetNrUsed(Get_UsedBits)
                    End If

                ElseIf MMB_Protected.Selected Then
                    ' ----------------------------
                    ' protect DC Preset
                    ' ----------------------------
                    If Preset_Names_from_RENBELIX(PresetNr).Contains("-empty-") = False Then
                        ' Only a non-empty preset has its cached flag toggled. The device round
                        ' trip below runs either way, writing the cached flag back with the
                        ' current name.
                        Preset_Protected_from_RENBELIX(PresetNr) = Not Preset_Protected_from_RENBELIX(PresetNr)
                    End If
                    ' Read DC Preset Info
                    MyOutputReportBuffer(5) = PresetNr
                    MyOutputReportBuffer(6) = 0
                    ' Each DC preset change follows the same three steps. First a get with the
                    ' slot in byte 5 and 0 in byte 6, then Send_PresetName_to_DC_Shadow with the
                    ' name and flag, then a set carrying the offset slot.
                    If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPreset, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) Then
                        ' A reply byte of 0 lets the sequence go on; any other value shows
                        ' ShowErrorEE and stops it.
                        If MyInputReportBuffer(1) = 0 Then
                            If Send_PresetName_to_DC_Shadow(PresetNr, Preset_Names_from_RENBELIX(PresetNr), Preset_Protected_from_RENBELIX(PresetNr), 128, MasterRENBELIX) Then
                                ' set DC Preset Info
                                MyOutputReportBuffer(5) = CByte(PresetNr + 128)
                                If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCPreset, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) Then
                                    If MyInputReportBuffer(1) = 0 Then
                                        ' The status text follows the cached flag as toggled
                                        ' above.
                                        If Preset_Protected_from_RENBELIX(PresetNr) Then
                                            G_StatusText = "Protect RENBELIX Preset " & PresetNr & " done"
                                        Else
                                            G_StatusText = "Unprotect RENBELIX Preset " & PresetNr & " done"
                                        End If
                                    Else
                                        ShowErrorEE()
                                    End If
                                End If
                            End If
                        Else    ' Read DC Preset Info
                            ShowErrorEE()
                        End If
                    End If
                    ' Menu bleibt geöffnet
                    Menu_RENBELIX.ShowDropDown()

                ElseIf MMB_Copy.Selected Then
                    ' ----------------------------
                    ' Copy RENBELIX Preset
                    ' ----------------------------
                    myDialog_CopyPreset.PresetNrTo.Visible = True
                    ' The copy dialog is filled with the source name, and the target start is
                    ' reset to 1 on every opening. The target remembered after the last copy is
                    ' therefore not reused here.
                    myDialog_CopyPreset.TB_NewPresetName.Text = Preset_Names_from_RENBELIX(PresetNr)
                    myDialog_CopyPreset.L_From_Preset.Text = PresetNr & ": " & Preset_Names_from_RENBELIX(PresetNr)
                    G_LastPresetTo = 1
                    myDialog_CopyPreset.InitItems(PresetNr, G_LastPresetTo, "Copy RENBELIX Preset", 4)

                    If myDialog_CopyPreset.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Dim MyPresetNrFrom As Byte = PresetNr
                        ' The target is SelectedIndex without adding 1, unlike the single-preset
                        ' store. Index 0 gives 0, which the check below rejects, so nothing is
                        ' copied.
                        Dim MyPresetNrTo As Byte = CByte(myDialog_CopyPreset.PresetNrTo.SelectedIndex)
                        Dim MyPresetNewName As String = myDialog_CopyPreset.TB_NewPresetName.Text

                        ' Both numbers must be above 0. VB's And evaluates both sides, which is
                        ' harmless here because both are plain comparisons.
                        If MyPresetNrFrom > 0 And MyPresetNrTo > 0 Then
                            ' Read DC Preset Info form MyPresetNrFrom
                            MyOutputReportBuffer(5) = MyPresetNrFrom
                            MyOutputReportBuffer(6) = 0

                            ' The source's DC info is read first. The target then receives the new
                            ' name together with the source's protection flag, and the set command
                            ' is sent for the target.
                            If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPreset, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) Then
                                If MyInputReportBuffer(1) <> 0 Then
                                    ShowErrorEE()
                                ElseIf Send_PresetName_to_DC_Shadow(MyPresetNrTo, MyPresetNewName, Preset_Protected_from_RENBELIX(MyPresetNrFrom), 128, MasterRENBELIX) Then

                                    ' set DC Preset Info form MyPresetNrTo
                                    MyOutputReportBuffer(5) = CByte(MyPresetNrTo + 128)
                                    If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCPreset, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) Then
                                        If MyInputReportBuffer(1) = 0 Then

                                            ' Menu and caches are only updated after the set
                                            ' command is answered with 0, so a failed copy leaves
                                            ' the target's cached name and flag as they were.
                                            MenuItem_RENBELIX_Set_Name_and_Enable(MyPresetNrTo, MyPresetNewName)
                                            Preset_Names_from_RENBELIX(MyPresetNrTo) = MyPresetNewName
                                            ' The cached protection flag of the target follows the
                                            ' source preset.
                                            Preset_Protected_from_RENBELIX(MyPresetNrTo) = Preset_Protected_from_RENBELIX(MyPresetNrFrom)
                                            G_StatusText = "Copy RENBELIX Preset from " & MyPresetNrFrom & " to " & _
                                                        MyPresetNrTo & " done"
                                            ' This remembered target is overwritten with 1 the
                                            ' next time the copy dialog opens.
                                            G_LastPresetTo = MyPresetNrTo
                                        Else
                                            ShowErrorEE()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf MMB_Rename.Selected Then
                    ' ----------------------------
                    ' Rename RENBELIX Preset
                    ' ----------------------------
                    myDialog_StoreRenamePreset.NewPresetName.Text = Preset_Names_from_RENBELIX(PresetNr)
                    ' The rename dialog is not re-initialised here. Only its name box and title
                    ' are changed, and the rest keeps what its last use left.
                    myDialog_StoreRenamePreset.L_Title.Text = "Rename RENBELIX Preset"

                    ' This uses the same get, shadow and set sequence on the clicked preset, with
                    ' the new name and the unchanged cached protection flag.
                    If myDialog_StoreRenamePreset.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Set verwendet PresetNr + 128;  Get verwendet PresetNr !!!!!!!!!!!!!
                        Dim MyNewPresetName As String = myDialog_StoreRenamePreset.NewPresetName.Text

                        ' Read DC Preset Info
                        MyOutputReportBuffer(5) = PresetNr
                        MyOutputReportBuffer(6) = 0
                        If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPreset, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) Then
                            If MyInputReportBuffer(1) = 0 Then
                                If Send_PresetName_to_DC_Shadow(PresetNr, MyNewPresetName, Preset_Protected_from_RENBELIX(PresetNr), 128, MasterRENBELIX) Then
                                    ' set DC Preset Info
                                    MyOutputReportBuffer(5) = CByte(PresetNr + 128)
                                    If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCPreset, MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) Then
                                        If MyInputReportBuffer(1) = 0 Then
                                            G_StatusText = "Rename RENBELIX Preset " & PresetNr & " done"
                                            ' The menu and cached name change only after the set
                                            ' command reports 0.
                                            MenuItem_RENBELIX_Set_Name_and_Enable(PresetNr, MyNewPresetName)
                                            Preset_Names_from_RENBELIX(PresetNr) = MyNewPresetName
                                        Else
                                            ShowErrorEE()
                                        End If
                                    End If
                                End If
                            Else    ' Read DC Preset Info
                                ShowErrorEE()
                            End If
                        End If
                    End If

                Else
                    ' Menu_RENBELIX_Click2 returns 0 only when a preset was loaded; a failed password
                    ' check, a cancel or a failed load gives -1 and leaves the view unchanged.
                    If Menu_RENBELIX_Click2(sender) = 0 Then
                        ' menü schliessen, nach dem ein RENBELIX Preset geladen wurde
                        UC_Overview1.SetInCh("Ch1")

                        ' Anderung des Parameters -> Ändert den Namen des Presets
                        CB_View_Channels.Checked = True
                        CB_View_All_Inputs.Checked = True
                        Ini_View_Channels = True
                    End If
                End If
            End If
        End If

        ' The label is always rewritten, so with no new status it shows the previous G_StatusText
        ' again.
        TSS_Global_Status.Text = G_StatusText
    End Sub


    ' --------------------------------
    ' Load Factory Preset
    ' --------------------------------
    Private Sub Menu_FP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim PresetNr As Byte

        ' Nothing is loaded unless the modified-setup check returns Ok; on any other answer the
        ' label just shows the previous status.
        If CurrentSetupModified_FlagHandle() = MsgBoxResult.Ok Then
            ' Factory presets take their number from the item's Name, while the project and RENBELIX
            ' mouse handlers parse the item's Text.
            PresetNr = GetPresetNr(sender.name)

            ' The factory preset is loaded into Preset(0), the working preset. It is then pushed
            ' to the controls, added to undo and shown in the status bar, and the modified flag is
            ' cleared.
            If Load_Preset(PresetNr, 0, False, CByte(G_MasterRENBELIX), PresetType.FactoryPreset) Then
                Send_PresetToSteuerelemente(0)
                AddPresetToUndo(Undo.eUndoPosition.eNext)
                Output_Statusbar_PresetName(Preset(0).Name)
                TSS_PresetName.ToolTipText = ""
                Clear_SettingsModified_F()
                G_StatusText = "Load Factory Preset '" & Preset(0).Name & "' done"
                If_RCon_SendPreset0toDSCandCallPCH("")
                ' Factory loads also update this last-used number, so the same variable holds
                ' numbers from both user and factory lists.
                LastUsedPreset_LoadPresetFromRENBELIXPresetList = PresetNr
                UC_Graph1.Set_EQ_Line_and_Lable_Attributes(False)

                ' With auto power-on ticked and remote control on, the loaded preset also becomes
                ' the power-on preset. The True argument marks it as factory, while
                ' Menu_RENBELIX_Click2 passes False for user presets.
                If Menu_Info_AutoPowerOn.Checked And G_RemoteControlOn_F Then
                    G_PresetNr_PowerOn_Preset = PresetNr
                    JustSetPowerOnPresetNr(PresetNr, True, CByte(G_MasterRENBELIX))
                    ' OutString für Preset Namen wird innerhalb der Routine gemacht
                    RENBELIX_Read_All_UandF_Preset_Names(CByte(G_MasterRENBELIX))
                    ' The menu is rebuilt after the preset names are re-read, so it shows the new
                    ' power-on choice.
                    Output_Menu()
                End If

                ' Anderung des Parameters -> Ändert den Namen des Presets
                UC_Overview1.SetInCh("Ch1")
                CB_View_Channels.Checked = True
                CB_View_All_Inputs.Checked = True
                Ini_View_Channels = True
            End If
        End If
        TSS_Global_Status.Text = G_StatusText
    End Sub


    Private Sub Menu_Presets_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' The mouse-up handlers test MB rather than their own event arguments, so the button state
        ' is captured here first.
        MB = Control.MouseButtons
        ' Reopening the drop-down keeps the list visible for the mouse-up that follows.
        Menu_Project.ShowDropDown()
    End Sub


    Private Sub Menu_RENBELIX_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        MB = Control.MouseButtons
        Menu_RENBELIX.ShowDropDown()
    End Sub


    Private Sub Menu_Presets_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs)
        ' Every closing request is cancelled whatever its reason.
        e.Cancel = True     ' hält das Menü offen
    End Sub

    Private Sub Menu_PresetsRENBELIX_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        sender.invalidate()                                             ' invalidate cause a repaint and a paint event
    End Sub

    Private Sub Menu_Presets_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only a repaint happens here; loading and the mode actions are done in the mouse-up
        ' handler.
        sender.invalidate()
    End Sub

    ''' <summary>
    ''' Reads every input and channel from the device into Preset(0). It asks for no password,
    ''' unlike the write handler. Mode 0 is passed here and mode 1 in the write handlers.
    ''' </summary>
    Private Sub Menu_RENBELIX_ReadSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_ReadSettings.Click
        GlobalSubject = sender.text

        If CurrentSetupModified_FlagHandle() = MsgBoxResult.Ok Then
            If ReadOrWriteAllInputsAndChannels(0, "Read Settings ...") Then
                Output_Statusbar_PresetName(Preset(0).Name)
                G_StatusText = "Read Settings done"
                Clear_SettingsModified_F()
                ' The undo history is reset because the working settings were replaced from the
                ' device.
                Reset_Undo()
            End If
        Else
            G_StatusText = "Read Settings cancelled"
        End If
        TSS_Global_Status.Text = G_StatusText
    End Sub

    Private Sub Menu_RENBELIX_WriteSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_WriteSettings.Click
        ' Writing needs the password and an explicit confirmation before anything is sent.
        If Not Handle_Password(ePassword.Verify, G_MasterRENBELIX) Then Exit Sub

        If myDialog_Info.MyMsgBox("Settings on RENBELIX will be overwritten! Continue?", _
                                  MsgBoxStyle.OkCancel, "Write Settings", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px") = MsgBoxResult.Ok Then

            GlobalSubject = sender.text

            If ReadOrWriteAllInputsAndChannels(1, "Write Settings ...") Then
                ' The broadcast is sent only after the full write succeeded.
                Send_ParameterChangeHandler_Broadcast(1)

                G_StatusText = "Write Settings done"
            End If
        Else
            G_StatusText = "Write Settings cancelled"
        End If
        TSS_Global_Status.Text = G_StatusText
    End Sub


    ''' <summary>
    ''' Switches remote control on and then reads all settings, returning True only when both steps
    ''' succeed. When the master has no HID handle, it returns False without any message or status
    ''' change.
    ''' </summary>
    Public Function Read_Settings_and_RC_on() As Boolean
        Dim ReadOK As Boolean

        If Not IsNothing(RENBELIX_Status(G_MasterRENBELIX).HID_Handle) Then
            If CurrentSetupModified_FlagHandle() = MsgBoxResult.Ok Then
                If Send_eCMD_RCon_and_Set_RENBELIX_Status(G_MasterRENBELIX, RC._on, RCon.Show_Message) Then
                    ' After switching on, the reply byte must be 85; any other value is reported
                    ' as a failed switch-on.
                    If MyInputReportBuffer(1) = 85 Then
                        ' A failed read leaves ReadOK False, and the label shows whatever
                        ' G_StatusText already held.
                        If ReadOrWriteAllInputsAndChannels(0, "") Then
                            Output_Statusbar_PresetName(Preset(0).Name)
                            RC_on__Flag_Button_Volume(G_MasterRENBELIX)
                            Handle_RENBELIX_and_FP_Preset_Menu()
                            Clear_SettingsModified_F()
                            Output_W_Main_all()
                            W_DeviceList.FormatTable_HandleMasterRow(G_MasterRENBELIX, True)
                            UC_Graph1.Output_Graph_Password()
                            UC_Graph1.Refresh()
                            G_StatusText = "Read from RENBELIX and Remote Control activated"
                            ReadOK = True
                        End If
                    Else
                        G_StatusText = "Remote Control switch on failed!"
                    End If
                Else
                    G_StatusText = "Remote Control switch on failed!"
                End If
            Else
                ' Cancelling unticks the remote-control checkbox so it matches the state that was
                ' not changed.
                CB_RC_OnOff.Checked = False
                G_StatusText = "Read from RENBELIX and Remote Control On cancelled"
            End If
            TSS_Global_Status.Text = G_StatusText
        End If
        Return ReadOK
    End Function


    ''' <summary>
    ''' Switches remote control on and then writes all settings to the device after confirmation.
    ''' Unlike the read version it checks no HID handle and no 85 reply byte, but it also unticks
    ''' the checkbox on cancel.
    ''' </summary>
    Private Function Write_Settings_and_RC_on() As Boolean
        Dim MasterRENBELIX As Integer = G_MasterRENBELIX
        Dim WriteOK As Boolean = True

        If myDialog_Info.MyMsgBox("Settings on RENBELIX will be overwritten! Continue?", _
                                  MsgBoxStyle.OkCancel, "Remote Control On", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px") = MsgBoxResult.Ok Then
            ' Every path reassigns WriteOK, so its initial True never reaches the return.
            WriteOK = Send_eCMD_RCon_and_Set_RENBELIX_Status(MasterRENBELIX, RC._on, RCon.Show_Message)
            If WriteOK Then
                If ReadOrWriteAllInputsAndChannels(1, "") Then
                    RC_on__Flag_Button_Volume(MasterRENBELIX)
                    Send_ParameterChangeHandler_Broadcast(1)
                    Output_W_Main_all()
                    ' The device list is formatted with G_MasterRENBELIX, not the local copy used
                    ' for the other calls.
                    W_DeviceList.FormatTable_HandleMasterRow(G_MasterRENBELIX, True)
                    G_StatusText = "Write Settings and Remote Control activated"
                    WriteOK = True
                Else
                    ' A failed write returns False, and the label keeps the previous G_StatusText.
                    WriteOK = False
                End If
            End If
        Else
            CB_RC_OnOff.Checked = False
            G_StatusText = "Write Settings and Remote Control On cancelled"
            WriteOK = False
        End If
        TSS_Global_Status.Text = G_StatusText
        Return WriteOK
    End Function


    Private Sub Menu_RENBELIX_ClearPowerOnPreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_ClearPowerOnPreset.Click
        ' Slot 0 stands for no power-on preset, matching G_PresetNr_PowerOn_Preset being set to 0.
        ' No password is asked.
        If JustSelect_PowerOn_Preset(0, False) Then
            G_PresetNr_PowerOn_Preset = 0
            myDialog_Info.MyMsgBox("PowerOn Preset successfully cleared", MsgBoxStyle.OkOnly, "Clear PowerOn Preset", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
            ' OutString für Preset Namen wird innerhalb der Routine gemacht
            RENBELIX_Read_All_UandF_Preset_Names(0)  ' Das wird so aufgerufen, wenn user das RENBELIX ein/aussteckt
            Output_Menu()
            G_StatusText = "PowerOn Preset cleared"
        Else
            G_StatusText = "Clear Power On Preset error"
        End If
        TSS_Global_Status.Text = G_StatusText
    End Sub


    Private Sub Menu_RENBELIX_LoadPowerOnPreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_RENBELIX_LoadPowerOnPreset.Click
        Dim Answer As DialogResult
        Dim MyText As String
        Dim SelectedPresetNr As Byte
        Dim FromFP As Boolean

        ' The whole dialog is skipped when the password check fails, and the status label is not
        ' touched then.
        If Handle_Password(ePassword.Verify, G_MasterRENBELIX) Then
            ' ----------------------------
            ' store PowerOn Preset
            ' ----------------------------
            GlobalSubject = sender.text

            ' The title mentions the "f" prefix only when the master reports factory presets as
            ' available.
            MyText = IIf(RENBELIX_Status(G_MasterRENBELIX).FactoryPresets_Available, "Load PowerOn Preset / f: Factory Preset", "Load PowerOn Preset")
            myDialog_PowerOnPreset.InitItems(LastUsedPreset_SetRENBELIXStartupPreset, MyText, G_PresetNr_PowerOn_Preset)

            ' An empty list shows a message and sets a status without opening the dialog.
            If myDialog_PowerOnPreset.PresetNr.Items.Count > 0 Then      ' Wenn geladen und im Projekt sind -> none
                Answer = myDialog_PowerOnPreset.ShowDialog(Me)

                If Answer = Windows.Forms.DialogResult.OK Then
                    SelectedPresetNr = myDialog_PowerOnPreset.GetPresetNr    ' Hole die PresetNr
                    ' Factory entries are recognised by an "f" as the first character of the
                    ' selected text. An item "f 3: Name" gives FromFP True, and "3: Name" gives
                    ' False.
                    FromFP = (Strings.Left(CStr(myDialog_PowerOnPreset.PresetNr.SelectedItem), 1) = "f")

                    If Select_And_Set_PowerOn_Preset(SelectedPresetNr, FromFP) Then

                        ' The preset 0 read runs before the power-on number is stored and the
                        ' names are re-read.
                        If_RCon_ReadPreset0FromRENBELIX("")
                        G_PresetNr_PowerOn_Preset = SelectedPresetNr
                        ' OutString für Preset Namen wird innerhalb der Routine gemacht
                        RENBELIX_Read_All_UandF_Preset_Names(0)  ' Das wird so aufgerufen, wenn user das RENBELIX ein/aussteckt
                        Output_Menu()
                        If FromFP Then
                            ' The status takes its name from the factory or user name cache
                            ' according to FromFP.
                            G_StatusText = "Set PowerOn Preset 'f " & SelectedPresetNr & ": " & Preset_Names_from_FP(SelectedPresetNr) & "' done"
                        Else
                            G_StatusText = "Set PowerOn Preset '" & SelectedPresetNr & ": " & Preset_Names_from_RENBELIX(SelectedPresetNr) & "' done"
                        End If
                    End If

                ElseIf Answer = Windows.Forms.DialogResult.Ignore Then
                    ' OutString für Preset Namen wird innerhalb der Routine gemacht
                    RENBELIX_Read_All_UandF_Preset_Names(0)
                    ' This branch only re-reads the names; it neither calls a clear routine nor
                    ' resets G_PresetNr_PowerOn_Preset.
                    G_StatusText = "PowerOn Preset cleared" & vbNewLine
                Else
                    ' Closing the dialog any other way leaves an empty status.
                    G_StatusText = ""
                End If
            Else
                ShowMsgBoxAndStatus("no Presets available", MsgBox_e.Show, "Set PowerOn Preset")
                G_StatusText = "Set PowerOn Preset: no Presets available"
            End If
            TSS_Global_Status.Text = G_StatusText
        End If
    End Sub


    ' out: 0=OK, -1=Error
    Private Function Menu_RENBELIX_Click2(ByVal sender As Object) As Integer
        Dim PresetNr As Byte

        ' Loading a RENBELIX preset verifies the password only when remote control is on, unlike the
        ' store, clear and write actions.
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            If CurrentSetupModified_FlagHandle() = MsgBoxResult.Ok Then
                ' User presets take their number from the item's Name, as factory presets do.
                PresetNr = GetPresetNr(CStr(sender.name))

                ' The user preset is loaded into the working slot 0, followed by the same control,
                ' undo and status-bar steps as a factory load.
                If Load_Preset(PresetNr, 0, False, CByte(G_MasterRENBELIX), PresetType.UserPreset) Then
                    ' Only user preset loads set G_PresetNr_LastUsed_Preset; factory loads leave
                    ' it unchanged.
                    G_PresetNr_LastUsed_Preset = PresetNr
                    Send_PresetToSteuerelemente(0)
                    AddPresetToUndo(Undo.eUndoPosition.eNext)
                    Output_Statusbar_PresetName(Preset(0).Name)
                    TSS_PresetName.ToolTipText = ""
                    Clear_SettingsModified_F()
                    If_RCon_SendPreset0toDSCandCallPCH("")
                    LastUsedPreset_LoadPresetFromRENBELIXPresetList = PresetNr
                    UC_Graph1.Set_EQ_Line_and_Lable_Attributes(False)

                    If Menu_Info_AutoPowerOn.Checked And G_RemoteControlOn_F Then
                        G_PresetNr_PowerOn_Preset = PresetNr
                        ' False marks the new power-on preset as a user preset, unlike the True
                        ' passed for factory loads.
                        JustSetPowerOnPresetNr(PresetNr, False, CByte(G_MasterRENBELIX))
                        ' OutString für Preset Namen wird innerhalb der Routine gemacht
                        RENBELIX_Read_All_UandF_Preset_Names(CByte(G_MasterRENBELIX))
                        Output_Menu()
                    End If

                    G_StatusText = "Load RENBELIX Preset '" & Preset(0).Name & "' done"
                    Return 0
                End If
            End If
        End If
        ' Any refused password, declined modified-setup check or failed load ends here with -1.
        Return -1
    End Function


End Class
