' Handles the main window's File and Project menus, the master mute and remote-control check
' boxes, the view check boxes, and the RENBELIX and project preset menu entries. Most actions that
' replace or close the project first call ProjectModified_then_SaveProject and go on only on Ok or
' No. Each handler sets G_StatusText and then copies it to the status bar. The preset transfers to
' and from the RENBELIX turn off UC_Volume1's bargraph while they run and then restore the saved
' value. The whole-set transfers are also guarded by UserAction_ongoing_F, so a second transfer
' cannot start while one is running.
Option Explicit On
Option Infer Off

Imports System.IO
Imports LANREVIO.Communication
Imports LANREVIO.Filterkurven
Imports LANREVIO.SeuerElemente
Imports LANREVIO.MyHIDModule
Imports LANREVIO.File
Imports LANREVIO.FilterRoutines
Imports LANREVIO.Constants
Imports LANREVIO.MyTestModule
Imports LANREVIO.Undo
Imports LANREVIO.Main_Funktionen

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Global Declarations"

#End Region

#Region " Eigene Konstanten, Typen, Variable "

#End Region

#Region "Menu (File, Project, Presets)"

    Private Sub Menu_File_NewProject_Click(sender As Object, e As System.EventArgs) Handles Menu_File_NewProject.Click
        Dim OkF As Boolean
        Dim Protocol As MsgBoxResult
        ' Default model number used when no master RENBELIX is connected.
        Dim RENBELIX As Integer = 4
        ' The master number, loaded flag, model and last file name are captured before anything
        ' changes, so they can be restored if the new project is not saved. A negative master
        ' number means no RENBELIX is connected.
        Dim Temp_MasterRENBELIX As Integer = MyHIDModule.G_MasterRENBELIX
        Dim Temp_Project_loaded_F As Boolean = Project_loaded_F
        Dim Temp_Project_RENBELIX_Model As RENBELIX_Model_e = Project_RENBELIX_Model
        Dim Temp_Ini_LastUsedName As String = Ini_LastUsedName

        G_StatusText = ""
        ' Ok or No from the save prompt lets the new project go ahead. Any other answer skips the
        ' dialogs, and the restore at the end runs.
        Protocol = ProjectModified_then_SaveProject()
        If Protocol = MsgBoxResult.Ok Or Protocol = MsgBoxResult.No Then
            If Not Temp_MasterRENBELIX < 0 Then
                Protocol = MsgBoxResult.Ok
                ' A connected master overrides the default, so the dialog preselects the connected
                ' model. For example, a connected model 2 preselects item index 1.
                RENBELIX = CByte(RENBELIX_Status(Temp_MasterRENBELIX).RENBELIX_Model)
            End If

            With myDialog_SelectRENBELIX.PresetNr
                .Items.Clear()
                .Items.Add("RENBELIX2.2-STD: 2 Input / 2 Channel (Max Delay 300ms)")
                .Items.Add("RENBELIX2.2-PRO: 2 Input / 2 Channel (Max Delay 910ms)")
                .Items.Add("RENBELIX2.4-PRO: 2 Input / 4 Channel (Max Delay 910ms)")
                .Items.Add("RENBELIX4.4-PRO: 4 Input / 4 Channel (Max Delay 460ms)")
                .Items.Add("RENBELIX.202: 2 Input / 2 Channel (Max Delay 910ms)")
                .Items.Add("RENBELIX.404: 4 Input / 4 Channel (Max Delay 460ms)")
                ' List order must follow RENBELIX_Model_e numbering. Model n selects item n-1, so the
                ' default 4 preselects the fourth entry when no RENBELIX is connected.
                .SelectedIndex = RENBELIX - 1
            End With
            Protocol = CType(myDialog_SelectRENBELIX.ShowDialog(Me), MsgBoxResult)   'Modal
            ' The chosen index is read back even on cancel. This does no harm, because RENBELIX is
            ' only used when the dialog returns Ok.
            RENBELIX = myDialog_SelectRENBELIX.PresetNr.SelectedIndex + 1

            If Protocol = MsgBoxResult.Ok Then
                'RENBELIX-Model vom neuen Projekt wissen
                Project_RENBELIX_Model = CType(CByte(RENBELIX), RENBELIX_Model_e)

                'Damit Save As direkt gestartet wird
                Ini_LastUsedName = "*." & FileExtensions(Project_RENBELIX_Model - 1)    'leeren Text übergeben, sonst wird LastUsedName vorgegeben
                Project_loaded_F = True

                ' Save As runs before Delete_All_Presets, so cancelling or failing here leaves the
                ' current presets in place. The presets are only wiped once a file name has been
                ' chosen.
                Select Case File_Save_Project(1, 20, SaveStyle.SaveAs, False)
                Case MyDialogResult.OK
                    Delete_All_Presets()
                    SetRENBELIXModelAfterNewOrOpenProject(Temp_MasterRENBELIX)
                    ' A second plain Save writes the file again after the presets were cleared and
                    ' the model was applied. Without it the file would keep the state from before
                    ' the reset.
                    File_Save_Project(1, 20, SaveStyle.Save, False)
                    L_ProjectName.Text = "Project: " & File.Ini_LastUsedName

                    UC_Overview1.My_Refresh_Overview(True)
                    UC_Overview1.Link_Reset_All()
                    Reset_Undo()
                    Draw_Input_Channel_and_Sum_Courves_and_Show()
                    OkF = True
                    G_StatusText = "New Project done"
                Case MyDialogResult.Cancel
                    G_StatusText = "New Project cancelled"
                Case MyDialogResult.Failure
                    G_StatusText = "New Project: Error save Project"
                End Select
            Else    'Cancel myDialog_SelectRENBELIX.ShowDialog
                G_StatusText = "New Project cancelled"
            End If
        Else    'Cancel ProjectModified_then_SaveProject()
            G_StatusText = "New Project cancelled"
        End If

        ' Every path except a successful save restores the previous Project_loaded_F, model and
        ' file name, including a cancel at the first prompt.
        If Not OkF Then
            Project_loaded_F = Temp_Project_loaded_F
            Project_RENBELIX_Model = Temp_Project_RENBELIX_Model
            Ini_LastUsedName = Temp_Ini_LastUsedName
        End If
        TSS_Global_Status.Text = File.G_StatusText
    End Sub

    Private Sub Menu_File_OpenProject_Click(sender As Object, e As System.EventArgs) Handles Menu_File_OpenProject.Click
        Dim Protocol As MsgBoxResult
        Dim NewRENBELIX_Model As RENBELIX_Model_e
        Dim Compared_RENBELIX_Model As RENBELIX_Model_e

        ' The status starts as cancelled, and no line in this method sets any other text.
        G_StatusText = "Open Project cancelled"

        'Falls ein Projekt geöffnet ist und modified ist, kann abgebrochen werden.
        '   Dieses Projekt wird dann gespeichert.
        '----------------------------------------------------------------------------
        Protocol = ProjectModified_then_SaveProject()
        If Protocol = MsgBoxResult.Ok Or Protocol = MsgBoxResult.No Then
            If File.FileOpen() Then
                ' The RENBELIX model of the file is derived from its file name.
                Set_RENBELIX_Model_from_String(NewRENBELIX_Model, OpenFileDialog1.FileName)

                'Prüfen, ob New und Compared RENBELIX-Model passen, bzw ob Compared definiert ist.
                Compared_RENBELIX_Model = File.Get_Valid_RENBELIX_Model()
                ' The last-used path and name are updated only when no model is defined yet or the
                ' file's model matches. Open_Project_and_Setup still runs in either case.
                If Compared_RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined Or Compared_RENBELIX_Model = NewRENBELIX_Model Then
                    'Direktorys und Filenamen in Inis schreiben
                    Ini_LastUsedPath = Path.GetDirectoryName(G_Filename)     'G_Filename kommt aus FileOpen
                    Ini_LastUsedName = Path.GetFileName(G_Filename)
                End If

                Open_Project_and_Setup()
                Draw_Input_Channel_and_Sum_Courves_and_Show()
                Reset_Undo()
            End If
        End If
        TSS_Global_Status.Text = G_StatusText
    End Sub

    Private Sub Menu_File_CloseProject_Click(sender As Object, e As System.EventArgs) Handles Menu_File_CloseProject.Click
        Dim Protocol As MsgBoxResult
        Dim Idx As Integer

        'Wenn ein Projekt geöffnet ist dann:
        '   wird das Projekt überprüft
        '   alle Menüeinträge gelöscht
        '----------------------------------------------------------------------------
        Protocol = ProjectModified_then_SaveProject()

        If Protocol = MsgBoxResult.Ok Or Protocol = MsgBoxResult.No Then
            ' Clearing the modified flag here stops a later close or open from asking again to
            ' save the project that was just closed.
            Clear_ProjectModified_F()
            Project_loaded_F = False
            Project_RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined

            ' All 20 project preset entries get the "-empty-" text and are hidden, so no entries
            ' from the closed project stay in the menu.
            For Idx = 1 To 20
                MenuItem_Project_Set_Name(Idx, CStr(Idx) & ": -empty-", "")
                MenuItem_Project_Set_Visible(Idx, False)
            Next

            ' The comparison runs after the model has been reset to RENBELIX_Not_Yet_Defined, so
            ' it sees that no project is loaded.
            HID_Compare_ConnectedRENBELIX_to_ProjectRENBELIX(MyHIDModule.G_MasterRENBELIX)

            Output_W_Main_all()
            W_DeviceList.Output_Table(False)

            MenuItems_forProject(False)
            L_Header.Text = Header_Text
            L_ProjectName.Text = "no project open"

            ' The overview, link and undo resets run only when the project was closed.
            UC_Overview1.My_Refresh_Overview(True)
            UC_Overview1.Link_Reset_All()
            Reset_Undo()

            G_StatusText = "Close Project done"
        Else    'Procteol = Cancel
            G_StatusText = "Close Project cancelled"
        End If

        TSS_Global_Status.Text = G_StatusText
    End Sub

    Private Sub Menu_File_SaveProject_Click(sender As Object, e As System.EventArgs) Handles Menu_File_SaveProject.Click

        ' Save_Project fills G_StatusText, which is then shown.
        Save_Project(SaveStyle.Save)
        TSS_Global_Status.Text = G_StatusText

    End Sub

    Private Sub Menu_File_SaveProjectAs_Click(sender As Object, e As System.EventArgs) Handles Menu_File_SaveProjectAs.Click

        Save_Project(SaveStyle.SaveAs)
        TSS_Global_Status.Text = G_StatusText

    End Sub

    Private Sub Menu_File_ImportPreset_Click_1(sender As System.Object, e As System.EventArgs) Handles Menu_File_ImportPreset.Click
        ' The project is only flagged as modified when the import succeeds.
        If Open_Preset(SettingsOrProject.Project) Then  'Das geöffnete File wird nach Preset[0] geladen.
            Set_ProjectModified_F()
        End If

        TSS_Global_Status.Text = G_StatusText
    End Sub

    Private Sub Menu_File_ExportPreset_Click_1(sender As System.Object, e As System.EventArgs) Handles Menu_File_ExportPreset.Click
        Export_Preset_or_Settings(ExportStyle.ExportPreset)
        TSS_Global_Status.Text = G_StatusText
    End Sub

    Private Sub Menu_File_ImportSettings_Click(sender As System.Object, e As System.EventArgs) Handles Menu_File_ImportSettings.Click
        ' The settings file is only opened if the password check passes for the master RENBELIX.
        If Handle_Password(ePassword.Verify_if_RC_on, MyHIDModule.G_MasterRENBELIX) Then
            If Open_Preset(SettingsOrProject.Settings) Then
                TSS_PresetName.Text = "Settings: " & Filterkurven.Preset(0).Name
            End If
            TSS_Global_Status.Text = G_StatusText
        End If

        ' The view is reset to channel 1 with channels and all inputs shown. This runs whether or
        ' not the password check or the import succeeded.
        UC_Overview1.SetInCh("Ch1")
        CB_View_Channels.Checked = True
        CB_View_All_Inputs.Checked = True
        Ini_View_Channels = True
    End Sub

    Private Sub Menu_File_ExportSettings_Click(sender As System.Object, e As System.EventArgs) Handles Menu_File_ExportSettings.Click
        Export_Preset_or_Settings(ExportStyle.ExportSettings)
        TSS_Global_Status.Text = G_StatusText
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only for controls it is attached to with
    ''' AddHandler. The slot number is the first character of the control's name. For example, a
    ''' name starting with "3" opens RecentProjectsFilename(3). A name whose first character is not
    ''' a digit makes Convert.ToByte throw.
    ''' </summary>
    Public Sub Menu_RecentProjects_Click(sender As System.Object, e As System.EventArgs)
        'Using one Handle for multiple Controls!
        Dim Idx As Byte = Convert.ToByte(Microsoft.VisualBasic.Left(CStr(sender.name), 1))
        Dim Protocol As MsgBoxResult

        G_StatusText = "Open Project cancelled"

        'Falls ein Projekt geöffnet ist und modified ist, kann abgebrochen werden.
        '   Dieses Projekt wird dann gespeichert.
        '----------------------------------------------------------------------------
        Protocol = ProjectModified_then_SaveProject()
        If Protocol = MsgBoxResult.Ok Or Protocol = MsgBoxResult.No Then
            ' G_Filename is set before Open_Project_and_Setup, which is the same order the Open
            ' menu uses after FileOpen.
            G_Filename = RecentProjectsFilename(Idx)
            Ini_LastUsedPath = Path.GetDirectoryName(G_Filename)
            Ini_LastUsedName = Path.GetFileName(G_Filename)

            Open_Project_and_Setup()
            UC_Overview1.My_Refresh_Overview(True)
        End If
        TSS_Global_Status.Text = G_StatusText
    End Sub

    Private Sub Menu_File_OpenProjectLocation_Click(sender As Object, e As EventArgs) Handles Menu_File_OpenProjectLocation.Click
        System.Diagnostics.Process.Start("explorer.exe", Ini_LastUsedPath)
    End Sub

    Private Sub Menu_File_Exit_Click(sender As Object, e As EventArgs) Handles Menu_File_Exit.Click
        DoClose()
    End Sub

