Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Jobs 1 and 23: the start, a second copy, and the Info menu's options in the settings file.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_opens_Main_and_its_Load_runs_to_the_end_without_a_unit()
        Ui.Run(Sub()
                   Dim app As New Global.LANREVIO.My.MyApplication()
                   ' OnCreateMainForm is called as startup would call it, without running the
                   ' application's loop; the MainForm it sets is then read back through
                   ' reflection.
                   GetType(Global.LANREVIO.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
                   Dim mainForm As Object = GetType(WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
                   ' The startup form must be the default instance My.Forms.Main, the same one the
                   ' other tests use.
                   Assert.Same(Global.LANREVIO.My.MyProject.Forms.Main, mainForm)

                   Dim m As Main = Ui.MainWindow()
                   ' SetToolTip is among the last steps of Main_Load.
                   Assert.NotEqual("", m.ToolTipMain.GetToolTip(m.UC_Graph1))
                   ' The three status texts are only written to the test log and are not asserted.
                   Console.WriteLine("STATUS:" & m.TSS_Global_Status.Text & "|" & m.TSS_PresetName.Text & "|" & m.TSS_RENBELIX_Status.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_second_copy_of_the_program_closes_itself()
        ' The program starts in its own mono process, and the eight-second wait lets the first
        ' copy finish starting before the second begins.
        Dim first As Process = Process.Start(Copy())
        Try
            Threading.Thread.Sleep(8000)
            Dim second As Process = Process.Start(Copy())
            ' The second copy must exit by itself within 30 s while the first keeps running.
            Assert.True(second.WaitForExit(30000), "the second copy still runs")
            Assert.False(first.HasExited, "the first copy closed")
        Finally
            If Not first.HasExited Then first.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Expert_menu_shows_Write_settings_and_the_Info_options_survive_a_restart()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   ' Index 0 is the expert menu, which the Finally block restores by clicking
                   ' rather than by setting Checked.
                   Dim options = {m.Menu_Info_ExpertMenu, m.Menu_Info_RemeberSettings, m.Menu_Multiple_Input_Routing, m.Menu_Info_AutoLevels}
                   Dim was = options.Select(Function(o) o.Checked).ToArray()
                   Dim speed As Integer = m.Menu_Info_LevelSpeed.SelectedIndex
                   Try
                       ' Write settings shows exactly while the expert menu is on.
                       For Each expert In {Not was(0), was(0)}
                           m.Menu_Info_ExpertMenu.PerformClick()
                           Assert.Equal({expert, expert}, {m.Menu_Info_ExpertMenu.Checked, m.Menu_RENBELIX_WriteSettings.Available})
                       Next
                       ' Saving the inverted states makes a load that changed nothing fail the
                       ' check.
                       Dim saved = was.Select(Function(c) Not c).ToArray()
                       For i = 0 To 3 : options(i).Checked = saved(i) : Next
                       m.Menu_Info_LevelSpeed.SelectedIndex = 2
                       File.SaveIni_XML()
                       ' Opposite values are set before loading, so the expected ones can only
                       ' come from the file.
                       For i = 0 To 3 : options(i).Checked = Not saved(i) : Next
                       m.Menu_Info_LevelSpeed.SelectedIndex = 1
                       Assert.True(File.LoadIni_XML())
                       Assert.Equal(saved, options.Select(Function(o) o.Checked).ToArray())
                       Assert.Equal(2, m.Menu_Info_LevelSpeed.SelectedIndex)
                   Finally
                       ' Options 1 to 3 and the speed are restored directly, and the expert menu
                       ' through its click. The settings file is then saved with the original
                       ' state.
                       For i = 1 To 3 : options(i).Checked = was(i) : Next
                       m.Menu_Info_LevelSpeed.SelectedIndex = speed
                       If m.Menu_Info_ExpertMenu.Checked <> was(0) Then m.Menu_Info_ExpertMenu.PerformClick()
                       File.SaveIni_XML()
                   End Try
               End Sub)
    End Sub

    ''' <summary>The program as a process of its own.</summary>
    Private Shared Function Copy() As ProcessStartInfo
        ' The assembly path is quoted so that spaces survive, and mono is started directly rather
        ' than through the shell.
        Return New ProcessStartInfo("mono", ControlChars.Quote & GetType(Main).Assembly.Location & ControlChars.Quote) With {.UseShellExecute = False}
    End Function
End Class
