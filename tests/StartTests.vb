Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Public Class StartTests

    <Fact>
    Public Sub Start_opens_Main_and_its_Load_runs_to_the_end_without_a_unit()
        Ui.Run(Sub()
                   Dim app As New Global.LANREVIO.My.MyApplication()
                   GetType(Global.LANREVIO.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
                   Dim mainForm As Object = GetType(WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
                   Assert.Same(Global.LANREVIO.My.MyProject.Forms.Main, mainForm)

                   Dim m As Main = Ui.MainWindow()
                   ' SetToolTip is among the last steps of Main_Load.
                   Assert.NotEqual("", m.ToolTipMain.GetToolTip(m.UC_Graph1))
                   Console.WriteLine("STATUS:" & m.TSS_Global_Status.Text & "|" & m.TSS_PresetName.Text & "|" & m.TSS_RENBELIX_Status.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_second_copy_of_the_program_closes_itself()
        Dim first As Process = Process.Start(Copy())
        Try
            Threading.Thread.Sleep(8000)
            Dim second As Process = Process.Start(Copy())
            Assert.True(second.WaitForExit(30000), "the second copy still runs")
            Assert.False(first.HasExited, "the first copy closed")
        Finally
            If Not first.HasExited Then first.Kill()
        End Try
    End Sub

    ''' <summary>The program as a process of its own.</summary>
    Private Shared Function Copy() As ProcessStartInfo
        Return New ProcessStartInfo("mono", ControlChars.Quote & GetType(Main).Assembly.Location & ControlChars.Quote) With {.UseShellExecute = False}
    End Function
End Class