#End Region

#Region "MasterMute"

    Private Sub CB_MasterMute_Click(sender As System.Object, e As System.EventArgs) Handles CB_MasterMute.Click
        ' NewChecked holds the state the click has already produced. When the password check
        ' fails, the box is set back to its opposite, which undoes the click.
        Dim NewChecked As Boolean = CB_MasterMute.Checked

        Set_MuteButton_Font_and_Color()
        If Handle_Password(ePassword.Verify_if_RC_on, MyHIDModule.G_MasterRENBELIX) Then
            ' SetPoperty_DoNotRaiseEvent is raised only around the four MuteValue assignments. The
            ' single ForceSyncChannelMute call afterwards then sends the channel mute for all
            ' channels at once.
            SetPoperty_DoNotRaiseEvent = True
            ArrayChannel(1).MuteValue = CB_MasterMute.Checked
            ArrayChannel(2).MuteValue = CB_MasterMute.Checked
            ArrayChannel(3).MuteValue = CB_MasterMute.Checked
            ArrayChannel(4).MuteValue = CB_MasterMute.Checked
            SetPoperty_DoNotRaiseEvent = False
            Communication.ForceSyncChannelMute(Communication.Element.ChannelMute, 1, Communication.GP.eParamChMuteOnOff)    'For all 4 Channels

            UC_Overview1.My_Refresh_Overview(True)
            G_Make_Undo = Undo.eUndoPosition.eNext

        Else
            ' Set_MuteButton_Font_and_Color runs again after the revert, so the button's look
            ' matches the restored state.
            CB_MasterMute.Checked = Not NewChecked
            Set_MuteButton_Font_and_Color()
        End If
    End Sub

