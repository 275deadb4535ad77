' Starts, closes and moves the main window, and keeps its view buttons in step with the current
' input or channel. Main_Load first checks for another running instance and for the .NET release.
' It then builds the 20-item preset menus, sizes the status arrays and loads the settings file.
' Next it applies or resets the remembered view options, and only after that registers USB and
' pushes preset 0 to the controls. DoClose detaches the system-event and menu handlers, pauses the
' bargraph and timer, turns remote control off and asks the form to close. Main_FormClosing
' decides through the save prompt whether it really closes, and DoClose reattaches everything if
' it does not.
Imports LANREVIO.Communication
Imports Microsoft.Win32

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Intitialisierung"
    ''' <summary>
    ''' DoNotExecuteControlsDuringLoad stays True from just before Steuerelemente_InitMe until after
    ''' HandleLinkAndViewButtons. DoNotDrawFilterCourves stays True until just before
    ''' Send_PresetToSteuerelemente(0). While the latter is set, HandleLinkAndViewButtons sets the
    ''' buttons but draws no curves.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key As RegistryKey, subkey As RegistryKey
        Dim Status_File_available As Boolean
        Dim NrOfRecentProjects As Byte

        ' When another instance is found, Check_process has already called Close with
        ' Exit_due_to_Instance set, so Load stops here before any menu or array is built.
        If Not Check_process() Then Exit Sub

        ' Reads the .NET 4 Full setup key through the 32-bit view of LocalMachine; its Release
        ' value is compared with the 4.5 threshold below.
        key = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
        subkey = key.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
        ' A missing Release value comes back as Nothing, which CInt turns into 0, and 0 fails the
        ' release check.
        Dim NetRelease As Integer = CInt(subkey.GetValue("Release"))
        subkey.Close()
        key.Close()
        If NetRelease < 378389 Then 'for .net 4.5
            MsgBox("This Software requires Microsoft .Net Framework to 4.5 or higher!")
            Exit Sub
        End If

        If Factory_Presets_Hersteller = False Then L_ManuEdi.Visible = False

        ' Without the level indicator the three check boxes move to fixed spots at x 1060 (y 83,
        ' 129 and 168).
        If Level_Indicator = False Then
            CB_MasterMute.Location = New Point(1060, 83)
            CB_RC_OnOff.Location = New Point(1060, 129)
            CB_RC_Direction.Location = New Point(1060, 168)
        End If


        UC_Volume1.InitMe()

        Menu_FactoryPresets.Visible = Factory_Presets
        ' The edit items for factory presets show only when both flags are True; on Booleans And
        ' acts as a logical and here.
        S_FactoryPresets.Visible = (Factory_Presets_Hersteller And Factory_Presets)
        Menu_Factory_DeleteFactoryPresets.Visible = (Factory_Presets_Hersteller And Factory_Presets)
        Menu_Factory_ProgramFactoryPresets.Visible = (Factory_Presets_Hersteller And Factory_Presets)

        TSS_Global_Status.Text = ""

        L_Header.Text = Header_Text
        L_ProjectName.Text = "no project open"

        ' Two coefficient sets (index 0 and 1) for each side, each with a and b arrays of three
        ' elements (0 to 2).
        If EVAL_SendCOEtoPC Then
            For EVAL_I = 0 To 1
                ReDim EVAL_CoeSet_RENBELIX(EVAL_I).a(2)
                ReDim EVAL_CoeSet_RENBELIX(EVAL_I).b(2)

                ReDim EVAL_CoeSet_PC(EVAL_I).a(2)
                ReDim EVAL_CoeSet_PC(EVAL_I).b(2)
            Next
        End If

        '***********************************************************
        For ProjectNr = 1 To 20
            ' Items are appended after whatever the menu already holds. Add_MyHandler and
            ' Remove_MyHandler later find them by position (ProjectNr +
            ' C_Project_Preset1To20_MenuOffset), so that offset must equal the number of items
            ' placed before them.
            Dim Menu_Preset As New MyToolStripMenuItem
            Menu_Preset.Text = ProjectNr.ToString & ":  -empty-"
            Menu_Preset.Name = ProjectNr.ToString & ":Preset"
            Menu_Project.DropDownItems.Add(Menu_Preset)
            Dim oParent As ToolStrip = Menu_Preset.GetCurrentParent()
            AddHandler Menu_Preset.MouseUp, AddressOf Menu_Presets_MouseUp
            AddHandler Menu_Preset.MouseDown, AddressOf Menu_Presets_MouseDown
            ' Project presets share their MouseMove handler with the RENBELIX presets.
            AddHandler Menu_Preset.MouseMove, AddressOf Menu_PresetsRENBELIX_MouseMove
        Next
        '***********************************************************
        For EVAL_I = 1 To 20
            ' The string given to the constructor becomes the item's text and is replaced on the
            ' next line.
            Dim Menu_PresetRENBELIX As New System.Windows.Forms.ToolStripMenuItem(EVAL_I.ToString & "RENBELIX_Preset")
            Menu_PresetRENBELIX.Text = EVAL_I.ToString & ": -empty-"
            Menu_PresetRENBELIX.Name = EVAL_I.ToString & ":RENBELIX"
            Menu_RENBELIX.DropDownItems.Add(Menu_PresetRENBELIX)
            AddHandler Menu_PresetRENBELIX.MouseUp, AddressOf Menu_RENBELIX_MouseUp
            AddHandler Menu_PresetRENBELIX.MouseDown, AddressOf Menu_RENBELIX_MouseDown
            AddHandler Menu_PresetRENBELIX.MouseMove, AddressOf Menu_PresetsRENBELIX_MouseMove
        Next
        '**************************************************************
        For EVAL_I = 1 To 20
            Dim Menu_FactoryPresets As New System.Windows.Forms.ToolStripMenuItem(EVAL_I.ToString & "Factory_Preset")
            Menu_FactoryPresets.Text = EVAL_I.ToString & ": -empty-"
            Menu_FactoryPresets.Name = EVAL_I.ToString & ":FP"
            Menu_FactoryPresets.Visible = False
            ' Me. is needed because the local variable has the same name as the menu field;
            ' without it the item would be added to itself.
            Me.Menu_FactoryPresets.DropDownItems.Add(Menu_FactoryPresets)
            AddHandler Menu_FactoryPresets.Click, AddressOf Menu_FP_Click
        Next
        '***************************************************************

        For EVAL_I = 0 To 126
            ' 127 status entries (0 to 126), each with its own Hid and with Volume and Mute arrays
            ' of five elements (0 to 4).
            RENBELIX_Status(EVAL_I).HID = New Hid
            ReDim RENBELIX_Status(EVAL_I).RENBELIX_Volume(4)
            ReDim RENBELIX_Status(EVAL_I).RENBELIX_Mute(4)
        Next


        ReDimArrays()
        RedimCoeSet()

        FillArrays()

        UC_Overview1.InitMe()
        SetPresetToDefault(0)
        SetPreset1To20ToDefault()
        ' From here until the flag is cleared again, the view and settings values are written into
        ' the controls.
        DoNotExecuteControlsDuringLoad = True
        Steuerelemente_InitMe()
        '***************************************************************
        Status_File_available = LoadIni_XML()
        ' IIf evaluates both branches and returns Object. With Menu_Info_RemeberSettings unchecked
        ' the scale becomes 3; otherwise the loaded value stays.
        TB_dBScale.Value = IIf(Menu_Info_RemeberSettings.Checked, TB_dBScale.Value, 3)

        ' In the same way, the tab falls back to Input when settings are not remembered.
        GlobalInputOrChannel = IIf(Menu_Info_RemeberSettings.Checked, GlobalInputOrChannel, eTabType.Input)
        Handle_ExpertMenu()
        UC_Graph1.yScaleValuesChanged(TB_dBScale.Value)
        Set_Timer1_Interval()

        ' Falls back to RENBELIX_4_4_PRO when settings are not remembered or the file was missing.
        Settings_RENBELIX_Model = IIf(Menu_Info_RemeberSettings.Checked = False Or Status_File_available = False, RENBELIX_Model_e.RENBELIX_4_4_PRO, Settings_RENBELIX_Model)

        '***********************RecentProjects*************************

        For ProjectNr = 0 To 7
            ' Up to eight recent projects (0 to 7); empty entries are skipped. Names use the array
            ' index, so a gap keeps later names such as "5Project". The counter decides whether
            ' the menu is enabled.
            If RecentProjects(ProjectNr) <> "" Then
                Dim M_Project As New ToolStripMenuItem(RecentProjects(ProjectNr))
                M_Project.Text = RecentProjects(ProjectNr)
                M_Project.Name = ProjectNr.ToString & "Project"
                Menu_File_RecentProjects.DropDownItems.Add(M_Project)
                AddHandler M_Project.Click, AddressOf Menu_RecentProjects_Click
                NrOfRecentProjects += 1
            End If
        Next

        If NrOfRecentProjects = 0 Then
            Menu_File_RecentProjects.Enabled = False
        End If
        '**************************************************************
        If GlobalChNr = 0 Then GlobalChNr = 1
        '**************************************************************
        If Status_File_available = False Then
            ' Without a settings file every view, sum and label flag starts False.
            Ini_View_All_Channels_with_same_Input = False
            Ini_View_All_Inputs = False
            Ini_View_Channels = False
            Ini_View_Inputs = False

            Ini_Sum_Inputs = False
            Ini_Sum_Channels = False
            Ini_Sum_All_Channels = False
            Ini_Label_Nr = False
            Ini_Label_Name = False
        End If
        '**************************************************************
        DoNotDrawFilterCourves = True

        ' Only these flags are gated here. For example, with Remember checked and the file
        ' present, a True Ini_View_All_Inputs stays True; either condition False turns it False.
        Ini_View_All_Inputs = Ini_View_All_Inputs And Menu_Info_RemeberSettings.Checked And Status_File_available
        Ini_View_Channels = Ini_View_Channels And Menu_Info_RemeberSettings.Checked And Status_File_available

        Ini_Sum_Channels = Ini_Sum_Channels And Menu_Info_RemeberSettings.Checked And Status_File_available
        Ini_Sum_Inputs = Ini_Sum_Inputs And Menu_Info_RemeberSettings.Checked And Status_File_available
        Ini_Label_Name = Ini_Label_Name And Menu_Info_RemeberSettings.Checked And Status_File_available

        CB_View_Channels.Checked = Ini_View_Channels
        CB_Sum_Channels.Checked = Ini_Sum_Channels
        CB_Lable_Name.Checked = (Ini_Label_Name)

        ' These are forced True after CB_View_Channels got its value above.
        ' HandleLinkAndViewButtons then sets the view boxes again from them. For example, with
        ' Remember off, Ini_View_Channels becomes False at the gating step, then True here, and
        ' the Input tab ends with CB_View_Channels checked.
        If Menu_Info_RemeberSettings.Checked = False Then
            Ini_View_Inputs = True
            Ini_View_All_Channels_with_same_Input = True
            Ini_View_Channels = True
        End If

        ' The direction box keeps its state only when settings are remembered.
        CB_RC_Direction.Checked = CB_RC_Direction.Checked And Menu_Info_RemeberSettings.Checked
        HandleLinkAndViewButtons()
        '**************************************************************
        DoNotExecuteControlsDuringLoad = False
        ' USB startup runs only after the load flag is cleared.
        USB_TimeOut_StartUp()
        MenuItems_forProject(False)

        ' Uses the form's window handle, which already exists while Load runs.
        RegisterUSB(Me.Handle)
        HID_Handle_the_HID(False)

        ' Preset 0 is set to defaults again at this point, after the USB handling, so it holds
        ' defaults when it is sent to the controls a few lines below.
        If Menu_Info_RemeberSettings.Checked = False Or Status_File_available = False Then
            SetPresetToDefault(0)
        End If

        ' Curve drawing is allowed again just before preset 0 is pushed to the controls.
        DoNotDrawFilterCourves = False
        Send_PresetToSteuerelemente(0)
        TSS_PresetName.Text = ""
        SetToolTip()
        GetLinkBits()
        Reset_Undo()

        '*************************************************************

        MeRect = New Rectangle(0, 0, Me.Size.Width - 1, Me.Size.Height - 1)

        ' Subscriptions to these static events are taken off by Remove_MyHandler and put back by
        ' Add_MyHandler when a close is cancelled.
        AddHandler SystemEvents.SessionEnding, AddressOf Handler_SessionEnding
        AddHandler SystemEvents.SessionSwitch, AddressOf SystemEvents_SessionSwitch
        AddHandler SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged

        W_DeviceList.DeviceList_Init()

        ' Without remembered settings the overview starts on Ch1.
        If Menu_Info_RemeberSettings.Checked = False Then UC_Overview1.SetInCh("Ch1")

    End Sub

    ''' <summary>
    ''' Single-instance check. Under Windows another copy runs under the same process name. Under
    ''' Mono the other copies show as "mono" or "mono-sgen", so their command line
    ''' (/proc/id/cmdline) is searched for this program's file name instead.
    ''' </summary>
    Private Function Check_process() As Boolean
        Dim Me_Process As Process = Process.GetCurrentProcess()
        Dim ExeName As String = IO.Path.GetFileName(Reflection.Assembly.GetExecutingAssembly().Location)
        Dim Found As Boolean = False

        ' The loop stops at the first match. A Mono process that does not hold this file name sets
        ' Found back to False and the search goes on.
        For Each P As Process In Process.GetProcesses()
            Try
                If P.Id <> Me_Process.Id Then
                    If P.ProcessName = Me_Process.ProcessName Then
                        Found = True
                    ElseIf P.ProcessName.StartsWith("mono") AndAlso IO.File.Exists("/proc/" & P.Id & "/cmdline") Then
                        ' cmdline holds the NUL-separated arguments. Contains tests the whole
                        ' text, so the file name matches anywhere in it.
                        Found = IO.File.ReadAllText("/proc/" & P.Id & "/cmdline").Contains(ExeName)
                    End If
                End If
            Catch ex As Exception
                ' A process that ended meanwhile is skipped.
            End Try
            If Found Then Exit For
        Next

        ' Close only starts closing. The False result makes Main_Load return before building
        ' anything.
        If Found Then
            ' Suppresses the save prompt in FormClosing.
            Exit_due_to_Instance = True
            Close()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Tips for the main window. Menu headers are ToolStripItems and carry their own ToolTipText
    ''' (MenuStrip1 shows item tool tips), the controls get theirs from ToolTipMain.
    ''' </summary>
    Private Sub SetToolTip()
        Menu_File.ToolTipText = "Projects, presets and settings files"
        Menu_Project.ToolTipText = "Presets of the open project"
        ' DSCname is read when SetToolTip runs, so the tips show its value at that moment.
        Menu_RENBELIX.ToolTipText = "Settings and presets of the connected " & DSCname
        Menu_FactoryPresets.ToolTipText = "Factory presets"
        Menu_Info.ToolTipText = "Options, help and program info"
        Menu2_Undo.ToolTipText = "Undo"
        Menu2_Redo.ToolTipText = "Redo"

        ToolTipMain.SetToolTip(UC_Overview1, "Inputs and channels: click a block to edit it")
        ToolTipMain.SetToolTip(UC_Graph1, "Frequency response: drag a marker to change Fc and gain, or use the wheel above it")
        ToolTipMain.SetToolTip(UC_Volume1, "Input and output levels")
        ToolTipMain.SetToolTip(TB_dBScale, "dB range of the graph")
        ToolTipMain.SetToolTip(CB_View_Channels, "Show the curves of the other side (channels or inputs)")
        ToolTipMain.SetToolTip(CB_View_All_Inputs, "Show all inputs or all channels of the same input")
        ToolTipMain.SetToolTip(CB_Sum_Channels, "Show the sum of the channels fed by the same input")
        ToolTipMain.SetToolTip(CB_Lable_Name, "Show the names at the curves")
        ToolTipMain.SetToolTip(CB_MasterMute, "Mute all channels")
        ToolTipMain.SetToolTip(CB_RC_OnOff, "Remote control on/off: changes are sent to the " & DSCname & " at once")
        ToolTipMain.SetToolTip(CB_RC_Direction, "Read the settings from the " & DSCname & " or write them to it when remote control is switched on")
        ToolTipMain.SetToolTip(CB_Level_OnOff, "Level meter on/off")
        ToolTipMain.SetToolTip(CB_Network, "List of connected " & DSCname & " units")
        ToolTipMain.SetToolTip(Minimize, "Minimize")
        ToolTipMain.SetToolTip(CloseB, "Close")
    End Sub

    ''' <summary>
    ''' Attaches again what Remove_MyHandler detaches.
    ''' </summary>
    Private Sub Add_MyHandler()
        AddHandler SystemEvents.SessionEnding, AddressOf Handler_SessionEnding
        AddHandler SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged
        AddHandler SystemEvents.SessionSwitch, AddressOf SystemEvents_SessionSwitch

        For ProjectNr = 1 To 20
            ' AddHandler does not check for duplicates, so this must only run after
            ' Remove_MyHandler; otherwise each event would call its handler twice. Factory-preset
            ' items are found at ProjectNr + 2, so two items must precede them in that menu.
            AddHandler Me.GetItem(C_MenuItem_Project)(ProjectNr + C_Project_Preset1To20_MenuOffset).MouseUp, AddressOf Menu_Presets_MouseUp
            AddHandler Me.GetItem(C_MenuItem_Project)(ProjectNr + C_Project_Preset1To20_MenuOffset).MouseDown, AddressOf Menu_Presets_MouseDown
            AddHandler Me.GetItem(C_MenuItem_Project)(ProjectNr + C_Project_Preset1To20_MenuOffset).MouseMove, AddressOf Menu_PresetsRENBELIX_MouseMove
            AddHandler Me.GetItem(C_MenuItem_RENBELIX)(ProjectNr + C_RENBELIX_Preset1To20_MenuOffset).MouseUp, AddressOf Menu_RENBELIX_MouseUp
            AddHandler Me.GetItem(C_MenuItem_RENBELIX)(ProjectNr + C_RENBELIX_Preset1To20_MenuOffset).MouseDown, AddressOf Menu_RENBELIX_MouseDown
            AddHandler Me.GetItem(C_MenuItem_RENBELIX)(ProjectNr + C_RENBELIX_Preset1To20_MenuOffset).MouseMove, AddressOf Menu_PresetsRENBELIX_MouseMove
            AddHandler Me.GetItem(C_MenuItem_FP)(ProjectNr + 2).Click, AddressOf Menu_FP_Click
        Next
    End Sub

    ''' <summary>
    ''' DoClose calls this before closing. RemoveHandler on a handler that is not attached does
    ''' nothing.
    ''' </summary>
    Private Sub Remove_MyHandler()

        RemoveHandler SystemEvents.SessionEnding, AddressOf Handler_SessionEnding
        RemoveHandler SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged
        RemoveHandler SystemEvents.SessionSwitch, AddressOf SystemEvents_SessionSwitch

        For ProjectNr = 1 To 20
            ' Detaches the same three handlers per item that Main_Load attached to the 20 preset,
            ' 20 RENBELIX and 20 factory-preset items. The index offsets must stay in step with how
            ' many items come before the generated ones in each menu.
            RemoveHandler Me.GetItem(C_MenuItem_Project)(ProjectNr + C_Project_Preset1To20_MenuOffset).MouseUp, AddressOf Menu_Presets_MouseUp
            RemoveHandler Me.GetItem(C_MenuItem_Project)(ProjectNr + C_Project_Preset1To20_MenuOffset).MouseDown, AddressOf Menu_Presets_MouseDown
            RemoveHandler Me.GetItem(C_MenuItem_Project)(ProjectNr + C_Project_Preset1To20_MenuOffset).MouseMove, AddressOf Menu_PresetsRENBELIX_MouseMove
        Next

        For ProjectNr = 1 To 20
            RemoveHandler Me.GetItem(C_MenuItem_RENBELIX)(ProjectNr + C_RENBELIX_Preset1To20_MenuOffset).MouseUp, AddressOf Menu_RENBELIX_MouseUp
            RemoveHandler Me.GetItem(C_MenuItem_RENBELIX)(ProjectNr + C_RENBELIX_Preset1To20_MenuOffset).MouseDown, AddressOf Menu_RENBELIX_MouseDown
            RemoveHandler Me.GetItem(C_MenuItem_RENBELIX)(ProjectNr + C_RENBELIX_Preset1To20_MenuOffset).MouseMove, AddressOf Menu_PresetsRENBELIX_MouseMove
        Next

        For ProjectNr = 1 To 20
            ' Same fixed offset of 2 as in Add_MyHandler.
            RemoveHandler Me.GetItem(C_MenuItem_FP)(ProjectNr + 2).Click, AddressOf Menu_FP_Click
        Next
    End Sub


#End Region


    Private Sub SystemEvents_PowerModeChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)

        ' Every branch is empty, so each power mode, Resume included, reaches the remote-control
        ' check below.
        Select Case e.Mode
            Case PowerModes.Resume
            Case PowerModes.StatusChange
            Case PowerModes.Suspend
            Case Else
        End Select

        ' Any power mode change switches an active remote control off.
        If G_RemoteControlOn_F Then RemoteControlOff_and_Status()

    End Sub

    Private Sub SystemEvents_SessionSwitch(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionSwitchEventArgs)
        ' Locking, unlocking or switching users also switches an active remote control off.
        If G_RemoteControlOn_F Then RemoteControlOff_and_Status()
    End Sub


    Public Sub Handler_SessionEnding(ByVal sender As Object, ByVal e As SessionEndingEventArgs)
        ' Ending the session switches an active remote control off before the program can be
        ' closed.
        If G_RemoteControlOn_F Then RemoteControlOff_and_Status()
    End Sub


#Region "Program Close"
    ''' <summary>
    ''' Close raises FormClosing at once. If that event does not cancel, the form is disposed before
    ''' Close returns. The IsDisposed check below therefore tells whether the close went through.
    ''' </summary>
    Private Sub DoClose()
        Remove_MyHandler()
        ' The bargraph flag is saved so it can be restored if the close is cancelled.
        UC_Volume1.ReleaseBargraph_Backup_F = UC_Volume1.ReleaseBargraph
        UC_Volume1.ReleaseBargraph = False
        Wait_Timer1_finished()
        If G_RemoteControlOn_F Then RemoteControlOff_and_Status()
        Me.Close()

        ' Cancel at the save prompt keeps the form: the program goes on as before.
        If Not IsDisposed Then
            Add_MyHandler()
            UC_Volume1.ReleaseBargraph = UC_Volume1.ReleaseBargraph_Backup_F
        End If
    End Sub
    Private Sub CloseB_Click(sender As Object, e As EventArgs) Handles CloseB.Click
        DoClose()
    End Sub

    ''' <summary>
    ''' answer keeps its default value when the project is unmodified; that is not Cancel, so saving
    ''' and shutdown run. Only Cancel at the save prompt leaves e.Cancel True.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim answer As MsgBoxResult
        If Exit_due_to_Instance = False Then
            If Project_modified_F = True Then
                answer = ProjectModified_then_SaveProject()
            End If

            ' e.Cancel is set back to False only after SaveIni_XML and Shutdown have run.
            e.Cancel = True         'Don't allow the user to exit yet
            If answer <> MsgBoxResult.Cancel Then
                SaveIni_XML()

                Shutdown()

                e.Cancel = False
            End If
        Else
            answer = MsgBoxResult.Cancel
            ' An exit because of a second instance skips the prompt, the settings save and
            ' Shutdown.
            e.Cancel = False
        End If

    End Sub
