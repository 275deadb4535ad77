Imports System.Reflection
Imports LANREVIO.MyHIDModule
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Jobs 8, 9 and 23: the crossover popup of the overview, the input delay popup and the options of
''' the Info menu.
''' </summary>
Public Class PopupTests
    Private Const Priv As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly Property Forms As Global.LANREVIO.My.MyProject.MyForms
        Get
            Return Global.LANREVIO.My.MyProject.Forms
        End Get
    End Property

    <Fact>
    Public Sub HPF_popup_sets_type_slope_and_Fc_of_channel_A_its_curve_and_the_unit()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Main_Funktionen.Clear_SettingsModified_F()
                   Dim u = DeviceManagement.Plug("4.4PRO")
                   Try
                       Dim t0 = Now
                       Do
                           Ui.Pump(50)
                       Loop Until (G_MasterRENBELIX >= 0 AndAlso G_NrOfConnectedDSCs > 0) OrElse Now > t0.AddSeconds(10)
                       UserClick(m.CB_RC_OnOff)
                       Ui.Pump(500)
                       Assert.True(G_RemoteControlOn_F)
                       If Not Preset(0).Channel(1).CoeSet(7).OnOff Then UserClick(m.UC_Overview1.CB_Ch1_HPFOnOff)
                       UserClick(m.UC_Overview1.B_Ch1_HPF)
                       Dim popup As PU_Filter_HPF = Forms.PU_Filter_HPF
                       ' One at a time, as the user does: each edit goes to the unit on its own.
                       For Each edit As Action In {Sub() UserClick(popup.CB_LW), Sub() UserClick(popup.CB_12dB), Sub() Enter(popup.TB_Fc, "200")}
                           edit()
                           Ui.Pump(300)
                       Next
                       Dim expected = {CInt(FilterRoutines.eFilterAndEQCharacteristic.Linkwitz), 1, 200}
                       Dim stored = Function() {CInt(Preset(0).Channel(1).CoeSet(7).Type), CInt(Preset(0).Channel(1).CoeSet(7).Slope), CInt(Preset(0).Channel(1).CoeSet(7).Fc)}
                       Assert.Equal(expected, stored())
                       ' A 12 dB Linkwitz high pass: -6 dB at Fc, about -24.6 dB two octaves below, flat a decade above.
                       Dim pts = m.UC_Graph1.Chart1.Series("SingleChannel1").Points
                       Assert.InRange(Nearest(pts, 200).YValue, -7.0, -5.0)
                       Assert.InRange(Nearest(pts, 50).YValue, -27.0, -22.0)
                       Assert.InRange(Nearest(pts, 2000).YValue, -0.5, 0.5)
                       ' Remote control off, Read settings brings back what the unit got.
                       UserClick(m.CB_RC_OnOff)
                       SeuerElemente.SetPresetToDefault(0)
                       m.Menu_RENBELIX_ReadSettings.PerformClick()
                       Assert.Equal(expected, stored())
                   Finally
                       DeviceManagement.Unplug(u)
                       Ui.Pump(500)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Delay_popup_converts_metres_to_ms_feet_and_samples_and_stores_the_delay()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   UserClick(m.UC_Overview1.B_In1_Delay)
                   Dim popup As PU_Delay_In = Forms.PU_Delay_In
                   UserClick(popup.CB_meter)
                   Enter(popup.TB_Delay, "5")
                   Ui.Pump(300)
                   ' 5 m / (0.343 m/ms / 48 samples/ms) = 699.7, snapped to 700 samples: 5.002 m,
                   ' 16.411 ft, 14.583 ms.
                   Assert.Equal({"5.0", "5.0 Meter", "16.4 Feet", "14.6 ms", "700 S"},
                                {popup.TB_Delay.Text, popup.CB_meter.MyText, popup.CB_feet.MyText, popup.CB_ms.MyText, popup.CB_Sample.MyText})
                   Assert.Equal(14.583D, Math.Round(Preset(0).Input(1).Delay.ms, 3))
               End Sub)
    End Sub

    <Fact>
    Public Sub Expert_menu_shows_Write_settings_and_the_Info_options_survive_a_restart()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim options = {m.Menu_Info_ExpertMenu, m.Menu_Info_RemeberSettings, m.Menu_Multiple_Input_Routing, m.Menu_Info_AutoLevels}
                   Dim was = options.Select(Function(o) o.Checked).ToArray()
                   Dim speed As Integer = m.Menu_Info_LevelSpeed.SelectedIndex
                   Try
                       ' Write settings shows exactly while the expert menu is on.
                       For Each expert In {Not was(0), was(0)}
                           m.Menu_Info_ExpertMenu.PerformClick()
                           Assert.Equal({expert, expert}, {m.Menu_Info_ExpertMenu.Checked, m.Menu_RENBELIX_WriteSettings.Available})
                       Next
                       Dim saved = was.Select(Function(c) Not c).ToArray()
                       For i = 0 To 3 : options(i).Checked = saved(i) : Next
                       m.Menu_Info_LevelSpeed.SelectedIndex = 2
                       File.SaveIni_XML()
                       For i = 0 To 3 : options(i).Checked = Not saved(i) : Next
                       m.Menu_Info_LevelSpeed.SelectedIndex = 1
                       Assert.True(File.LoadIni_XML())
                       Assert.Equal(saved, options.Select(Function(o) o.Checked).ToArray())
                       Assert.Equal(2, m.Menu_Info_LevelSpeed.SelectedIndex)
                   Finally
                       For i = 1 To 3 : options(i).Checked = was(i) : Next
                       m.Menu_Info_LevelSpeed.SelectedIndex = speed
                       If m.Menu_Info_ExpertMenu.Checked <> was(0) Then m.Menu_Info_ExpertMenu.PerformClick()
                       File.SaveIni_XML()
                   End Try
               End Sub)
    End Sub

    Private Shared Sub Enter(tb As TextBox, text As String)
        tb.Text = text
        GetType(Control).GetMethod("OnKeyPress", Priv).Invoke(tb, {New KeyPressEventArgs(ChrW(Keys.Enter))})
    End Sub

    ''' <summary>A click of the user: a check box toggles, then Click runs.</summary>
    Private Shared Sub UserClick(c As Control)
        GetType(Control).GetMethod("OnClick", Priv).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Nearest(points As IEnumerable(Of DataPoint), hz As Double) As DataPoint
        Return points.OrderBy(Function(p) Math.Abs(Math.Log10(p.XValue / hz))).First()
    End Function
End Class