#End Region

#Region "Remote Control On/Off"

    ''' <summary>
    ''' Called when CB_RC_OnOff is clicked. It acts on the state the check box already has: checked
    ''' turns remote control on, unchecked turns it off.
    ''' </summary>
    Public Sub CB_RC_OnOff_ChangeCheck()

        If CB_RC_OnOff.Checked Then
            'Es kann ein Eingabe - Buffer Overflow entstehen, bedingt dadurch, das im HID Recievethread
            '   pakete aus den alten Queue buffer stammen.
            RENBELIX_Status(G_USBNr).HID.FlushQueue(RENBELIX_Status(G_USBNr).HID_Handle)

            ' Write mode pushes local settings to the RENBELIX and needs the password. Read mode pulls
            ' settings without one.
            If CB_RC_Direction.Checked Then
                If Not Handle_Password(ePassword.Verify, MyHIDModule.G_MasterRENBELIX) Then
                    CB_RC_OnOff.Checked = False
                Else
                    ' The result is ignored on purpose. On failure the check box is not cleared
                    ' here.
                    If Write_Settings_and_RC_on() Then
                        'nothing
                    End If
                End If
            Else
                ' On a successful read, the view is reset to channel 1 with all channels and
                ' inputs shown, the same way as after Import Settings. CheckMute then brings the
                ' mute display into line with the values that were read.
                If Read_Settings_and_RC_on() Then
                    UC_Overview1.SetInCh("Ch1")
                    CB_View_Channels.Checked = True
                    CB_View_All_Inputs.Checked = True
                    Ini_View_Channels = True
                    CheckMute()

                End If
            End If
        Else
            ' On switch-off, the graph is redrawn in its password state.
            RemoteControlOff_and_Status()
            UC_Graph1.Output_Graph_Password()
            UC_Graph1.Refresh()

        End If
    End Sub

