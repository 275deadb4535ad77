Imports System.Reflection
Imports LANREVIO.Filterkurven
Imports LANREVIO.Communication
Imports LANREVIO.MyHIDModule
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Jobs 6, 8, 9, 10 and 12: selecting, switching and linking in the overview, the crossover,
''' delay, limiter and gain popups of the overview, the curves of an input EQ band and a drag of its
''' marker on the graph.
''' </summary>
Public Class EditingTests
    Private Const Priv As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>The default instances of the forms, those of the UI thread.</summary>
    Private Shared ReadOnly Property Forms As Global.LANREVIO.My.MyProject.MyForms
        Get
            Return Global.LANREVIO.My.MyProject.Forms
        End Get
    End Property

    <Fact>
    Public Sub Limiter_popup_slider_sets_the_channel_limiter_and_sends_it_to_the_unit()
        SliderReachesUnit(Function(o) o.B_Ch1_Limiter, Function() Forms.PU_Limiter.TB_Threshold, 55,
                          Function() Preset(0).Channel(1).Limiter.Threshold_dB, 9D)
    End Sub

    <Fact>
    Public Sub Gain_popup_slider_sets_the_channel_gain_and_sends_it_to_the_unit()
        SliderReachesUnit(Function(o) o.B_Ch1_GainDB, Function() Forms.PU_Gain.TB_Gain, 65,
                          Function() Preset(0).Channel(1).Gain, 6.5D)
    End Sub

    <Fact>
    Public Sub Input_EQ_band_set_in_its_popup_shows_in_the_inputs_curve()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   SetInputBand(m)
                   Dim pts = m.UC_Graph1.Chart1.Series("InputSumAmp1").Points
                   Assert.InRange(Nearest(pts, 1000).YValue, 5.7, 6.3)
                   Assert.InRange(Nearest(pts, 30).YValue, -0.3, 0.3)
                   Assert.InRange(Nearest(pts, 15000).YValue, -0.3, 0.3)
                   ' Enter in an emptied box keeps the band; a bell up high keeps its width (Q 1: +4 dB an octave below).
                   Dim band As UC_SingleEQ = Forms.PU_InEQ.UC_EQ3
                   Enter(band.TB_Gain, "")
                   Enter(band.TB_Fc, "12000")
                   Ui.Pump(300)
                   Assert.Equal(6D, Preset(0).Input(1).CoeSet(3).Gain)
                   Assert.InRange(Nearest(m.UC_Graph1.Chart1.Series("InputSumAmp1").Points, 6000).YValue, 3.5, 4.5)
               End Sub)
    End Sub

    <Fact>
    Public Sub Dragging_a_band_marker_moves_its_Fc_and_gain_in_one_undo_step()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   SetInputBand(m)
                   Undo.Reset_Undo()
                   Dim area = m.UC_Graph1.Chart1.ChartAreas("ChartArea1")
                   Dim x0 = area.AxisX.ValueToPixelPosition(1000), y0 = area.AxisY.ValueToPixelPosition(6)
                   Dim x1 = area.AxisX.ValueToPixelPosition(2000), y1 = area.AxisY.ValueToPixelPosition(9)
                   ' Hovering selects the nearest band; the left button drags it.
                   Mouse(m, "OnMouseMove", MouseButtons.None, x0, y0)
                   Try
                       Mouse(m, "OnMouseDown", MouseButtons.Left, x0, y0)
                       Mouse(m, "OnMouseMove", MouseButtons.Left, (x0 + x1) / 2, (y0 + y1) / 2)
                       Ui.Pump(200)
                       Mouse(m, "OnMouseMove", MouseButtons.Left, x1, y1)
                       Ui.Pump(200)
                   Finally
                       Mouse(m, "OnMouseUp", MouseButtons.None, x1, y1)
                   End Try
                   Ui.Pump(200)
                   With Preset(0).Input(1).CoeSet(3)
                       Assert.InRange(.Fc, 1950D, 2050D)
                       Assert.InRange(.Gain, 8.5D, 9.5D)
                   End With
                   Assert.Equal(1, Undo.Undo_BackCnt)
                   m.Menu2_Undo.PerformClick()
                   Assert.Equal({1000D, 6D}, {Preset(0).Input(1).CoeSet(3).Fc, Preset(0).Input(1).CoeSet(3).Gain})
               End Sub)
    End Sub

    <Fact>
    Public Sub Select_switch_and_link_channels_in_the_overview_then_a_change_on_A_reaches_B_and_the_unit()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim o As UC_Overview = m.UC_Overview1
                   Dim hpf As Func(Of Integer, FilterRoutines.S_FilterSet) = Function(ch) Preset(0).Channel(ch).CoeSet(7)
                   Dim u = PlugWithRemoteControl(m)
                   Try
                       UserClick(o.B_In2)
                       Assert.Equal({CLng(eTabType.Input), 2L}, {CLng(GlobalInputOrChannel), GlobalInNr})
                       Assert.Equal("Input 2", m.L_ChartSource.Text)
                       UserClick(o.B_Ch1)
                       Assert.Equal({CLng(eTabType.Channel), 1L}, {CLng(GlobalInputOrChannel), GlobalChNr})
                       Dim before As Boolean = hpf(1).OnOff
                       UserClick(o.CB_Ch1_HPFOnOff)
                       Ui.Pump(200)
                       Assert.NotEqual(before, hpf(1).OnOff)
                       UserClick(o.CB_Ch1_HPFOnOff)
                       Ui.Pump(200)
                       Assert.Equal(before, hpf(1).OnOff)

                       UserClick(o.B_LinkAB)
                       Assert.True(o.B_LinkAB.Checked)
                       UserClick(o.B_Ch1_HPF)
                       Enter(Forms.PU_Filter_HPF.TB_Fc, "5000")
                       Ui.Pump(300)
                       Assert.Equal({5000D, 5000D}, {hpf(1).Fc, hpf(2).Fc})
                       Assert.Contains("5.0 kHz", o.B_Ch2_HPF.MyText)
                       ReadBack(m)
                       Assert.Equal(5000D, hpf(2).Fc)
                   Finally
                       If o.B_LinkAB.Checked Then UserClick(o.B_LinkAB)
                       DeviceManagement.Unplug(u)
                       Ui.Pump(500)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub HPF_popup_sets_type_slope_and_Fc_of_channel_A_its_curve_and_the_unit()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugWithRemoteControl(m)
                   Try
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
                       ' Selecting channel B with the popup open reopens it on B's high-pass band.
                       UserClick(m.UC_Overview1.B_Ch2)
                       Assert.Equal({"Channel B - HPF", "7"}, {popup.L_Header.Text, CStr(ChartVar.FilterNrLast)})
                       ReadBack(m)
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
                   ' The popup names the unit of the input it opens for.
                   UserClick(popup.CB_ms)
                   UserClick(m.UC_Overview1.B_In2_Delay)
                   Assert.Equal("Delay [m]", popup.L_DelayValue.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' With remote control on, opens a channel A popup from the overview, moves its slider as the
    ''' user does and reads the value back from the unit.
    ''' </summary>
    Private Sub SliderReachesUnit(button As Func(Of UC_Overview, Control), slider As Func(Of MyTrackBar), position As Integer,
                                  value As Func(Of Decimal), expected As Decimal)
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugWithRemoteControl(m)
                   Try
                       UserClick(button(m.UC_Overview1))
                       slider().Value = position
                       Ui.Pump(300)
                       Assert.Equal(expected, value())
                       ReadBack(m)
                       Assert.Equal(expected, value())
                   Finally
                       DeviceManagement.Unplug(u)
                       Ui.Pump(500)
                   End Try
               End Sub)
    End Sub

    ''' <summary>Plugs a 4.4 PRO and switches remote control on, as the user does.</summary>
    Private Function PlugWithRemoteControl(m As Main) As SimulatedUnit
        Main_Funktionen.Clear_SettingsModified_F()
        Dim u = DeviceManagement.Plug("4.4PRO")
        Dim t0 = Now
        Do
            Ui.Pump(50)
        Loop Until (G_MasterRENBELIX >= 0 AndAlso G_NrOfConnectedDSCs > 0) OrElse Now > t0.AddSeconds(10)
        UserClick(m.CB_RC_OnOff)
        Ui.Pump(500)
        Assert.True(G_RemoteControlOn_F)
        Return u
    End Function

    ''' <summary>Remote control off, then Read settings brings back what the unit got.</summary>
    Private Sub ReadBack(m As Main)
        UserClick(m.CB_RC_OnOff)
        SeuerElemente.SetPresetToDefault(0)
        m.Menu_RENBELIX_ReadSettings.PerformClick()
    End Sub

    ''' <summary>
    ''' Input 1, band 3 (a Bell) to 1 kHz and +6 dB in the input EQ popup, switched on there and
    ''' in the overview, as the user types them.
    ''' </summary>
    Private Sub SetInputBand(m As Main)
        SeuerElemente.SetPresetToDefault(0)
        SeuerElemente.Send_PresetToSteuerelemente(0)
        UserClick(m.UC_Overview1.B_In1_EQ)
        Dim band As UC_SingleEQ = Forms.PU_InEQ.UC_EQ3
        UserClick(band.CB_OnOff)
        Enter(band.TB_Fc, "1000")
        Enter(band.TB_Gain, "6")
        UserClick(m.UC_Overview1.CB_In1_EQOnOff)
        Ui.Pump(300)
    End Sub

    Private Shared Sub Enter(tb As TextBox, text As String)
        tb.Text = text
        GetType(Control).GetMethod("OnKeyPress", Priv).Invoke(tb, {New KeyPressEventArgs(ChrW(Keys.Enter))})
    End Sub

    ''' <summary>A click of the user: a check box toggles, then Click runs.</summary>
    Private Shared Sub UserClick(c As Control)
        GetType(Control).GetMethod("OnClick", Priv).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>A mouse event on the graph with the buttons held (Mono's mouse state).</summary>
    Private Shared Sub Mouse(m As Main, method As String, held As MouseButtons, x As Double, y As Double)
        Type.GetType("System.Windows.Forms.XplatUIX11, System.Windows.Forms").GetField("MouseState", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, held)
        GetType(Control).GetMethod(method, Priv).Invoke(m.UC_Graph1.Chart1, {New MouseEventArgs(held, 1, CInt(x), CInt(y), 0)})
    End Sub

    Private Shared Function Nearest(points As IEnumerable(Of DataPoint), hz As Double) As DataPoint
        Return points.OrderBy(Function(p) Math.Abs(Math.Log10(p.XValue / hz))).First()
    End Function
End Class
