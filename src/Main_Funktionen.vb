' Handles project and preset actions for the desktop app: opening, saving and exporting projects
' and presets, copying or loading presets into working preset 0, and keeping the modified flags
' and status text in step. Model detection takes the model from the connected master device, or
' else from the project or file. It then sets the delay and limiter limits and the number of
' inputs and channels, and resizes the main window to match. With remote control on, preset 0 is
' written to or read from the device through shared globals such as G_MasterRENBELIX and
' G_RemoteControlOn_F. The last helpers derive master mute from the channels and turn digital
' volume indexes into dB text.
Imports System.IO
Imports System.Xml.XPath

Imports System.Drawing.Point
Imports System.Drawing

Imports System.Windows.Forms

Module Main_Funktionen


#Region "Declarations"
    ''' <summary>
    ''' True after any project change. Save_Project clears it only on a successful save, and
    ''' ProjectModified_then_SaveProject reads it to decide whether to prompt.
    ''' </summary>
    Public Project_modified_F As Boolean ' used by File_XXX
    ''' <summary>
    ''' Set by SetRENBELIXModelAfterNewOrOpenProject. Once set, model detection without a connected
    ''' device uses Project_RENBELIX_Model instead of File_RENBELIX_Model.
    ''' </summary>
    Public Project_loaded_F As Boolean ' used by File_XXX
    ''' <summary>
    ''' Forces the first call of ChangeModel_Set_Input_Channel_Ms_Threshold to apply limits, counts
    ''' and window size even when the model has not changed. That call then clears the flag.
    ''' </summary>
    Public DoOnce As Boolean = True
    Dim LastInResetIndex As Byte = 0
    Dim LastChResetIndex As Byte = 0
    ''' <summary>
    ''' Attenuation in dB for digital volume indexes 0 to 37 (38 entries). Get_DVolume negates the
    ''' entry, so index 0 (100) is shown as "off" and index 37 (0) as "0".
    ''' </summary>
    Public DigVolume_dB As Integer() = {100, 90, 85, 80, 75, 70, 66, 63, 60, 57, 54, 51, 48, 45, 42, 40, 38, 36, 34, 32, 30, 28, 26, 24, 22, 20, _
                                        18, 16, 14, 12, 10, 8, 6, 4, 3, 2, 1, 0}
#End Region

#Region "Menu"