#End Region

#Region "CheckBox"

    Private Sub Buttons_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CB_RC_Direction.CheckedChanged, CB_RC_OnOff.Click, CB_Network.Click, CheckBox1.Click
        If sender Is CB_RC_OnOff Then
            ' The check box is disabled while the switch runs, so a second click cannot start
            ' another one while a password prompt or a transfer is in progress.
            CB_RC_OnOff.Enabled = False
            CB_RC_OnOff_ChangeCheck()
            CB_RC_OnOff.Enabled = True
        ElseIf sender Is CB_RC_Direction Then
            ' The caption and colour tell the user which way data flows when remote control is
            ' turned on.
            If CB_RC_Direction.Checked Then
                CB_RC_Direction.Text = "Write before RC on"
                CB_RC_Direction.ForeColor = Color.White
            Else
                CB_RC_Direction.Text = "Read before RC on"
                CB_RC_Direction.ForeColor = Color.Black
            End If
        ElseIf sender Is CB_Network Then
            W_DeviceList.Handle_Show()
        End If
    End Sub

    Private Sub View_InOrCh_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CB_View_Channels.CheckedChanged, CB_View_All_Inputs.CheckedChanged, CB_Sum_Channels.Click, CB_Lable_Name.Click
        ' sender is Object, so ForeColor and checked are resolved late at run time. Checked boxes
        ' are drawn in white and unchecked ones in black.
        sender.ForeColor = IIf(sender.checked, Color.White, Color.Black)

        ' The label option redraws the input and channel curves at once, whatever
        ' Do_Fire_in_View_CheckChanged is set to.
        If sender Is CB_Lable_Name Then
            Ini_Label_Name = CB_Lable_Name.Checked
            DrawInputCourves(0, 0)
            DrawChannelCourves(0, 0)
        ElseIf sender Is CB_View_Channels Then
            ' What the two view boxes mean depends on the active tab. In the Channel tab,
            ' CB_View_Channels stores Ini_View_Inputs and CB_View_All_Inputs stores
            ' Ini_View_All_Channels_with_same_Input. In the Input tab they store the channel and
            ' all-inputs settings.
            If GlobalInputOrChannel = eTabType.Channel Then
                Ini_View_Inputs = CB_View_Channels.Checked
            Else
                Ini_View_Channels = CB_View_Channels.Checked
            End If
        ElseIf sender Is CB_View_All_Inputs Then
            sender.ForeColor = IIf(sender.checked, Color.White, Color.Black)
            If GlobalInputOrChannel = eTabType.Channel Then
                Ini_View_All_Channels_with_same_Input = CB_View_All_Inputs.Checked
            Else
                Ini_View_All_Inputs = CB_View_All_Inputs.Checked
            End If
        ElseIf sender Is CB_Sum_Channels Then
            Ini_Sum_Channels = CB_Sum_Channels.Checked

        End If

        ' The curves are only redrawn while Do_Fire_in_View_CheckChanged is set. This lets check
        ' boxes be changed in code without a redraw for each one.
        If Do_Fire_in_View_CheckChanged Then
            ShowCourves()
        End If
    End Sub

