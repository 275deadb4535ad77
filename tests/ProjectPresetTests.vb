Imports System.Reflection
Imports LANREVIO.Filterkurven
Imports LANREVIO.Communication
Imports LANREVIO.MyHIDModule

''' <summary>
''' Jobs 2, 3, 4 and 14: Close with its save prompt, File > New project, Save, Import preset and
''' Export settings, and a project preset's own load, copy and rename.
''' </summary>
Public Class ProjectPresetTests
    ''' <summary>
    ''' These flags reach Main's field MB, ToolStripItem.OnMouseUp and the private fields of the
    ''' file dialog.
    ''' </summary>
    Private Const Priv As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    <Fact>
    Public Sub New_project_offers_the_models_and_takes_the_chosen_one()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim file As String = Nothing
                   ' Index 1 of the offered list is picked, and the list is expected to hold six
                   ' models.
                   Assert.Equal(6, NewProject(m, 1, file))    ' RENBELIX2.2-PRO

                   Assert.Equal(RENBELIX_Model_e.RENBELIX_2_2_PRO, Project_RENBELIX_Model)
                   ' The program appends the model's extension, here ".22p", to the name given in
                   ' the save dialog.
                   Assert.True(IO.File.Exists(file & ".22p"))
                   Assert.Equal("New Project done", m.TSS_Global_Status.Text)
                   ' The next new project, a 4.4 PRO, is saved with default presets; its channels C and D
                   ' get their high-pass corners of 100 and 20 Hz.
                   SetPreset(m, 4, "Stale", -2D)
                   ' NewProject assigns file a fresh temporary name, and model index 3 is expected
                   ' to give ".44p".
                   NewProject(m, 3, file)
                   ' Preset 4 was renamed "Stale" only in memory, so its absence shows the new
                   ' file was written from default presets.
                   Assert.DoesNotContain("Stale", IO.File.ReadAllText(file & ".44p"))
                   Assert.Equal({100D, 20D}, {Preset(1).Channel(3).CoeSet(7).Fc, Preset(1).Channel(4).CoeSet(7).Fc})
                   ' A project saved where the decimal mark is a comma opens here too, with its values.
                   SetPreset(m, 2, "Comma", -3.5D)
                   m.Menu_File_SaveProject.PerformClick()
                   ' Gain is zeroed after the save, so -3.5 can only come back from the file.
                   Preset(2).Channel(1).Gain = 0D
                   ' The regex turns a value such as ="-3.5" into ="-3,5". The lookbehind leaves
                   ' an attribute named version untouched, and the file is written back as UTF-16.
                   IO.File.WriteAllText(file & ".44p", Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(file & ".44p"), "(?<!version)=""(-?\d+)\.(\d+)""", "=""$1,$2"""), Text.Encoding.Unicode)
                   ' AnswerFile is set before the click: its timer fills in the path once the
                   ' dialog form shows.
                   AnswerFile(m.OpenFileDialog1, file & ".44p")
                   m.Menu_File_OpenProject.PerformClick()
                   Assert.StartsWith("Open Project '", m.TSS_Global_Status.Text)
                   Assert.Equal(-3.5D, Preset(2).Channel(1).Gain)
               End Sub)
    End Sub

    <Fact>
    Public Sub Import_preset_lists_the_presets_of_a_saved_project_and_imports_one_under_the_new_name()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   NewProject(m, 3)
                   SetPreset(m, 5, "Live", -3.5D)
                   AnswerFile(m.SaveFileDialog1, TempFile("import"))
                   m.Menu_File_SaveProjectAs.PerformClick()
                   ' Zeroing the gain here means the import must read it from the file.
                   Preset(5).Channel(1).Gain = 0D    ' the import must take it from the file

                   Dim offered As New List(Of String)
                   Ui.Answer(Of myDialog_Select2Preset)(
                       Sub(d)
                           ' The offered entries are recorded before choosing; they are "nr: name"
                           ' texts as SetPreset wrote them.
                           offered.AddRange(d.PresetNrFrom.Items.Cast(Of String))
                           d.PresetNrFrom.SelectedItem = "5: Live"
                           ' By the assertions below, index 6 lands in preset 7, so this list
                           ' starts at preset 1.
                           d.PresetNrTo.SelectedIndex = 6
                           d.NewPresetName.Text = "Imported"
                           d.OK.PerformClick()
                       End Sub)
                   ' After Save As, G_Filename is expected to hold the file just written, so the
                   ' import reads that project.
                   AnswerFile(m.OpenFileDialog1, File.G_Filename)
                   m.Menu_File_ImportPreset.PerformClick()

                   Assert.Contains("5: Live", offered)
                   Assert.Equal("Imported", Preset(7).Name)
                   Assert.Equal(-3.5D, Preset(7).Channel(1).Gain)
                   Assert.Equal("7: Imported", m.MenuItem_Project_Get_Name(7))
               End Sub)
    End Sub

    <Fact>
    Public Sub Copy_from_a_project_presets_menu_copies_it_to_the_chosen_slot()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   NewProject(m, 3)
                   SetPreset(m, 2, "Src", -2.5D)
                   Ui.Answer(Of myDialog_CopyPreset)(
                       Sub(d)
                           ' Here index 9 is preset 9, so this list starts at preset 0.
                           d.PresetNrTo.SelectedIndex = 9
                           d.TB_NewPresetName.Text = "Copy"
                           d.OK.PerformClick()
                       End Sub)
                   PresetButton(m, 2, "copy")

                   Assert.Equal("Copy", Preset(9).Name)
                   Assert.Equal(-2.5D, Preset(9).Channel(1).Gain)
                   Assert.Equal("9: Copy", m.MenuItem_Project_Get_Name(9))
                   ' A copy leaves the source preset's name unchanged.
                   Assert.Equal("Src", Preset(2).Name)
               End Sub)
    End Sub

    <Fact>
    Public Sub Rename_from_a_project_presets_menu_renames_that_preset()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   NewProject(m, 3)
                   SetPreset(m, 4, "Old", 0D)
                   Dim shown As String = Nothing
                   Ui.Answer(Of myDialog_StoreRenamePreset)(
                       Sub(d)
                           ' The dialog's text is captured before it is changed, to check that it
                           ' opened on preset 4.
                           shown = d.PresetList.Text
                           d.NewPresetName.Text = "Renamed"
                           d.OK.PerformClick()
                       End Sub)
                   PresetButton(m, 4, "rename")

                   Assert.Equal("4: Old", shown)
                   Assert.Equal("Renamed", Preset(4).Name)
                   Assert.Equal("4: Renamed", m.MenuItem_Project_Get_Name(4))
               End Sub)
    End Sub

    <Fact>
    Public Sub Cancel_at_the_close_prompt_keeps_the_program_working_and_No_closes_it_without_saving()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   NewProject(m, 3)
                   Dim projectFile As String = File.G_Filename
                   ' These are the project's bytes straight after New project, used to prove that
                   ' No writes nothing.
                   Dim saved As Byte() = IO.File.ReadAllBytes(projectFile)
                   SetPreset(m, 4, "Four", -2D)
                   ' The project is marked modified so that Exit stops at the save prompt.
                   Main_Funktionen.Set_ProjectModified_F()
                   m.UC_Volume1.ReleaseBargraph = True    ' the level meter runs
                   Ui.Answer(Of myDialog_Info)(Sub(d) d.Cancle.PerformClick())
                   m.Menu_File_Exit.PerformClick()

                   Assert.False(m.IsDisposed)
                   Main_Funktionen.Clear_SettingsModified_F()
                   PresetButton(m, 4, "")
                   Assert.Equal("Load Preset 'Four' done", m.TSS_Global_Status.Text)
                   ' Loading preset 4 is expected to put its gain, -2, into the working preset 0.
                   Assert.Equal(-2D, Preset(0).Channel(1).Gain)
                   Assert.True(m.UC_Volume1.ReleaseBargraph)
                   m.UC_Volume1.ReleaseBargraph = False

                   Ui.Answer(Of myDialog_Info)(Sub(d) d.No.PerformClick())
                   m.Menu_File_Exit.PerformClick()
                   Assert.True(m.IsDisposed)
                   ' Identical bytes show that the modified project was not saved on No.
                   Assert.Equal(saved, IO.File.ReadAllBytes(projectFile))
               End Sub)
    End Sub

    <Fact>
    Public Sub Export_settings_then_Save_writes_the_open_project_once_and_leaves_the_settings_file()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   NewProject(m, 3)
                   Dim projectFile As String = File.G_Filename
                   Ui.Answer(Of myDialog_StoreRenamePreset)(
                       Sub(d)
                           d.NewPresetName.Text = "Stage"
                           d.OK.PerformClick()
                       End Sub)
                   AnswerFile(m.SaveFileDialog1, TempFile("settings"))
                   m.Menu_File_ExportSettings.PerformClick()
                   Assert.Equal("Export Settings done", m.TSS_Global_Status.Text)
                   ' G_Filename now names the settings file, which is why projectFile was captured
                   ' before the export.
                   Dim settingsFile As String = File.G_Filename
                   Dim exported As String = IO.File.ReadAllText(settingsFile)

                   SetPreset(m, 4, "Changed", -2D)
                   m.Menu_File_SaveProject.PerformClick()

                   Assert.Equal("Save Project done", m.TSS_Global_Status.Text)
                   Assert.Contains("Changed", IO.File.ReadAllText(projectFile))
                   Assert.Equal(exported, IO.File.ReadAllText(settingsFile))
                   ' Null entries are skipped. Among the recent projects with this file name,
                   ' exactly one entry, projectFile, may appear.
                   Assert.Equal({projectFile}, File.RecentProjectsFilename.Where(Function(f) f IsNot Nothing AndAlso f.EndsWith(IO.Path.GetFileName(projectFile))))
               End Sub)
    End Sub

    ''' <summary>File > New project with the offered model at index model; returns how many were offered.</summary>
    Private Function NewProject(m As Main, model As Integer, Optional ByRef file As String = Nothing) As Integer
        Dim offered As Integer
        ' This clears the project-modified flag left by earlier tests on the shared main window.
        Main_Funktionen.Project_modified_F = False
        ' The caller gets the name without an extension; the program adds the model's extension
        ' when it saves.
        file = TempFile("project")
        Ui.Answer(Of myDialog_SelectRENBELIX)(
            Sub(d)
                offered = d.PresetNr.Items.Count
                ' model is an index into the offered list, not an enum value.
                d.PresetNr.SelectedIndex = model
                d.OK.PerformClick()
            End Sub)
        AnswerFile(m.SaveFileDialog1, file)
        m.Menu_File_NewProject.PerformClick()
        Return offered
    End Function

    ''' <summary>Gives project preset nr a name, channel A's gain and its menu text.</summary>
    Private Sub SetPreset(m As Main, nr As Integer, name As String, gain As Decimal)
        ' The slot is reset to defaults first, so values left there by earlier tests do not carry
        ' over.
        SeuerElemente.SetPresetToDefault(nr)
        Preset(nr).Name = name
        Preset(nr).Channel(1).Gain = gain
        ' The menu text takes the form "nr: name", which the dialogs list and
        ' MenuItem_Project_Get_Name returns.
        m.MenuItem_Project_Set_Name(nr, nr & ": " & name, "")
    End Sub

    ''' <summary>
    ''' Releases the left button over the "copy" or "rename" button that MyRenderer draws in preset
    ''' nr's menu item (81 and 50 pixels left of its end), or for "" over its name, which loads it;
    ''' MouseDown would keep the button in MB.
    ''' </summary>
    Private Sub PresetButton(m As Main, nr As Integer, button As String)
        Dim item As ToolStripItem = m.Menu_Project.DropDownItems(nr & ":Preset")
        m.Menu_Project.ShowDropDown()
        item.Select()
        ' Worked numbers: copy gives Right - 81 + 8 = Right - 73, rename gives Right - 42, and
        ' loading gives Left + 30. The +8 lands 8 pixels inside the button's left edge, and y is 5
        ' pixels below the item's top.
        Dim x As Integer = If(button = "", item.Bounds.Left + 30, item.Bounds.Right - If(button = "copy", 81, 50) + 8)
        ' The real pointer is moved there, converted from drop-down coordinates to screen
        ' coordinates.
        Cursor.Position = m.Menu_Project.DropDown.PointToScreen(New Point(x, item.Bounds.Top + 5))
        m.Menu_Project.DropDown.Refresh()
        GetType(Main).GetField("MB", Priv).SetValue(m, MouseButtons.Left)
        GetType(ToolStripItem).GetMethod("OnMouseUp", Priv).Invoke(item, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        m.Menu_Project.HideDropDown()
    End Sub

    ''' <summary>A new file name in the tests' own folder (Ui makes it).</summary>
    Private Function TempFile(name As String) As String
        ' This is the per-process folder that Ui.Start creates; eight hex digits of a new GUID
        ' keep names apart between calls.
        Return IO.Path.Combine(IO.Path.GetTempPath(), "lanrevio-tests-" & Process.GetCurrentProcess().Id, name & "-" & Guid.NewGuid().ToString("N").Substring(0, 8))
    End Function

    ''' <summary>Answers the next showing of Mono's file dialog d (a form of its own) with the path.</summary>
    Private Sub AnswerFile(d As FileDialog, path As String)
        ' The file dialog shows a form held in CommonDialog's private field "form", and that
        ' form's visibility tells when the dialog is up.
        Dim form As Form = GetType(CommonDialog).GetField("form", Priv).GetValue(d)
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                ' The timer ticks every 50 ms until the form shows, then stops and disposes
                ' itself, so it answers only once.
                If Not form.Visible Then Exit Sub
                tm.Stop()
                tm.Dispose()
                ' The path is typed into the file-name box and the open/save button is pressed, as
                ' a user would do.
                CType(GetType(FileDialog).GetField("fileNameComboBox", Priv).GetValue(d), ComboBox).Text = path
                CType(GetType(FileDialog).GetField("openSaveButton", Priv).GetValue(d), Button).PerformClick()
            End Sub
        tm.Start()
    End Sub
End Class