#End Region






#Region "Handle Form"

    Private Sub MinimizeB_Click(sender As Object, e As EventArgs) Handles Minimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Protected Overloads Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim pen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.FromArgb(100, 60, 20))

        ' MeRect is one pixel smaller than the form, so the right and bottom edges of the frame
        ' fall inside the drawn area.
        e.Graphics.DrawRectangle(pen, MeRect)
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the grab point relative to the form. For a label, e.X and e.Y are relative to the
    ''' label, so its Location is added. For example, a click at (5,3) on a label at (200,10) gives
    ''' (205,13). Location is relative to the parent, so this is form-relative for labels placed
    ''' directly on the form.
    ''' </summary>
    Private Sub OnMouseDown(Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, L_Header2.MouseDown, L_Header.MouseDown, L_ChartSource.MouseDown, L_ManuEdi.MouseDown, L_ProjectName.MouseDown, Label17.MouseDown, Label18.MouseDown
        Dim loLocation As Point

        MouseButton = e.Button

        loLocation = CurrentPosition

        loLocation.X = e.X
        loLocation.Y = e.Y

        If TypeOf (Sender) Is Label Then
            loLocation.X += CType(Sender, Label).Location.X
            loLocation.Y += CType(Sender, Label).Location.Y
        ElseIf Sender Is L_ChartSource Then
            loLocation.X += L_ChartSource.Location.X
            loLocation.Y += L_ChartSource.Location.Y
        End If

        CurrentPosition = loLocation
    End Sub

    ''' <summary>
    ''' With the left button held, the form's top-left becomes the cursor's screen position minus
    ''' the grab point, so the grabbed spot stays under the cursor. For example, cursor (700,400)
    ''' and grab point (205,13) give Left 495 and Top 387. Other buttons do nothing.
    ''' </summary>
    Private Sub OnMouseMove(Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove, L_Header2.MouseMove, L_Header.MouseMove, L_ChartSource.MouseMove, L_ManuEdi.MouseMove, L_ProjectName.MouseMove, Label17.MouseMove, Label18.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Exit Sub
        End Select
    End Sub

    Private Sub OnMouseUp(Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp, L_Header.MouseUp, L_Header2.MouseUp, L_ProjectName.MouseUp, L_ManuEdi.MouseUp, L_ChartSource.MouseUp, Label17.MouseUp, Label18.MouseUp
        MouseButton = MouseButtons.None
    End Sub

    ''' <summary>
    ''' The status text always goes to G_StatusText and the status strip. The dialog opens only for
    ''' MsgBox_e.Show.
    ''' </summary>
    Private Sub ShowMsgBoxAndStatus(ByVal StatusText As String, ByVal ShowMsgBox As MsgBox_e, Optional ByVal HeaderText As String = "Info")
        If ShowMsgBox = MsgBox_e.Show Then
            myDialog_Info.MyMsgBox(StatusText, MsgBoxStyle.OkOnly, HeaderText, myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0F, "px")
        End If

        G_StatusText = StatusText
        TSS_Global_Status.Text = StatusText
    End Sub
#End Region

    Private Sub TB_dBScale_MouseEnter(sender As Object, e As EventArgs) Handles TB_dBScale.MouseEnter
        ' Focus on hover lets the trackbar get wheel events; leaving hands focus to the label.
        TB_dBScale.Focus()
    End Sub

    Private Sub TB_dBScale_MouseLeave(sender As Object, e As EventArgs) Handles TB_dBScale.MouseLeave
        L_dBScale.Focus()
    End Sub

    Private Sub TB_dBScale_MouseWheel(sender As Object, e As MouseEventArgs) Handles TB_dBScale.MouseWheel
        ' A wheel turn sets DeltaShadow to -1 or +1, which makes TB_dBScale_ValueChanged skip its
        ' graph update; a zero delta gives 0.
        DeltaShadow = Math.Sign(e.Delta)
    End Sub

    Private Sub TB_dBScale_Scroll(sender As Object, e As EventArgs) Handles TB_dBScale.Scroll
        TrackbarHandler(TB_dBScale, Main_ScaleShadow)
    End Sub

    Private Sub TB_dBScale_ValueChanged(sender As Object, e As EventArgs) Handles TB_dBScale.ValueChanged
        ' Mono raises ValueChanged already in InitializeComponent; Main_Load sets the scale itself.
        If DeltaShadow = 0 And Created Then
            UC_Graph1.yScaleValuesChanged(TB_dBScale.Value)
        End If
    End Sub

    ''' <summary>
    ''' Builds letters from Chr(64 + n), which gives "A" for 1 and "B" for 2. For example, on the
    ''' Input tab, an input that feeds channels 1 and 3 gives "AC".
    ''' </summary>
    Public Sub Set_CB_Sum_Channels_text()
        Const FirstChCodeForSpace As Int32 = 64
        Dim YouAre_InputOrChannel_as_String As String = ""
        Dim Sum_as_Letters_as_String As String = ""

        Select Case GlobalInputOrChannel
            Case eTabType.Input
                ' On the Input tab, lists every channel that takes GlobalInNr.
                For ChNr = 1 To NrOfAvailableChannels
                    If Is_Channel_Input_included_in_GlobalInNr(ChNr, GlobalInNr) Then Sum_as_Letters_as_String &= Chr(FirstChCodeForSpace + ChNr)
                Next

            Case eTabType.Channel
                If NewFunctionForTeldaRio_InputRouting Then
                    ' With the new routing, a routing of 0 lists no letters. Without it, channels
                    ' that share routing 0 are listed as well.
                    If Preset(0).Channel(GlobalChNr).Input_Routing > 0 Then
                        ' InNr indexes channels here and compares their routing with the current
                        ' channel's.
                        For InNr = 1 To NrOfAvailableChannels
                            If Preset(0).Channel(InNr).Input_Routing = Preset(0).Channel(GlobalChNr).Input_Routing Then Sum_as_Letters_as_String &= Chr(FirstChCodeForSpace + InNr)
                        Next
                    End If
                Else
                    For InNr = 1 To NrOfAvailableChannels
                        If Preset(0).Channel(InNr).Input_Routing = Preset(0).Channel(GlobalChNr).Input_Routing Then Sum_as_Letters_as_String &= Chr(FirstChCodeForSpace + InNr)
                    Next
                End If

        End Select
        '*************************************************************************************
        CB_Sum_Channels.Text = "Ch. Sum" & vbNewLine & Sum_as_Letters_as_String
    End Sub

    ''' <summary>
    ''' Do_Fire_in_View_CheckChanged is set False while the Checked values are written and True
    ''' again afterwards, in both tabs.
    ''' </summary>
    Public Sub HandleLinkAndViewButtons()
        Dim SelectChannels As String = ""
        Dim NrOfAvailable As Byte
        '*************************************************************************************
        Select Case GlobalInputOrChannel
            Case eTabType.Input
                L_ChartSource.ForeColor = Color.Goldenrod
                ' Chr(48 + n) gives the digit, so input 1 reads "Input 1". Only one character is
                ' produced, so this holds for inputs 1 to 9.
                L_ChartSource.Text = "Input " & Chr(48 + Communication.GlobalInNr)
                CB_Lable_Name.FlatAppearance.CheckedBackColor = Color.Goldenrod

                Do_Fire_in_View_CheckChanged = False
                Set_CB_Sum_Channels_text()
                CB_View_Channels.Text = "Channels"
                CB_View_Channels.FlatAppearance.CheckedBackColor = Color.OliveDrab
                CB_View_Channels.Checked = Ini_View_Channels

                CB_View_All_Inputs.Text = "All" & vbNewLine & "Inputs"
                CB_View_All_Inputs.FlatAppearance.CheckedBackColor = Color.Goldenrod
                CB_View_All_Inputs.Checked = Ini_View_All_Inputs
                Do_Fire_in_View_CheckChanged = True

                NrOfAvailable = NrOfAvailableInputs

                If DoNotDrawFilterCourves = False Then
                    DrawInputCourves(0, 0)
                    DrawChannelCourves(0, 0)
                    DrawSumCourves()
                End If
                '*************************************************************************************
            Case eTabType.Channel
                L_ChartSource.ForeColor = Color.OliveDrab
                ' Channel 2 reads "Channel B".
                L_ChartSource.Text = "Channel " & Chr(GlobalChNr + 64)
                CB_Lable_Name.FlatAppearance.CheckedBackColor = Color.OliveDrab
                Do_Fire_in_View_CheckChanged = False
                Set_CB_Sum_Channels_text()
                CB_View_Channels.Text = "Input"
                CB_View_Channels.FlatAppearance.CheckedBackColor = Color.Goldenrod
                CB_View_Channels.Checked = Ini_View_Inputs

                CB_View_All_Inputs.Text = "All Channels"
                CB_View_All_Inputs.FlatAppearance.CheckedBackColor = Color.OliveDrab
                CB_View_All_Inputs.Checked = Ini_View_All_Channels_with_same_Input
                Do_Fire_in_View_CheckChanged = True
                NrOfAvailable = NrOfAvailableChannels
                If DoNotDrawFilterCourves = False Then
                    DrawInputCourves(0, 0)
                    DrawChannelCourves(0, 0)
                    DrawSumCourves()
                End If
                '*************************************************************************************
        End Select

        ' Colours are set after the Checked values change: white text when checked, black
        ' otherwise. The Object from IIf is converted to Color.
        CB_View_All_Inputs.ForeColor = IIf(CB_View_All_Inputs.Checked = True, Color.White, Color.Black)
        CB_View_Channels.ForeColor = IIf(CB_View_Channels.Checked = True, Color.White, Color.Black)
        CB_Sum_Channels.ForeColor = IIf(CB_Sum_Channels.Checked = True, Color.White, Color.Black)
        CB_Lable_Name.ForeColor = IIf(CB_Lable_Name.Checked = True, Color.White, Color.Black)

    End Sub


    ''' <summary>
    ''' Inputs and channels map in the same way from link number to bit pattern. A number outside
    ''' the four cases leaves the old bits unchanged.
    ''' </summary>
    Public Sub GetLinkBits()

        Select Case GlobalInLinkNr
            Case eChLinkNr.eChLinkNrNothing
                GlobalInLinkBits = eChLinkBit.eChLinkBit____
            Case eChLinkNr.eChLinkNrAtoB
                GlobalInLinkBits = eChLinkBit.eChLinkBit__BA
            Case eChLinkNr.eChLinkNrCtoD
                GlobalInLinkBits = eChLinkBit.eChLinkBitDC__
            Case eChLinkNr.eChLinkNrAtoD
                GlobalInLinkBits = eChLinkBit.eChLinkBitDCBA
        End Select

        Select Case GlobalChLinkNr
            Case eChLinkNr.eChLinkNrNothing
                GlobalChLinkBits = eChLinkBit.eChLinkBit____
            Case eChLinkNr.eChLinkNrAtoB
                GlobalChLinkBits = eChLinkBit.eChLinkBit__BA
            Case eChLinkNr.eChLinkNrCtoD
                GlobalChLinkBits = eChLinkBit.eChLinkBitDC__
            Case eChLinkNr.eChLinkNrAtoD
                GlobalChLinkBits = eChLinkBit.eChLinkBitDCBA
        End Select
    End Sub

    Public Sub Output_Menu_Items_Project_and_RENBELIX()
        '**************************************************************
        Dim G_MasterRENBELIX_shadow As Int32 = G_MasterRENBELIX
        ' -1 means no master RENBELIX, so the mismatch hint is shown only for a loaded project with a
        ' connected master RENBELIX.
        If Project_loaded_F And Not Project_and_RENBELIX_matches_F And Not (G_MasterRENBELIX = -1) Then

            Menu_Project.ToolTipText = "RENBELIX Model do not match Project" & vbNewLine & "Action: Change RENBELIX Model"
        Else
            Menu_Project.ToolTipText = ""
        End If

        Menu_RENBELIX.Text = DSCname
        ' A negative index means there is no master. The status is appended in parentheses when
        ' the master answered from its bootloader or has older firmware.
        If G_MasterRENBELIX_shadow >= 0 Then
            If RENBELIX_Status(G_MasterRENBELIX_shadow).Reply_from_Bootloader Or RENBELIX_Status(G_MasterRENBELIX_shadow).RENBELIX_FW_is_older_than_RC1_Version Then Menu_RENBELIX.Text &= " (" & RENBELIX_Status(G_MasterRENBELIX_shadow).Status & ")"
        End If
    End Sub

    ''' <summary>
    ''' Only the five project-bound file items follow status; settings import and export and the
    ''' Project menu are always enabled. Main_Load passes False.
    ''' </summary>
    Public Sub MenuItems_forProject(ByVal status As Boolean)
        Me.Menu_File_CloseProject.Enabled = status
        Me.Menu_File_SaveProject.Enabled = status
        Me.Menu_File_SaveProjectAs.Enabled = status
        Me.Menu_File_ImportPreset.Enabled = status
        Me.Menu_File_ExportPreset.Enabled = status

        Me.Menu_File_ExportSettings.Enabled = True
        Me.Menu_File_ImportSettings.Enabled = True
        Me.Menu_Project.Enabled = True

    End Sub

End Class