#End Region

#Region "Menu enable/disable"

    ''' <summary>
    ''' Returns the dropdown items of the top-level menu at position MenuNr. That item must be a
    ''' ToolStripMenuItem, or the CType throws.
    ''' </summary>
    Private Function GetItem(MenuNr As Byte) As ToolStripItemCollection
        Dim Items As ToolStripItemCollection = MenuStrip1.Items
        Dim Item As ToolStripMenuItem = CType(Items(MenuNr), ToolStripMenuItem)
        GetItem = Item.DropDownItems()
    End Function

    Public Sub MenuItem_FP_Set_Name_and_Visible(Item As Integer, Text As String)
        ' An entry is marked as the PowerOn preset only when its number matches
        ' G_PresetNr_PowerOn_Preset and G_PresetNr_FP is set. The RENBELIX list uses the opposite
        ' test, so the mark can appear in only one of the two lists.
        Dim PowerOn_F As Boolean = (File.G_PresetNr_PowerOn_Preset = Item) And G_PresetNr_FP

        'es gibt 2 Einträge vorher
        GetItem(C_MenuItem_FP)(Item + 2).Visible = Not IsNothing(Text)

        ' When Text is Nothing, the entry is only hidden. Its old text, tooltip and font are left
        ' as they were.
        If Not IsNothing(Text) Then
            GetItem(C_MenuItem_FP)(Item + 2).ToolTipText = CStr(IIf(PowerOn_F, "PowerOn Preset", ""))
            GetItem(C_MenuItem_FP)(Item + 2).Text = CStr(Item) & ": " & Text & CStr(IIf(PowerOn_F, " (PowerOn)", ""))
            GetItem(C_MenuItem_FP)(Item + 2).Font = CType(IIf(PowerOn_F, Filterkurven.Font_12_Selected, Filterkurven.Font_12_Deselected), Font)
        End If

    End Sub

    Public Sub MenuItem_FP_Font(Item As Integer, MyFont As Font)
        GetItem(C_MenuItem_FP)(Item + 2).Font = MyFont

    End Sub

    Public Function MenuItem_RENBELIX_Get_Name(Item As Integer) As String
        MenuItem_RENBELIX_Get_Name = GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Text
    End Function

    Public Sub MenuItem_RENBELIX_Set_Name_and_Enable(Item As Integer, Text As String)
        Dim PowerOn_F As Boolean = (File.G_PresetNr_PowerOn_Preset = Item) And Not G_PresetNr_FP
        Dim MenuText As String = ""

        ' A missing name shows as "n: -empty-" and disables the entry, so a preset that does not
        ' exist cannot be chosen. For example, a missing name for item 5 gives "5: -empty-".
        If IsNothing(Text) Then
            MenuText = CStr(Item) & ": -empty-"
        Else
            ' Trailing spaces are trimmed from the name before an optional " (PowerOn)" suffix is
            ' added. For example, "Live  " for the PowerOn preset 3 becomes "3: Live (PowerOn)".
            MenuText = CStr(Item) & ": " & Text.TrimEnd(Chr(32)) & CStr(IIf(PowerOn_F, " (PowerOn)", ""))
        End If

        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).ToolTipText = CStr(IIf(PowerOn_F, "PowerOn Preset", ""))
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Enabled = Not IsNothing(Text)
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Font = CType(IIf(PowerOn_F, Filterkurven.Font_12_Selected, Filterkurven.Font_12_Deselected), Font)
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Text = MenuText
    End Sub

    Public Sub MenuItem_RENBELIX_Font(Item As Integer, MyFont As Font)
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Font = MyFont

    End Sub

    Public Sub MenuItem_RENBELIX_Set_Enable(Item As Integer, state As Boolean)
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Enabled = state
    End Sub

    Public Sub MenuItem_RENBELIX_Set_ToolTip(Item As Integer, TT As String)
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).ToolTipText = TT
    End Sub

    Public Sub MenuItem_RENBELIX_Set_Visible(Item As Integer, state As Boolean)
        GetItem(C_MenuItem_RENBELIX)(Item + C_RENBELIX_Preset1To20_MenuOffset).Visible = state
    End Sub

    Public Function MenuItem_Project_Get_Name(Item As Integer) As String
        MenuItem_Project_Get_Name = GetItem(C_MenuItem_Project)(Item + C_Project_Preset1To20_MenuOffset).Text
    End Function

    ''' <summary>
    ''' Item is a preset number from 1 to 20. C_Project_Preset1To20_MenuOffset is added to turn it
    ''' into the position in the Project dropdown.
    ''' </summary>
    Public Sub MenuItem_Project_Set_Name(Item As Integer, Text As String, Description As String)
        With GetItem(C_MenuItem_Project)
            Item += C_Project_Preset1To20_MenuOffset
            .Item(Item).Text = Text
            .Item(Item).ToolTipText = Description
            If .Item(Item).Text.Contains("-empty-") Then
                .Item(Item).Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            Else
                .Item(Item).Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enabling or disabling an entry also resets its font to 12-pixel Segoe UI.
    ''' </summary>
    Public Sub MenuItem_Project_Set_Enable(Item As Integer, state As Boolean)
        With GetItem(C_MenuItem_Project)
            Item += C_Project_Preset1To20_MenuOffset
            .Item(Item).Enabled = state
            If .Item(Item).Text.Contains("-empty-") Then
                .Item(Item).Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            Else
                .Item(Item).Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
        End With
    End Sub

    Public Sub MenuItem_Project_Set_Visible(Item As Integer, state As Boolean)
        GetItem(C_MenuItem_Project)(Item + C_Project_Preset1To20_MenuOffset).Visible = state
    End Sub

#End Region

#Region "Store"

    Private Sub Menu_Project_StoreSettingsToProjectList_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Project_StoreSettingsToProjectList.Click
        Dim PresetNr As Integer

        With myDialog_StoreRenamePreset
            ' The dialog starts on the preset last stored to or loaded from, G_LastPresetFrom.
            .InitItems(File.G_LastPresetFrom, 0)
            .NewPresetName.SelectAll()
            .NewPresetName.Focus()
            .Label6.Text = "The Description will not be stored on the RENBELIX!"
        End With

        If myDialog_StoreRenamePreset.ShowDialog(Me) = DialogResult.OK Then
            'Store
            'beim laden nach idx-1 haben wir hier -> dem User wird nur RENBELIX-preset 1..20 präsentiert
            PresetNr = myDialog_StoreRenamePreset.PresetList.SelectedIndex + 1
            ' The name and description go into Preset(0), the working settings, before
            ' ClonePreset. This way the copy in the chosen slot carries them too.
            Filterkurven.Preset(0).Name = myDialog_StoreRenamePreset.NewPresetName.Text        'Preset --> Filter
            Filterkurven.Preset(0).Description = myDialog_StoreRenamePreset.TB_Description.Text 'Preset --> Filter
            TSS_PresetName.Text = "Project Preset " & CStr(PresetNr) & ": " & Filterkurven.Preset(0).Name
            TSS_PresetName.ToolTipText = Filterkurven.Preset(0).Description
            MenuItem_Project_Set_Name(PresetNr, CStr(PresetNr) & ": " & Filterkurven.Preset(0).Name, Filterkurven.Preset(0).Description)
            ClonePreset(Filterkurven.Preset(0), Filterkurven.Preset(PresetNr))
            Set_ProjectModified_F()
            File.G_LastPresetFrom = myDialog_StoreRenamePreset.PresetList.SelectedIndex + 1
            TSS_Global_Status.Text = "Store Settings to Preset done"

            ' The settings now match a stored preset, so the settings-modified flag is cleared
            ' while the project is marked as modified.
            Clear_SettingsModified_F()
        End If
    End Sub

#End Region

#Region "Clear"

    ''' <summary>
    ''' Clears one project preset. Its menu entry gets the "-empty-" text, its data is reset to the
    ''' defaults, and the project is flagged as modified. LastUsedPreset_ClearPreset records which
    ''' slot was cleared.
    ''' </summary>
    Private Sub ClearPreset(PresetNr As Byte)
        MenuItem_Project_Set_Name(PresetNr, CStr(PresetNr) & ": -empty-", "")
        SetPresetToDefault(PresetNr)
        TSS_Global_Status.Text = "Preset " & CStr(PresetNr) & " cleared"
        LastUsedPreset_ClearPreset = PresetNr
        Set_ProjectModified_F()
    End Sub