#Region "Presets"
    ''' <summary>
    ''' Copies one project preset over another. Both numbers must be above 0, so working preset 0
    ''' can be neither source nor target.
    ''' </summary>
    Sub Menu_Presets_Copy()
        Dim TargetPreset As Byte
        Dim SourcePreset As Byte
        Dim NewPresetName As String

        myDialog_CopyPreset.PresetNrTo.Visible = True
        myDialog_CopyPreset.L_From_Preset.Text = Main.MenuItem_Project_Get_Name(G_LastPresetFrom)
        ' The target is reset to 1 each time the dialog opens; it does not remember the last
        ' target.
        G_LastPresetTo = 1
        myDialog_CopyPreset.InitItems(G_LastPresetFrom, G_LastPresetTo, "Copy Project Preset", 0)

        If myDialog_CopyPreset.ShowDialog(Main) = DialogResult.OK Then
            SourcePreset = G_LastPresetFrom
            ' The target number is the dialog's list index, so list position n means preset n.
            TargetPreset = myDialog_CopyPreset.PresetNrTo.SelectedIndex
            NewPresetName = myDialog_CopyPreset.TB_NewPresetName.Text
            If SourcePreset > 0 And TargetPreset > 0 Then
                ' The menu entry gets "N: name" text plus the source's description, matching what
                ' ClonePreset copies.
                Main.MenuItem_Project_Set_Name(TargetPreset, CStr(TargetPreset) & ": " & NewPresetName, Preset(SourcePreset).Description)
                ClonePreset(Preset(SourcePreset), Preset(TargetPreset))
                ' The name is assigned after cloning, so the target keeps the name typed in the
                ' dialog.
                Preset(TargetPreset).Name = NewPresetName
                G_StatusText = "Copy Project Preset from " & SourcePreset & " to " & TargetPreset & " done"
                G_LastPresetFrom = SourcePreset
                G_LastPresetTo = TargetPreset
                Set_ProjectModified_F()
            End If
        End If
    End Sub

    Sub Delete_All_Presets()
        Dim i As Integer

        ' Only project presets 1 to 20 are reset; working preset 0 is not touched.
        For i = 1 To 20
            Main.MenuItem_Project_Set_Name(i, CStr(i) & ": " & "-empty-", "")
            SetPresetToDefault(i)
        Next
        G_LastPresetFrom = 1
    End Sub

    Sub Open_Project_and_Setup()
        ' The model is captured before loading, so undo history is cleared only when the opened
        ' project changes the model.
        Dim RENBELIXModel As RENBELIX_Model_e

        RENBELIXModel = Settings_RENBELIX_Model

        If FileOpenProject_XML(G_Filename) Then
            AddProjectToRecentProjectsList(G_Filename)
            G_StatusText = "Open Project '" & Ini_LastUsedName & "' done"
            Main.L_ProjectName.Text = "Project: " & IO.Path.GetFileName(File.G_Filename)

            ' Runs only when the file loaded. It marks the project loaded, redoes model detection
            ' and compares against the connected master device.
            SetRENBELIXModelAfterNewOrOpenProject(G_MasterRENBELIX)
            If RENBELIXModel <> Settings_RENBELIX_Model Then
                Reset_Undo()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns Ok when there is nothing to save, or after a successful save. Yes turns into Cancel
    ''' if saving fails or is cancelled; No passes through. Callers should stop only on Cancel.
    ''' </summary>
    Function ProjectModified_then_SaveProject() As MsgBoxResult
        ProjectModified_then_SaveProject = MsgBoxResult.Ok
        If Project_modified_F Then
            ProjectModified_then_SaveProject = myDialog_Info.MyMsgBox("Do you want to save changes to" & vbCrLf & G_Filename & "?", _
                                                MsgBoxStyle.YesNoCancel, _
                                                "Project modified", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
            Select Case ProjectModified_then_SaveProject
                Case MsgBoxResult.Yes
                    If Save_Project(Main_Funktionen.SaveStyle.Save) <> File.MyDialogResult.OK Then
                        ProjectModified_then_SaveProject = MsgBoxResult.Cancel
                    Else
                        ProjectModified_then_SaveProject = MsgBoxResult.Ok
                    End If
                Case MsgBoxResult.No
                    'do nothing
                Case MsgBoxResult.Cancel
                    'alredy set
            End Select
        End If
    End Function

    ''' <summary>
    ''' Saves project presets 1 to 20. The modified flag is cleared only on OK, so a cancelled or
    ''' failed save keeps the save prompt active.
    ''' </summary>
    Function Save_Project(ByVal Style As SaveStyle) As File.MyDialogResult
        Save_Project = File_Save_Project(1, 20, Style, False)

        Select Case Save_Project
            Case File.MyDialogResult.OK
                Clear_ProjectModified_F()
            Case File.MyDialogResult.Cancel
                'nothing
            Case File.MyDialogResult.Failure
                'nothing
        End Select
    End Function


#End Region ' Presets

#Region "Export"
    Enum ExportStyle
        ExportPreset
        ExportSettings
    End Enum

    Enum SaveStyle
        Save
        SaveAs
    End Enum

    Enum SettingsOrProject
        Project
        Settings
    End Enum

    ''' <summary>
    ''' Settings export saves preset 0 under a name chosen in the dialog. Single-preset export saves
    ''' the one preset the user picks.
    ''' </summary>
    Sub Export_Preset_or_Settings(ByVal Style As ExportStyle)

        Dim result As DialogResult
        Dim MyOldPresetName As String

        If Style = ExportStyle.ExportSettings Then ' export preset 0 and settings
            MyOldPresetName = Preset(0).Name
            ' The "-empty-" placeholder is shown as a blank name field, so the user does not
            ' export it as a real name.
            If Preset(0).Name = "-empty-" Then
                Preset(0).Name = ""
            End If
            myDialog_StoreRenamePreset.NewPresetName.Text = Preset(0).Name
            myDialog_StoreRenamePreset.L_Title.Text = "Export Settings"
            If myDialog_StoreRenamePreset.ShowDialog(Main) = DialogResult.OK Then
                Preset(0).Name = myDialog_StoreRenamePreset.NewPresetName.Text
                ' The old name is kept so every path other than success (dialog cancel, save
                ' cancel, save error) can restore preset 0's name.
                result = File_Save_Project(0, 1, SaveStyle.SaveAs, True)
                If result = DialogResult.OK Then
                    Main.TSS_PresetName.Text = "Settings: " & Preset(0).Name
                    G_StatusText = "Export Settings done"
                ElseIf result = DialogResult.Cancel Then
                    G_StatusText = "Export Settings cancelled"
                    Preset(0).Name = MyOldPresetName
                Else
                    G_StatusText = "Export Settings error"
                    Preset(0).Name = MyOldPresetName
                End If
            Else
                G_StatusText = "Export Settings cancelled"
                Preset(0).Name = MyOldPresetName
            End If

        Else ' export single preset

            ' InitItems returning False means no preset can be offered, which leads to the "No
            ' Presets available" message instead of the dialog.
            If myDialog_SelectPreset.InitItems(1, "Export Preset", 2) Then
                If myDialog_SelectPreset.ShowDialog(Main) = DialogResult.OK Then
                    Dim MyPresetNr As Byte = myDialog_SelectPreset.GetPresetNr()

                    ' The same preset number is passed as both the start and end of the range, so
                    ' only that preset is written.
                    result = File_Save_Project(MyPresetNr, MyPresetNr, SaveStyle.SaveAs, True)
                    If result = DialogResult.OK Then
                        ' Only a successful export updates the remembered preset number.
                        LastUsedPreset_SaveSinglePreset = MyPresetNr
                        G_StatusText = "Export Preset " & MyPresetNr & " done"
                    ElseIf result = DialogResult.Cancel Then
                        G_StatusText = "Export Preset " & MyPresetNr & " cancelled"
                    Else
                        G_StatusText = "Export Preset " & MyPresetNr & " error"
                    End If
                Else
                    G_StatusText = "Export Preset cancelled"
                End If
            Else
                myDialog_Info.MyMsgBox("No Presets available!", _
                                            MsgBoxStyle.OkOnly, "Export Preset", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                G_StatusText = "Export Preset error"
            End If
        End If

    End Sub
#End Region ' Export
#End Region ' Menu

#Region "Delegates"

    Sub Set_ProjectModified_F()
        Project_modified_F = True
    End Sub

    Sub Clear_ProjectModified_F()
        Project_modified_F = False
    End Sub

    ''' <summary>
    ''' The " (modified)" suffix is added only while the flag is still false. With remote control
    ''' on, the flag stays false, so the Contains check stops the suffix being appended on every
    ''' later change.
    ''' </summary>
    Sub Set_CurrentSetupModified_F()
        If WorkingPresetModified_F = False Then
            If Main.TSS_PresetName.Text.Contains("(modified)") = False Then
                Main.TSS_PresetName.Text &= " (modified)"
            End If
        End If
        ' With remote control on, edits go straight to the device, so the working preset is not
        ' marked as differing from it.
        If G_RemoteControlOn_F = False Then
            WorkingPresetModified_F = True
        End If
    End Sub

    Sub Clear_SettingsModified_F()
        WorkingPresetModified_F = False
    End Sub

    ''' <summary>
    ''' Project_loaded_F must be set before the model detection below, which reads it to choose
    ''' Project_RENBELIX_Model when no device is connected.
    ''' </summary>
    Sub SetRENBELIXModelAfterNewOrOpenProject(ByVal USBNr As Integer)
        ' Per-project state is reset first. Project_loaded_F must be true before model detection
        ' runs.
        LastInResetIndex = 0
        LastChResetIndex = 0
        Project_loaded_F = True
        Clear_ProjectModified_F()

        Main.MenuItems_forProject(True)

        ' Model detection selects "In1" as the current input. The device comparison runs
        ' afterwards, so it can overwrite what detection set.
        ChangeModel_Set_Input_Channel_Ms_Threshold("In1")

        'overwrite settings with HID or file settings
        HID_Compare_ConnectedRENBELIX_to_ProjectRENBELIX(USBNr)

        Main.Output_W_Main_all()
        W_DeviceList.Output_Table(False)
    End Sub

    ''' <summary>
    ''' Applies a model's input and channel counts and limits, and chooses the current input or
    ''' channel. An empty InOrCh_and_Nr keeps the current selection within range; any other value
    ''' selects that text directly.
    ''' </summary>
    Private Sub ChangeNrOfInAndCh(ByVal NrOfIn As Byte, ByVal NrOfCh As Byte, ByVal InOrCh_and_Nr As String)
        ' The change flags are computed before the counts are overwritten; afterwards they would
        ' always read as unchanged.
        Dim ModelChanged As Boolean = IIf(NrOfAvailableInputs <> NrOfIn Or NrOfAvailableChannels <> NrOfCh, True, False)
        Dim ChangeNrOfIn As Boolean = IIf(NrOfAvailableInputs <> NrOfIn, True, False)
        Dim ChangeNrOfCh As Boolean = IIf(NrOfAvailableChannels <> NrOfCh, True, False)

        NrOfAvailableInputs = NrOfIn
        NrOfAvailableChannels = NrOfCh

        ' Limits come from Settings_RENBELIX_MaxMS and Settings_RENBELIX_MaxThreshold, which the caller sets
        ' before calling here.
        Steuerelemente_set_Max_Delay(Settings_RENBELIX_MaxMS)
        Steuerelemente_Set_Max_Limiter(Settings_RENBELIX_MaxThreshold)

        ' On a model change, preset 0 is checked against the new input count. With 2 inputs,
        ' channels 1 to 4 whose routing is above eInRouting_0011 are reset to default routing; 4
        ' inputs need no change.
        If ModelChanged Then
            'für Preset 0 vom Preset 1-20 und nicht von default

            For i As Integer = 1 To 4
                Select Case NrOfAvailableInputs
                    Case 2
                        If Preset(0).Channel(i).Input_Routing > eInput_Routing.eInRouting_0011 Then
                            SetChannelRoutingToDefault(0, i)
                        End If
                    Case 4

                End Select
            Next
        End If


        'setzte aktuellen In oder Channel

        If InOrCh_and_Nr = "" Then
            ' Out-of-range numbers fall back to 2. For example, going from a 4x4 to a 2x2 model
            ' with In3 selected gives GlobalInNr 2.
            If GlobalInNr > NrOfAvailableInputs Then
                GlobalInNr = 2
            End If
            If GlobalChNr > NrOfAvailableChannels Then
                GlobalChNr = 2
            End If
            ' If "remember settings" is unchecked, the input is reset to 1 whatever the clamp
            ' above gave.
            GlobalInNr = CLng(IIf(Main.Menu_Info_RemeberSettings.Checked, GlobalInNr, 1))

            Main.UC_Overview1.SetInCh(IIf(GlobalInputOrChannel = eTabType.Channel, _
                                          "Ch" & GlobalChNr, _
                                          "In" & GlobalInNr))
        Else
            'set InCh to given In oder Ch
            Main.UC_Overview1.SetInCh(InOrCh_and_Nr)
        End If

        ' The volume control rebuilds its inputs only when the input count changed; a channel-only
        ' change leaves it alone.
        If ChangeNrOfIn Then
            Main.UC_Volume1.Change_Inputs()
        End If

    End Sub

    ''' <summary>
    ''' Sets the model, then reapplies limits, counts and layout only when the model differs from
    ''' before or on the first call.
    ''' </summary>
    Sub ChangeModel_Set_Input_Channel_Ms_Threshold(ByVal InOrCh_and_Nr As String)

        Dim MyPreviousRENBELIXModel As RENBELIX_Model_e

        'Identifiziere RENBELIX Model
        MyPreviousRENBELIXModel = Settings_RENBELIX_Model
        ' A value of -1 means no master device. The model then comes from the loaded project, or
        ' from the file model before any project is loaded.
        If G_MasterRENBELIX = -1 Then
            'kein RENBELIX mit Projekt verbunden
            If Project_loaded_F Then
                Settings_RENBELIX_Model = Project_RENBELIX_Model
            Else
                Settings_RENBELIX_Model = File_RENBELIX_Model
            End If
        Else
            ' An undefined model from the device is handled as RENBELIX_4_4_PRO.
            If RENBELIX_Status(G_MasterRENBELIX).RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined Then
                'sollte nie vorkommen
                Settings_RENBELIX_Model = RENBELIX_Model_e.RENBELIX_4_4_PRO
            Else
                Settings_RENBELIX_Model = RENBELIX_Status(G_MasterRENBELIX).RENBELIX_Model
            End If
        End If

        ' Or evaluates both sides, so DoOnce is tested even when the model changed.
        If MyPreviousRENBELIXModel <> Settings_RENBELIX_Model Or DoOnce Then
            DoOnce = False
            Select Case Settings_RENBELIX_Model
                Case RENBELIX_Model_e.RENBELIX_2_2_STD
                    Settings_RENBELIX_MaxMS = 290
                    Settings_RENBELIX_MaxThreshold = 15
                    ChangeNrOfInAndCh(2, 2, InOrCh_and_Nr)
                Case RENBELIX_Model_e.RENBELIX_2_2_PRO
                    Settings_RENBELIX_MaxMS = 900
                    Settings_RENBELIX_MaxThreshold = 15
                    ChangeNrOfInAndCh(2, 2, InOrCh_and_Nr)
                Case RENBELIX_Model_e.RENBELIX_2_4_PRO
                    Settings_RENBELIX_MaxMS = 900
                    Settings_RENBELIX_MaxThreshold = 15
                    ChangeNrOfInAndCh(2, 4, InOrCh_and_Nr)
                ' An undefined model gets the same limits and 4x4 layout as RENBELIX_4_4_PRO.
                Case RENBELIX_Model_e.RENBELIX_Not_Yet_Defined, RENBELIX_Model_e.RENBELIX_4_4_PRO
                    Settings_RENBELIX_MaxMS = 450
                    Settings_RENBELIX_MaxThreshold = 15
                    ChangeNrOfInAndCh(4, 4, InOrCh_and_Nr)
                Case RENBELIX_Model_e.RENBELIX_202
                    Settings_RENBELIX_MaxMS = 900
                    Settings_RENBELIX_MaxThreshold = 21
                    ChangeNrOfInAndCh(2, 2, InOrCh_and_Nr)
                Case RENBELIX_Model_e.RENBELIX_404
                    Settings_RENBELIX_MaxMS = 450
                    Settings_RENBELIX_MaxThreshold = 21
                    ChangeNrOfInAndCh(4, 4, InOrCh_and_Nr)
            End Select


            ' Each new window size is the same for every model with that channel count.
            Dim MySize As Size

            Main.UC_Overview1.Overview_ChangeModel()
            Send_PresetToSteuerelemente(0)

            ' Two-channel models use an overview 88 pixels shorter (118 instead of 206) and a
            ' window 88 pixels shorter (555 instead of 643).
            If NrOfAvailableChannels = 2 Then
                MySize = New System.Drawing.Size(1214, 555)
                Main.UC_Overview1.Size = New System.Drawing.Size(1195, 118)
            Else
                MySize = New System.Drawing.Size(1214, 643)
                Main.UC_Overview1.Size = New System.Drawing.Size(1195, 206)
            End If

            ' MeRect is one pixel smaller than the window in each direction, for example 1213 by
            ' 554 for a 2-channel model.
            Main.MeRect = New Rectangle(0, 0, MySize.Width - 1, MySize.Height - 1)
            Main.Invalidate()
            Main.Size = MySize

        End If

    End Sub
#End Region ' Delegates

#Region "Preset"

    ''' <summary>
    ''' Does anything only with remote control on; otherwise the function returns False by default.
    ''' On a successful read, the screen shows the device state, so the working-preset modified flag
    ''' is cleared.
    ''' </summary>
    Function If_RCon_ReadPreset0FromRENBELIX(ByVal Status As String) As Boolean
        If G_RemoteControlOn_F Then
            If ReadOrWriteAllInputsAndChannels(0, "") Then
                Output_Statusbar_PresetName(Preset(0).Name)
                Main.RC_on__Flag_Button_Volume(G_MasterRENBELIX)
                Clear_SettingsModified_F()
                Main.Output_W_Main_all()
                'Output on screen
                W_DeviceList.FormatTable_HandleMasterRow(G_MasterRENBELIX, True)
                Main.UC_Graph1.Output_Graph_Password()
                Main.UC_Graph1.Refresh()
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when remote control is off, so callers go on as if sending succeeded. When it
    ''' is on, the result is whether ReadOrWriteAllInputsAndChannels succeeded, and the broadcast
    ''' runs only after that.
    ''' </summary>
    Function If_RCon_SendPreset0toDSCandCallPCH(ByVal Status As String) As Boolean
        If_RCon_SendPreset0toDSCandCallPCH = True
        ' senden akt preset 0 an RENBELIX
        If G_RemoteControlOn_F Then

            If ReadOrWriteAllInputsAndChannels_F Then
                ReadOrWriteAllInputsAndChannels_F = True
            End If

            If ReadOrWriteAllInputsAndChannels(1, Status) Then

                Send_ParameterChangeHandler_Broadcast(1)
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' File.OpenSinglePreset_XML returns 1 to 20 for a project preset, or 21 when the preset went
    ''' to the working settings. Any other value counts as failure.
    ''' </summary>
    Function Open_Preset(ByVal ToSettings As SettingsOrProject) As Boolean
        Dim MyPresetNr As Long

        Dim MessageBoxResult As System.Windows.Forms.DialogResult = DialogResult.OK
        Dim result As Boolean = True

        ' The remote-control warning appears only when importing into Settings. A project preset
        ' import is not sent to the device here.
        If G_RemoteControlOn_F And ToSettings = SettingsOrProject.Settings Then
            MessageBoxResult = myDialog_Info.MyMsgBox("Remote Control is On!" & vbCrLf &
                                                           vbCrLf &
                                                           "The Preset will be send immediately to RENBELIX. Continue?",
                        MsgBoxStyle.OkCancel, "Import single Project", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
        End If

        If MessageBoxResult = DialogResult.OK Then

            MyPresetNr = File.OpenSinglePreset_XML(ToSettings)

            If MyPresetNr > 0 And MyPresetNr < 21 Then
                G_LastPresetFrom = MyPresetNr
                G_StatusText = "Import Preset '" & CStr(MyPresetNr) & ": " & Preset(MyPresetNr).Name & "' done"
            ElseIf MyPresetNr = 21 Then
                ' With remote control off, the call returns True, so model detection still runs
                ' against the imported preset 0.
                If If_RCon_SendPreset0toDSCandCallPCH("") Then
                    'modelchanged
                    ChangeModel_Set_Input_Channel_Ms_Threshold("In1")
                    G_StatusText = "Import Preset '" & Preset(0).Name & "' to Settings done"
                End If
                ' The controls are refreshed from preset 0 even when sending to the device failed.
                Send_PresetToSteuerelemente(0)
            Else
                result = False
            End If

        Else
            If ToSettings <> SettingsOrProject.Project Then
                G_StatusText = "Open Settings cancelled"
            Else
                G_StatusText = "Open Preset cancelled"
            End If
            result = False
        End If

        Return result

    End Function


#Region "Power On Preset"
    ''' <summary>
    ''' Passes the preset number and FP on with the current master device; the dialog and status
    ''' text are skipped.
    ''' </summary>
    Function JustSelect_PowerOn_Preset(ByVal PresetNr As Byte, ByVal FP As Boolean) As Boolean

        Return JustSetPowerOnPresetNr(PresetNr, FP, G_MasterRENBELIX)

    End Function

    ''' <summary>
    ''' Returns True whenever the user confirms, whatever the device call gives. Only the status
    ''' text depends on the result, and the last-used preset is stored either way.
    ''' </summary>
    Function Select_And_Set_PowerOn_Preset(ByVal PresetNr As Byte, ByVal FP As Boolean) As Boolean
        Dim result As Boolean = True

        If myDialog_Info.MyMsgBox("The preset will become immediate audible." & vbCrLf &
                                       "The current settings on RENBELIX will be overwritten!" & vbCrLf &
                                       vbCrLf &
                                       "Continue?",
                                       MsgBoxStyle.OkCancel,
                                       "Load RENBELIX PowerOn Preset", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px") = MsgBoxResult.Ok Then

            result = SetPowerOnPresetNr(PresetNr, FP, G_MasterRENBELIX)
            If result Then
                G_StatusText = "Load PowerOn Preset " & CStr(PresetNr) & " done"

            End If

            LastUsedPreset_SetRENBELIXStartupPreset = PresetNr

            Return True

        Else
            G_StatusText = "Load PowerOn Preset cancelled"

            Return False

        End If

    End Function
#End Region

#End Region ' Preset

#Region "Flag Handle"
    ''' <summary>
    ''' Returns Ok when the working preset is unchanged. Otherwise it returns the user's answer, and
    ''' a non-Ok answer clears the status text.
    ''' </summary>
    Function CurrentSetupModified_FlagHandle() As MsgBoxResult
        CurrentSetupModified_FlagHandle = MsgBoxResult.Ok
        If WorkingPresetModified_F Then
            CurrentSetupModified_FlagHandle = myDialog_Info.MyMsgBox("Settings on Screen have changed! Continue?", _
                                                                 MsgBoxStyle.OkCancel,
                                                                 "Settings modified", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
            Select Case CurrentSetupModified_FlagHandle
                Case MsgBoxResult.Ok
                Case Else
                    G_StatusText = ""
            End Select
        End If
    End Function


#End Region ' Flag Handle

#Region "Presets"

    ''' <summary>
    ''' Parses the number before the first colon, for example "12: Live" gives 12. Text with no
    ''' colon makes the length -1, which Left rejects with an exception.
    ''' </summary>
    Function GetPresetNr(ByVal Text As String) As Byte
        Return Convert.ToByte(Left(Text, InStr(Text, ":") - 1))
    End Function

    ''' <summary>
    ''' sender.name is read late-bound and must start with "N:" so GetPresetNr can parse it. The
    ''' password check and the unsaved-changes prompt both have to pass before anything changes.
    ''' </summary>
    Sub Menu_Presets_Click2(ByVal sender As Object)
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            If CurrentSetupModified_FlagHandle() = MsgBoxResult.Ok Then

                Dim MyPresetNr As Byte = GetPresetNr(sender.name)

                ' preset direkt anwählen
                ClonePreset(Preset(MyPresetNr), Preset(0))
                Send_PresetToSteuerelemente(0)
                AddPresetToUndo(eUndoPosition.eNext)
                G_LastPresetFrom = MyPresetNr
                Clear_SettingsModified_F()
                G_StatusText = "Load Preset '" & Preset(0).Name & "' done"
                ' senden akt preset 0 an RENBELIX
                If_RCon_SendPreset0toDSCandCallPCH("")

                ' This overwrites the text set elsewhere, so it shows the project preset number
                ' and name, with its description as the tooltip.
                Main.TSS_PresetName.Text = "Project Preset " & CStr(MyPresetNr) & ": " & Preset(MyPresetNr).Name
                Main.TSS_PresetName.ToolTipText = Preset(MyPresetNr).Description

            End If

        End If
    End Sub

#End Region


#Region "Mute"

    ''' <summary>
    ''' The checked state sets white text with the selected font; unchecked uses the fixed colour
    ''' with the deselected font.
    ''' </summary>
    Sub Set_MuteButton_Font_and_Color()
        If Main.CB_MasterMute.Checked Then
            With Main.CB_MasterMute
                .ForeColor = Color.White
                .Font = Font_12_Selected
            End With
        Else
            With Main.CB_MasterMute
                .ForeColor = Color.FromArgb(209, 68, 35)
                .Font = Font_12_Deselected
            End With
        End If
    End Sub

    ''' <summary>
    ''' Master mute is on only if every available channel of preset 0 is muted; one unmuted channel
    ''' clears it. The result is mirrored into the master device status when one is connected.
    ''' </summary>
    Sub CheckMute()
        Dim MyMute As Boolean = True
        For i As Integer = 1 To NrOfAvailableChannels
            MyMute = MyMute And Preset(0).Channel(i).Mute
        Next i
        Main.CB_MasterMute.Checked = MyMute
        If G_MasterRENBELIX <> -1 Then
            RENBELIX_Status(G_MasterRENBELIX).MasterMute = MyMute
        End If
        Set_MuteButton_Font_and_Color()
    End Sub


#End Region

#Region "Digital Volume"
    ''' <summary>
    ''' Returns "off" for index 0, "0" for index 37, and otherwise the negative dB value as a number
    ''' (index 5 gives -70). -999 gives an empty string, and any other value returns Nothing.
    ''' </summary>
    Function Get_DVolume(ByVal value As Integer) As Object
        If value >= 0 And value <= 37 Then
            value = -DigVolume_dB(value)
            Get_DVolume = IIf(value = -100, "off", IIf(value = 0, "0", value))
        ElseIf value = -999 Then
            Get_DVolume = ""
        End If
    End Function

    ''' <summary>
    ''' Byte 53 of the last input report tells whether digital volume exists. Bytes 49 to 52 hold
    ''' the volume indexes for DACs 0 to 3, in the form Get_DVolume accepts.
    ''' </summary>
    Sub Get_Digital_Volume(ByVal USBNr As Byte)
        RENBELIX_Status(USBNr).Digital_Volume_available = (MyInputReportBuffer(53) <> 0)

        For DAC As Integer = 0 To 3
            RENBELIX_Status(USBNr).RENBELIX_Volume(DAC) = MyInputReportBuffer(49 + DAC)
        Next
    End Sub

#End Region

End Module