#End Region

#Region "Load"

    Private Sub Menu_Presets_LoadAllFactoryPresets_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Project_LoadAllFactoryPresets.Click
        LoadAllPresetFromRENBELIX(PresetType.FactoryPreset)
    End Sub

    Private Sub Menu_Presets_LoadSingleFactoryPreset_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Project_LoadSingleFactoryPreset.Click

    End Sub

    Private Sub LoadAllPresetFromRENBELIX(ByVal UserPresetOrFactoryPreset As PresetType)
        Dim Protocol As MsgBoxResult

        ' UserAction_ongoing_F makes a second call do nothing while a load or store of all presets
        ' is still running.
        If Not UserAction_ongoing_F Then
            UserAction_ongoing_F = True
            'Da ein anderer Thread (ifc.ThreadSafeFunc_And_False_ProgressBar_Undo_Bargraph)
            '   zugreift, das bargraph während des Ladens vorübergehend abschalten.
            UC_Volume1.ReleaseBargraph_Backup_F = UC_Volume1.ReleaseBargraph
            UC_Volume1.ReleaseBargraph = False

            'Evtl. aktuelles Projekt sichern
            If Project_modified_F Then
                Protocol = ProjectModified_then_SaveProject()
            End If

            If Not Protocol = MsgBoxResult.Cancel Then
                If ReadAllPresetsFromRENBELIX(UserPresetOrFactoryPreset) Then
                    ' A successful read can still find zero presets. In that case a different
                    ' message is shown, but the project is still flagged as modified.
                    If G_NrOfPresetsOnRENBELIX > 0 Then
                        If UserPresetOrFactoryPreset = PresetType.UserPreset Then
                            ShowMsgBoxAndStatus("Load all Presets from RENBELIX done", MsgBox_e.Show, "Load All Presets from RENBELIX")
                        Else
                            ShowMsgBoxAndStatus("Load all Factory Presets from RENBELIX done", MsgBox_e.Show, "Load All Factory Presets from RENBELIX")
                        End If
                    Else
                        If UserPresetOrFactoryPreset = PresetType.UserPreset Then
                            ShowMsgBoxAndStatus("No Presets on RENBELIX!         ", MsgBox_e.Show, "Load All Presets from RENBELIX")
                        Else
                            ShowMsgBoxAndStatus("No FactoryPresets on RENBELIX!         ", MsgBox_e.Show, "Load All Factory Presets from RENBELIX")
                        End If
                    End If
                    ' The project is flagged modified after presets were read from the RENBELIX.
                    Set_ProjectModified_F()
                End If
            End If

            'Bargraph wieder freigeben
            UC_Volume1.ReleaseBargraph = UC_Volume1.ReleaseBargraph_Backup_F
            UserAction_ongoing_F = False
        End If

    End Sub

    Private Sub Menu_Presets_LoadAllPresetFromRENBELIX_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Project_LoadAllPresetFromRENBELIX.Click
        LoadAllPresetFromRENBELIX(PresetType.UserPreset)
    End Sub

#End Region

#Region "Store All Presets To RENBELIX"
    ''' <summary>
    ''' Returns True only when all 20 preset names read from the RENBELIX contain "-empty-". It
    ''' stops at the first entry that does not. A name that merely contains "-empty-" also counts as
    ''' empty.
    ''' </summary>
    Private Function Check_if_all_RENBELIX_Presets_empty() As Boolean
        Dim Idx As Integer

        Check_if_all_RENBELIX_Presets_empty = True
        For Idx = 1 To 20
            If Not File.Preset_Names_from_RENBELIX(Idx).Contains("-empty-") Then
                Check_if_all_RENBELIX_Presets_empty = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Runs the same check on project presets 1 to 20. Preset(0), the working settings, is not
    ''' checked.
    ''' </summary>
    Private Function Check_if_all_Project_Presets_empty() As Boolean
        Dim Idx As Integer

        Check_if_all_Project_Presets_empty = True
        For Idx = 1 To 20
            If Not Filterkurven.Preset(Idx).Name.Contains("-empty-") Then
                Check_if_all_Project_Presets_empty = False
                Exit For
            End If
        Next
    End Function
    Private Sub Menu_Presets_StoreAllPresetToRENBELIX_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Project_StoreAllPresetToRENBELIX.Click


        ' The password is checked before the reentrancy guard, so a failed check leaves the
        ' bargraph and the guard untouched.
        If Handle_Password(ePassword.Verify, MyHIDModule.G_MasterRENBELIX) Then
            If Not UserAction_ongoing_F Then
                UserAction_ongoing_F = True
                'Da ein anderer Thread (ifc.ThreadSafeFunc_And_False_ProgressBar_Undo_Bargraph)
                '   zugreift, das bargraph während des Ladens vorübergehend abschalten.
                UC_Volume1.ReleaseBargraph_Backup_F = UC_Volume1.ReleaseBargraph
                UC_Volume1.ReleaseBargraph = False

                Dim Protocol As MsgBoxResult = MsgBoxResult.Ok

                ' The selection dialog is only offered when at least one project preset holds
                ' data. If none does, an info box is shown instead.
                If Check_if_all_Project_Presets_empty() = False Then
                    myDialog_SelectPreset.InitItems(1, "Store all Presets to RENBELIX", 2)
                    If myDialog_SelectPreset.ShowDialog(Me) = DialogResult.OK Then
                        ' The menu text is kept in GlobalSubject before the store starts.
                        GlobalSubject = CStr(sender.text)
                        ' When the store fails, G_StatusText is not set in this method, so the
                        ' status shows whatever the store routine left in it.
                        If StoreAllPresetsToRENBELIX() Then
                            ' Re-reads the preset names so the menus reflect what is now on the
                            ' RENBELIX.
                            RENBELIX_Read_All_UandF_Preset_Names(0)
                            G_StatusText = "Store all Presets to RENBELIX done"

                        End If
                    Else
                        G_StatusText = "Store all Presets to RENBELIX cancelled"
                    End If
                Else
                    G_StatusText = "Store all Presets: no Presets available"
                    myDialog_Info.MyMsgBox("No Presets available!", MsgBoxStyle.OkCancel, "Store all Presets to RENBELIX", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                End If
                TSS_Global_Status.Text = G_StatusText

                'Bargraph wieder freigeben
                UC_Volume1.ReleaseBargraph = UC_Volume1.ReleaseBargraph_Backup_F
                UserAction_ongoing_F = False
            End If

        End If
    End Sub

#End Region

#Region "Load single Preset from RENBELIX"

    Private Sub Menu_Presets_LoadSinglePresetFromRENBELIX_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Project_LoadSinglePresetFromRENBELIX.Click
        Dim PresetNrFrom As Integer
        Dim PresetNrTo As Integer
        Dim PresetNewNameTo As String

        'Da ein anderer Thread (ifc.ThreadSafeFunc_And_False_ProgressBar_Undo_Bargraph)
        '   zugreift, das bargraph während des Ladens vorübergehend abschalten.
        UC_Volume1.ReleaseBargraph_Backup_F = UC_Volume1.ReleaseBargraph
        UC_Volume1.ReleaseBargraph = False

        'Name im MenüText versteckt  => sender.text
        GlobalSubject = CStr(sender.text)

        ' Nothing happens without a master RENBELIX. G_StatusText is not set on that path, so the
        ' status bar keeps its previous text.
        If Not MyHIDModule.G_MasterRENBELIX < 0 Then
            'Immer die UserPresetnames auslesen
            If Load_All_User_or_Factory_PresetNames(CByte(MyHIDModule.G_MasterRENBELIX), True, True, PresetType.UserPreset) Then
                With myDialog_Select2Preset
                    .Label2.Visible = True
                    .PresetNrTo.Visible = True
                    .InitItems(File.G_LastPresetFrom, 1, "Load single Preset from RENBELIX", 2)
                End With

                If myDialog_Select2Preset.ShowDialog(Me) = DialogResult.OK Then
                    PresetNrFrom = myDialog_Select2Preset.GetPresetNr()
                    ' The target list's index 0 is project preset 1.
                    PresetNrTo = myDialog_Select2Preset.PresetNrTo.SelectedIndex + 1
                    PresetNewNameTo = myDialog_Select2Preset.NewPresetName.Text

                    'Lade Preset vom RENBELIX nach Projekt-Preset.
                    If Load_Preset(PresetNrFrom, PresetNrTo, True, CByte(MyHIDModule.G_MasterRENBELIX), PresetType.UserPreset) Then
                        ' The name the user typed replaces the one loaded from the RENBELIX. It
                        ' then goes into the project menu entry with an empty description.
                        Filterkurven.Preset(PresetNrTo).Name = PresetNewNameTo
                        MenuItem_Project_Set_Name(PresetNrTo, CStr(PresetNrTo) & ": " & Filterkurven.Preset(PresetNrTo).Name, "")
                        G_StatusText = "Load single Preset from RENBELIX (" & CStr(PresetNrFrom) & " to " & CStr(PresetNrTo) & ") done"
                        Set_ProjectModified_F()
                    End If
                Else
                    G_StatusText = "Read single Preset from RENBELIX cancelled"
                End If
            End If
        End If
        TSS_Global_Status.Text = G_StatusText


        'Bargraph wieder freigeben
        UC_Volume1.ReleaseBargraph = UC_Volume1.ReleaseBargraph_Backup_F
    End Sub

#End Region

End Class
