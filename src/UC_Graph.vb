''' <summary>
''' Draws the input and channel EQ and filter curves on a chart and lets the mouse select and edit
''' their bands. With no button held, each mouse move scans for the band marker nearest the pointer
''' and highlights it. A drag edits that band from values frozen at MouseDown: the left button moves
''' Fc and gain, the right button changes Q or the channel gain. The wheel nudges gain or Fc, chosen
''' by G_Winkel. ChartVar.FilterNrLast holds the selected band (0 for none) and is shared by the
''' mouse handlers and other modules. InitMe must run first, because every other method finds the
''' chart series by the names it creates.
''' </summary>
Public Class UC_Graph
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Members take values from 0 in declaration order, so eChNrA is 0 and eChNrD is 3.
    ''' </summary>
    Public Enum GlobalChNr_te
        eChNrA
        eChNrB
        eChNrC
        eChNrD
    End Enum

    ''' <summary>
    ''' G_Mouse_Button_Pressed is True from MouseDown until MouseUp. G_Winkel is written by
    ''' Calculate_Winkel_zur_Maus, and the wheel reads it to choose between changing gain and
    ''' changing Fc.
    ''' </summary>
    Public G_Mouse_Button_Pressed As Boolean,
    G_Winkel As Double

    ''' <summary>
    ''' Values stored in MauseState by the handlers: Enter on MouseEnter, MoveWithButton on
    ''' MouseDown, JustMove on MouseUp, and Leave when the pointer is found outside the chart.
    ''' </summary>
    Enum MouseinGraphState
        Enter   'Mouse moves from other Object or Window into Chart region (startpoint)
        Leave   'Mouse leaves the Chart Region
        MoveWithButton  'Mouse moves with Button pressed
        JustMove    'Mouse moves only
    End Enum

    ''' <summary>
    ''' The *_Freeze fields are captured in Chart1_MouseDown, and the *_Delta fields are updated on
    ''' each MouseMove. A drag sets each value to its freeze plus its delta, so the result depends
    ''' only on the total distance dragged. The Fc_Hz_Linear fields hold log10 of Hz; for example, a
    ''' frozen Fc of 1000 Hz is stored as 3. ChGain_Freeze is in dB, not in the ×10 units of
    ''' ArrayChannel.GainValue.
    ''' </summary>
    Dim Gain_Freeze As Single,
        ChGain_Freeze As Single,
        Q_Index_Freeze As Long,
        Gain_Index_Freeze As Long,
        Freq_Hz As Single,
        Freq_Hz_Delta As Single,
        Freq_Hz_Freeze As Single,
        Fc_Hz_Linear As Single,
        Fc_Hz_Linear_Delta As Single,
        Fc_Hz_Linear_Freeze As Single,
        Amp_dB As Single,
        Amp_dB_Delta As Single,
        Amp_dB_Freeze As Single

    ''' <summary>
    ''' Pointer position in chart pixels from the last MouseMove. GetDeltaXY and
    ''' Calculate_Winkel_zur_Maus measure from this point.
    ''' </summary>
    Private Mouse_Moved As Boolean,
        PointMouse_x As Double,
        PointMouse_y As Double

    Private MauseState As MouseinGraphState 'Mouse ist im Diagramm ein oder ausgetreten

    ''' <summary>
    ''' During a scan, G_DeltaXY is the smallest marker distance in pixels found so far and
    ''' G_FilterNr is the band it belongs to. G_Closest_ChNr is the channel that band belongs to
    ''' when the overview link is on; otherwise it stays GlobalChNr.
    ''' </summary>
    Dim G_DeltaXY, G_DeltaXYNew As Double,
        G_FilterNr As Long,
        G_Closest_ChNr As Byte

    ''' <summary>
    ''' Graph_Value_Changed is cleared at MouseDown and set by Graph_Change_Value when a write
    ''' really changes a value. MouseUp reads it to decide whether to request an undo step.
    ''' </summary>
    Private Graph_Value_Changed, FirstEntry As Boolean
    ''' <summary>
    ''' Indexed by Main.TB_dBScale.Value in Change_Y2_Scaling; each entry is the half-range of the
    ''' axis in dB. Its contents are the same as ScaleValues.
    ''' </summary>
    Private ScaleValues_Array() As Integer = New Integer() {0, 12, 15, 18, 21, 24, 30, 36, 42, 48}

    ''' <summary>
    ''' Raised on every mouse move with the pointer's frequency and level, and with (0, 0) once the
    ''' pointer has left the chart.
    ''' </summary>
    Public Event FreqAndAmp2(ByVal Freq As Double, ByVal Amp As Double)

    ''' <summary>
    ''' G_FilterNr_changed_F is set True in Find_the_next_Filter whenever the selected band changes.
    ''' </summary>
    Dim Old_Mouse_X, Old_Mouse_Y As Integer
    Dim G_Winkel_old As Double,
        G_Winkel_changed_F, G_FilterNr_changed_F As Boolean

    Sub DoRaiseEvent()
        ' Rounds the frequency to whole Hz and the level to 0.1 dB; for example, 1234.56 Hz and
        ' -3.46 dB are sent as 1235 and -3.5.
        RaiseEvent FreqAndAmp2(Math.Round(Freq_Hz, 0), Math.Round(Amp_dB, 1))
    End Sub

    ''' <summary>
    ''' Records EQNr as the selected band even when it belongs to the other tab, but redraws only
    ''' when InOrCh matches the tab shown. With Leave set, the redraw clears the selection again.
    ''' </summary>
    Sub SingleEQDemandsGraph(ByVal EQNr As Byte, ByVal Leave As Boolean, ByVal InOrCh As Byte)
        ChartVar.FilterNrLast = EQNr
        If GlobalInputOrChannel = InOrCh Then Set_EQ_Line_and_Lable_Attributes(Leave)
    End Sub

    ''' <summary>
    ''' Shows the selected band (ChartVar.FilterNrLast) of the current tab with its series and
    ''' label highlighted and every other band in its normal colours; leave deselects all bands.
    ''' Only shown series get their label set, since only those hold points.
    ''' </summary>
    Sub Set_EQ_Line_and_Lable_Attributes(ByVal leave As Boolean)
        ' A series name plus a band number from 1 to 7 gives the series InitMe created, for
        ' example "FilterAndEQ6".
        Dim SeriesName As String = IIf(GlobalInputOrChannel = eTabType.Input, "InputEQ", "FilterAndEQ")
        If leave Then ChartVar.FilterNrLast = 0
        For fBNr As Integer = 1 To 7
            With Chart1.Series(SeriesName & fBNr)
                If fBNr = ChartVar.FilterNrLast Then
                    .Color = IIf(GlobalInputOrChannel = eTabType.Input, InBackColor_Selected, ChBackColor_Selected)
                    .BorderWidth = BorderWidth_Selected
                Else
                    ' The colours InitMe gives the series.
                    .Color = IIf(GlobalInputOrChannel = eTabType.Input Or fBNr < 6, Color.FromArgb(128, Color.Silver), Color.Gray)
                    .BorderWidth = BorderWidth_Thin
                End If
                ' The border colour follows the fill colour, so both switch together between the
                ' selected and the normal look.
                .BorderColor = .Color
                ' Labels come from the input number on the Input tab and from the channel number
                ' on the Channel tab.
                If .Enabled Then Set_PointFc_And_Lable_EQ_And_XOVER(IIf(GlobalInputOrChannel = eTabType.Input, GlobalInNr, GlobalChNr), fBNr, GlobalInputOrChannel)
            End With
        Next
        ' Clearing the flag stops FilterSelectHandler from redrawing on every move until
        ' Find_the_next_Filter selects a different band.
        ChartVar.FilterNrChanged = False
    End Sub


#Region " --------Mouse Move, Enter and Leave------- "

    Private Sub Chart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseDown
        ' When the password check fails, the handler returns before any freeze value or drag flag
        ' is set.
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then Exit Sub
        ' Starts each press with no undo request; MouseUp sets one only if the drag changed a
        ' value.
        G_Make_Undo = eUndoPosition.eNothing
        Graph_Value_Changed = False
        Mouse_Moved = False
        G_Mouse_Button_Pressed = True
        Dim dummyQ As Long, dummyGain As Long, dummyFc As Single, dummyAmp As Single

        ' Dims the selected band's series while it is dragged and reads that band's current Q
        ' index, Fc, gain index and gain as the starting point of the drag.
        If ChartVar.FilterNrLast > 0 Then
            If GlobalInputOrChannel = eTabType.Input Then 'Auswerte Inputs
                Chart1.Series("InputEQ" & ChartVar.FilterNrLast).Color = Color.FromArgb(128, Color.DimGray)
                Chart1.Series("InputEQ" & ChartVar.FilterNrLast).BorderWidth = 1
                Chart1.Series("InputEQ" & ChartVar.FilterNrLast).BorderColor = Color.FromArgb(128, Color.DimGray)
                dummyQ = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).QIndex
                dummyFc = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).FcValue
                dummyGain = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).GainIndex
                dummyAmp = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).GainValue
            End If
            If GlobalInputOrChannel = eTabType.Channel Then 'Auswerte Channel
                Chart1.Series("FilterAndEQ" & ChartVar.FilterNrLast).Color = IIf(ChartVar.FilterNrLast < 6,
                Color.FromArgb(128, Color.DimGray), Color.Gray)
                Chart1.Series("FilterAndEQ" & ChartVar.FilterNrLast).BorderWidth = 1
                Chart1.Series("FilterAndEQ" & ChartVar.FilterNrLast).BorderColor = IIf(ChartVar.FilterNrLast < 6,
                Color.FromArgb(128, Color.DimGray), Color.Gray)
                dummyQ = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).QIndex
                dummyFc = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).FcValue
                dummyGain = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).GainIndex
                dummyAmp = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).GainValue
            End If

            'Nur linke Maustaste ist gedrückt
            If Control.MouseButtons = Windows.Forms.MouseButtons.Left Then
                Freq_Hz_Freeze = Freq_Hz
                Amp_dB_Freeze = Amp_dB
                Fc_Hz_Linear_Freeze = Math.Log10(dummyFc)
                Gain_Index_Freeze = dummyGain
                Gain_Freeze = dummyAmp

            End If

            'Nur rechte Maustaste ist gedrückt
            If Control.MouseButtons = Windows.Forms.MouseButtons.Right Then
                Amp_dB_Freeze = Amp_dB
                ChGain_Freeze = ArrayChannel(GlobalChNr).GainValue / 10
                Q_Index_Freeze = dummyQ

            End If
        End If

        ' With no band selected, a right drag still freezes the channel gain, so
        ' FilterSelectHandler's FilterNrLast = 0 branch can move it.
        If ChartVar.FilterNrLast = 0 Then
            If Control.MouseButtons = Windows.Forms.MouseButtons.Right Then
                Amp_dB_Freeze = Amp_dB
                ChGain_Freeze = ArrayChannel(GlobalChNr).GainValue / 10
            End If
        End If

        MauseState = MouseinGraphState.MoveWithButton 'Maustaste wurde bei Mausbewegung gedrückt

    End Sub

    ''' <summary>
    ''' Takes the mouse position in pixels (for the band scan) and as frequency and level on the
    ''' axes, with the drag deltas from the values frozen at MouseDown; the frequency delta is in
    ''' log10, as the drag adds it to the frozen log10 of Fc.
    ''' </summary>
    Private Sub Chart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove
        PointMouse_x = e.X
        PointMouse_y = e.Y
        Freq_Hz = Chart1.ChartAreas("ChartArea1").AxisX.PixelPositionToValue(e.X)
        Amp_dB = Chart1.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(e.Y)
        ' A ratio makes the delta the same wherever the drag starts: going from 500 to 1000 Hz
        ' gives log10(2) ≈ 0.301, the same as going from 2000 to 4000 Hz.
        Fc_Hz_Linear_Delta = Math.Log10(Freq_Hz / Freq_Hz_Freeze)
        Amp_dB_Delta = Amp_dB - Amp_dB_Freeze
        ' Passes leave as False, so the call either scans for a band or applies the drag,
        ' depending on which button is held.
        FilterSelectHandler(False)
        DoRaiseEvent()
    End Sub

    ''' <summary>
    ''' Sync leaves G_Make_Undo alone while the button is held, so a drag that changed a value asks
    ''' for its undo step here: Sync2 records it with the last edit still queued, else it is
    ''' recorded at once.
    ''' </summary>
    Private Sub Chart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseUp
        G_Mouse_Button_Pressed = False
        If Graph_Value_Changed Then
            If GlobalParameterSyncFlags <> 0 Then G_Make_Undo = eUndoPosition.eNext Else AddPresetToUndo(eUndoPosition.eNext)
        End If
        MauseState = MouseinGraphState.JustMove
        ' Restores the normal and selected colours that MouseDown dimmed for the drag.
        Set_EQ_Line_and_Lable_Attributes(False)
    End Sub

    Private Sub Chart1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chart1.MouseEnter
        ' Taking focus lets the chart receive MouseWheel events, and it lets the LostFocus handler
        ' run the leave check later.
        Chart1.Focus()
        FirstEntry = True
        MauseState = MouseinGraphState.Enter 'setze Anfangspunkt
    End Sub

    Sub Chart1_Check_if_Mouse_is_outside()
        ' MouseLeave and LostFocus can both fire while the pointer is still inside, so the real
        ' pointer position decides. It is taken relative to this control and compared with the
        ' chart's client rectangle.
        If Chart1.ClientRectangle.Contains(Me.PointToClient(MousePosition)) = False Then

            ' Moving focus to the header takes it off the chart. If the chart held focus,
            ' LostFocus runs this check again, and because the pointer is still outside, the same
            ' reset repeats.
            Main.L_Header.Focus()
            MauseState = MouseinGraphState.Leave
            ChartVar.FilterNrLast = 0
            Set_EQ_Line_and_Lable_Attributes(True)
            Main.UC_Overview1.ChangeLinkWindowState(False)
            RaiseEvent FreqAndAmp2(0, 0)
        End If
    End Sub
    Private Sub Chart1_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chart1.MouseLeave
        Chart1_Check_if_Mouse_is_outside()
    End Sub

    Private Sub Chart1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chart1.LostFocus
        Chart1_Check_if_Mouse_is_outside()
    End Sub

#End Region

#Region " ------- FilterSelectHandler -------- "

    ''' <summary>
    ''' Measures the pixel distance from the pointer to one band's marker at (Fc, EQGain). If it is
    ''' below G_DeltaXY, the band becomes the current best in G_FilterNr. Find_the_next_Filter
    ''' resets G_DeltaXY before calling this once per enabled band.
    ''' </summary>
    Private Function GetDeltaXY(ByVal ChNr As Byte, ByVal CoeSetNr As Byte, ByVal Fc As Double,
                             ByVal EQGain As Double, ByVal Type As eFilterAndEQCharacteristic,
                             Optional ByVal MyType As Boolean = False) As Boolean

        ' Turns Fc into an index into the curve data arrays, which hold one value per x-point.
        Dim FcPos As Double = ConvertHzToPoint(Fc, ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte)
        Dim X, Y, DeltaX, DeltaY As Double

        If GlobalInputOrChannel = eTabType.Channel Then
            Select Case CoeSetNr
                ' Bands 6 and 7 sit on their drawn curve at Fc, not at a stored gain.
                Case 6, 7
                    EQGain = ChCourves(ChNr).FilterAndEQAmp(CoeSetNr).Data(FcPos)


                Case Else
                    ' A notch marker is taken from the curve 4 points below Fc, not at Fc itself.
                    If Type = eFilterAndEQCharacteristic.Notch Then EQGain = ChCourves(ChNr).FilterAndEQAmp _
                        (CoeSetNr).Data(FcPos - 4)
                    ' Other channel bands are drawn shifted by the channel gain, so their marker
                    ' is shifted by the same amount.
                    EQGain += Preset(0).Channel(ChNr).Gain

            End Select
        End If

        ' Puts the marker on 0 dB; Find_the_next_Filter never passes MyType.
        If MyType = True Then EQGain = 0

        Y = Chart1.ChartAreas("ChartArea1").AxisY.ValueToPixelPosition(EQGain)
        X = Chart1.ChartAreas("ChartArea1").AxisX.ValueToPixelPosition(Fc)

        DeltaX = X - PointMouse_x
        DeltaY = Y - PointMouse_y
        ' Straight-line distance in pixels; for example, DeltaX 30 and DeltaY 40 give 50.
        G_DeltaXYNew = Math.Sqrt(DeltaX ^ 2 + DeltaY ^ 2)

        ' Uses a strict less-than, so on a tie the earlier, lower-numbered band keeps the
        ' selection.
        If G_DeltaXYNew < G_DeltaXY Then
            G_DeltaXY = G_DeltaXYNew
            G_FilterNr = CoeSetNr
        End If

    End Function

    ''' <summary>
    ''' G_Winkel is the angle in degrees, 0 to 90, between the horizontal and the line from the
    ''' selected band's marker to the mouse. The marker lies as in GetDeltaXY: bands 6 and 7 on
    ''' their curve at Fc, the other channel bands at their gain plus the channel gain.
    ''' </summary>
    Private Sub Calculate_Winkel_zur_Maus()
        Dim Fc, Gain As Double
        ' With no band selected, G_Winkel keeps its previous value.
        If ChartVar.FilterNrLast <= 0 Then Exit Sub
        If GlobalInputOrChannel = eTabType.Input Then
            Fc = Preset(0).Input(GlobalInNr).CoeSet(ChartVar.FilterNrLast).Fc
            Gain = Preset(0).Input(GlobalInNr).CoeSet(ChartVar.FilterNrLast).Gain
        Else
            Fc = Preset(0).Channel(GlobalChNr).CoeSet(ChartVar.FilterNrLast).Fc
            If ChartVar.FilterNrLast > 5 Then
                Gain = ChCourves(GlobalChNr).FilterAndEQAmp(ChartVar.FilterNrLast).Data(ConvertHzToPoint(Fc, ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte))
            Else
                Gain = Preset(0).Channel(GlobalChNr).CoeSet(ChartVar.FilterNrLast).Gain + Preset(0).Channel(GlobalChNr).Gain
            End If
        End If
        ' Both differences are taken as absolute values, so the result lies from 0 to 90. Equal
        ' distances of 50 px give 45°, which the wheel treats as an Fc change because it needs
        ' more than 45 for gain.
        G_Winkel = Math.Atan2(Math.Abs(Chart1.ChartAreas("ChartArea1").AxisY.ValueToPixelPosition(Gain) - PointMouse_y),
                              Math.Abs(Chart1.ChartAreas("ChartArea1").AxisX.ValueToPixelPosition(Fc) - PointMouse_x)) * 180 / Math.PI
    End Sub

    ''' <summary>
    ''' Two channels count as fed by the same input when their Input_Routing is equal. With Mono12
    ''' set, the pairs 0001/0010 and 0100/1000 also match, in either order; every other combination
    ''' returns False.
    ''' </summary>
    Private Function Check_if_same_Input(ByVal ChNrA As Byte, ByVal ChNrB As Byte) As Boolean
        Check_if_same_Input = False
        If Preset(0).Channel(ChNrA).Input_Routing = Preset(0).Channel(ChNrB).Input_Routing Then
            Return True
        Else
            If Preset(0).Mono12 = True And Preset(0).Channel(ChNrA).Input_Routing = eInput_Routing.eInRouting_0001 _
                And Preset(0).Channel(ChNrB).Input_Routing = eInput_Routing.eInRouting_0010 Then
                Return True
            End If
            If Preset(0).Mono12 = True And Preset(0).Channel(ChNrA).Input_Routing = eInput_Routing.eInRouting_0010 _
                And Preset(0).Channel(ChNrB).Input_Routing = eInput_Routing.eInRouting_0001 Then
                Return True
            End If
            If Preset(0).Mono12 = True And Preset(0).Channel(ChNrA).Input_Routing = eInput_Routing.eInRouting_0100 _
                And Preset(0).Channel(ChNrB).Input_Routing = eInput_Routing.eInRouting_1000 Then
                Return True
            End If
            If Preset(0).Mono12 = True And Preset(0).Channel(ChNrA).Input_Routing = eInput_Routing.eInRouting_1000 _
                And Preset(0).Channel(ChNrB).Input_Routing = eInput_Routing.eInRouting_0100 Then
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Picks the band to highlight from the pointer position. Outside the plot range it clears the
    ''' selection. Without the overview link, it takes the nearest marker of the current tab. With
    ''' the link on, it chooses a channel and one of its filter bands 6 or 7 from where the pointer
    ''' frequency falls between the channels' filter frequencies.
    ''' </summary>
    Private Sub Find_the_next_Filter()

        Dim FcPos As Double

        G_Closest_ChNr = GlobalChNr
        G_DeltaXY = 1000000
        ' Strict comparisons make a pointer exactly on an axis limit count as outside.
        If Freq_Hz > ChartVar.xScaleValues.von And Freq_Hz < ChartVar.xScaleValues.bis And
            Amp_dB > ChartVar.yScaleValues.von And Amp_dB < ChartVar.yScaleValues.bis Then
            If GlobalInputOrChannel = eTabType.Input Then
                For fBNr = 1 To 7

                    ' Input bands take part only while the input's whole EQ and that band are both
                    ' switched on.
                    If Preset(0).Input(GlobalInNr).AllEQOnOff = True AndAlso Preset(0).Input(GlobalInNr).CoeSet(fBNr).OnOff = True Then
                        ' GlobalChNr is passed only to fill the parameter; GetDeltaXY uses ChNr
                        ' only on the Channel tab.
                        GetDeltaXY(GlobalChNr, fBNr,
                                   CDbl(Preset(0).Input(GlobalInNr).CoeSet(fBNr).Fc),
                                   CDbl(Preset(0).Input(GlobalInNr).CoeSet(fBNr).Gain),
                                   Preset(0).Input(GlobalInNr).CoeSet(fBNr).Type)

                    End If
                Next
            End If
            If GlobalInputOrChannel = eTabType.Channel Then

                If Main.UC_Overview1.B_LinkFx.Checked = False Then
                    For fBNr As Integer = 1 To 7
                        If Preset(0).Channel(GlobalChNr).CoeSet(fBNr).OnOff = True Then
                            ' Filter bands 6 and 7 are scanned whenever they are on, while EQ
                            ' bands 1 to 5 also need AllEQOnOff.
                            If (fBNr > 5) Or (fBNr <= 5 And Preset(0).Channel(GlobalChNr).AllEQOnOff = True) Then
                                GetDeltaXY(GlobalChNr, fBNr,
                                               CDbl(Preset(0).Channel(GlobalChNr).CoeSet(fBNr).Fc),
                                               CDbl(Preset(0).Channel(GlobalChNr).CoeSet(fBNr).Gain),
                                               Preset(0).Channel(GlobalChNr).CoeSet(fBNr).Type)
                            End If


                        End If
                    Next
                Else
                    G_DeltaXY = 100000
                    ' Works in curve points, not Hz, so the 6-versus-7 comparisons below follow
                    ' the chart's x-scale.
                    FcPos = ConvertHzToPoint_Fix(Freq_Hz)
                    Select Case NrOfAvailableChannels
                        Case 2

                            ' Two channels: the pointer belongs to channel 1 above its band-7 Fc
                            ' and to channel 2 below its band-6 Fc. If neither matches, G_FilterNr
                            ' keeps its previous value and the channel does not change.
                            If Freq_Hz > Preset(0).Channel(1).CoeSet(7).Fc And Check_if_same_Input(GlobalChNr, 1) = True Then
                                G_Closest_ChNr = 1
                                ' Picks band 6 when the pointer is closer to band 6's point than
                                ' band 7's point is to the pointer. For example, with band 6 at
                                ' 200, band 7 at 100 and the pointer at 170, 30 is less than 70,
                                ' so band 6 is chosen.
                                G_FilterNr = IIf(ConvertHzToPoint_Fix(Preset(0).Channel(1).CoeSet(6).Fc) - FcPos < FcPos - ConvertHzToPoint_Fix(Preset(0).Channel(1).CoeSet(7).Fc), 6, 7)
                            ElseIf Freq_Hz < Preset(0).Channel(2).CoeSet(6).Fc And Check_if_same_Input(GlobalChNr, 2) = True Then
                                G_Closest_ChNr = 2
                                G_FilterNr = IIf(ConvertHzToPoint_Fix(Preset(0).Channel(2).CoeSet(6).Fc) - FcPos < FcPos - ConvertHzToPoint_Fix(Preset(0).Channel(2).CoeSet(7).Fc), 6, 7)
                            End If


                        ' Four channels are tested in order and the first match wins: channel 1
                        ' above its band-7 Fc, channels 2 and 3 between their band-7 and band-6
                        ' Fc, and channel 4 below its band-6 Fc. Each also needs the same input as
                        ' the current channel.
                        Case 4

                            If Freq_Hz > Preset(0).Channel(1).CoeSet(7).Fc And Check_if_same_Input(GlobalChNr, 1) = True Then
                                G_Closest_ChNr = 1
                                G_FilterNr = IIf(ConvertHzToPoint_Fix(Preset(0).Channel(1).CoeSet(6).Fc) - FcPos < FcPos - ConvertHzToPoint_Fix(Preset(0).Channel(1).CoeSet(7).Fc), 6, 7)
                            ElseIf Freq_Hz < Preset(0).Channel(2).CoeSet(6).Fc And Freq_Hz > Preset(0).Channel(2).CoeSet(7).Fc And Check_if_same_Input(GlobalChNr, 2) = True Then
                                G_Closest_ChNr = 2
                                G_FilterNr = IIf(ConvertHzToPoint_Fix(Preset(0).Channel(2).CoeSet(6).Fc) - FcPos < FcPos - ConvertHzToPoint_Fix(Preset(0).Channel(2).CoeSet(7).Fc), 6, 7)
                            ElseIf Freq_Hz < Preset(0).Channel(3).CoeSet(6).Fc And Freq_Hz > Preset(0).Channel(3).CoeSet(7).Fc And Check_if_same_Input(GlobalChNr, 3) = True Then
                                G_Closest_ChNr = 3
                                G_FilterNr = IIf(ConvertHzToPoint_Fix(Preset(0).Channel(3).CoeSet(6).Fc) - FcPos < FcPos - ConvertHzToPoint_Fix(Preset(0).Channel(3).CoeSet(7).Fc), 6, 7)
                            ElseIf Freq_Hz < Preset(0).Channel(4).CoeSet(6).Fc And Check_if_same_Input(GlobalChNr, 4) = True Then
                                G_Closest_ChNr = 4
                                G_FilterNr = IIf(ConvertHzToPoint_Fix(Preset(0).Channel(4).CoeSet(6).Fc) - FcPos < FcPos - ConvertHzToPoint_Fix(Preset(0).Channel(4).CoeSet(7).Fc), 6, 7)
                            End If

                    End Select

                End If

            End If

        Else

            G_FilterNr = 0
        End If

        ' The change flags are raised only when the selection really differs, so
        ' FilterSelectHandler redraws only then.
        If ChartVar.FilterNrLast <> G_FilterNr Then
            ChartVar.FilterNrLast = G_FilterNr
            ChartVar.FilterNrChanged = True
            G_FilterNr_changed_F = True
        End If

        ' When the nearest band belongs to another channel, the overview switches to that channel;
        ' values outside 1 to 4 do nothing.
        If G_Closest_ChNr <> GlobalChNr Then
            Select Case G_Closest_ChNr

                Case 1
                    Main.UC_Overview1.SetInCh("Ch1")
                Case 2
                    Main.UC_Overview1.SetInCh("Ch2")
                Case 3
                    Main.UC_Overview1.SetInCh("Ch3")
                Case 4
                    Main.UC_Overview1.SetInCh("Ch4")

            End Select
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Writes only when the value differs and then marks the drag as having changed something. The
    ''' comparison is done in Decimal.
    ''' </summary>
    Private Sub Graph_Change_Value(ByRef Value As Decimal, ByVal NewValue As Decimal)

        If Value <> NewValue Then
            Graph_Value_Changed = True
            Value = NewValue
        End If

    End Sub

    ''' <summary>
    ''' Does one of three things depending on the mouse buttons. With no button, it rescans and, on
    ''' a change, redraws and highlights the matching overview element. With the left button and a
    ''' band selected, it sets Fc and gain from the frozen values plus the drag deltas. With the
    ''' right button, it changes Q for bands 1 to 5, or the channel gain for bands 6 and 7 or no
    ''' band.
    ''' </summary>
    Private Sub FilterSelectHandler(ByVal leave As Boolean)

        ' A negative selection disables all of this handling.
        If ChartVar.FilterNrLast < 0 Then Exit Sub

        If Control.MouseButtons = Windows.Forms.MouseButtons.None Then
            Find_the_next_Filter()
            Calculate_Winkel_zur_Maus()

            ' Redraws only on a new selection or on leave, not on every move.
            If ChartVar.FilterNrChanged = True Or leave = True Then
                Set_EQ_Line_and_Lable_Attributes(leave)
                ' Band 6 highlights the low-pass element and band 7 the high-pass element; every
                ' other value, including 0, highlights the EQ element of the current input or
                ' channel.
                Select Case ChartVar.FilterNrLast
                    Case 6
                        Main.UC_Overview1.Element_Mouse_Enter("B_Ch" & GlobalChNr & "_LPF", True)
                    Case 7
                        Main.UC_Overview1.Element_Mouse_Enter("B_Ch" & GlobalChNr & "_HPF", True)

                    Case Else
                        Select Case GlobalInputOrChannel
                            Case eTabType.Input
                                Main.UC_Overview1.Element_Mouse_Enter("B_In" & GlobalInNr & "_EQ", True)

                            Case eTabType.Channel
                                Main.UC_Overview1.Element_Mouse_Enter("B_Ch" & GlobalChNr & "_EQ", True)

                        End Select
                End Select
            End If
        End If

        If (Control.MouseButtons = Windows.Forms.MouseButtons.Left) And ChartVar.FilterNrLast > 0 Then
            Dim dummyFc As Single

            ' Example: a freeze of 3 (1000 Hz) plus a delta of 0.301 gives 10^3.301 ≈ 2000 Hz. The
            ' result is clamped to the range 20 to 20000 Hz.
            dummyFc = Math.Round(10 ^ (Fc_Hz_Linear_Freeze + Fc_Hz_Linear_Delta), 0)
            If dummyFc > 20000 Then dummyFc = 20000
            If dummyFc < 20 Then dummyFc = 20
            If GlobalInputOrChannel = eTabType.Input Then
                With ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast)
                    Graph_Change_Value(.FcValue, Math.Round(dummyFc))
                End With
                Main.UC_Overview1.RefreshOverview = True
            End If
            If GlobalInputOrChannel = eTabType.Channel Then
                ' Copies the selection into ChartVar_FilterNrLast before the channel Fc is
                ' written.
                ChartVar_FilterNrLast = ChartVar.FilterNrLast
                With ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast)
                    Graph_Change_Value(.FcValue, Math.Round(dummyFc))
                End With
                Main.UC_Overview1.RefreshOverview = True
            End If

            If GlobalInputOrChannel = eTabType.Input Then
                'Array_GaindB
                With ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast)
                    If .FilterStyle = eFilterStyle.EQ Then
                        Dim dummyIndex As Long, dummyGain As Single
                        ' The gain index moves by whole dB of drag, truncated toward zero, so +2.7
                        ' dB moves it 2 steps and -2.7 dB moves it -2.
                        dummyIndex = Gain_Index_Freeze + Math.Truncate(Amp_dB_Delta)
                        ' Takes the first Array_GaindB entry at or above the frozen gain plus the
                        ' drag.
                        dummyGain = GetIndex(Gain_Freeze + Amp_dB_Delta, Array_GaindB, UBound(Array_GaindB))
                        ' Only the listed filter types have their gain changed; any other type
                        ' keeps its gain.
                        Select Case .FilterTypeItem

                            Case "Bell", "Shelv Hi 12", "Shelv Lo 12", "Shelv Hi 6", "Shelv Lo 6"
                                Graph_Change_Value(.GainValue, dummyGain)
                            Case "Notch"
                                ' Clamps the notch index to the table and shifts the freeze, so
                                ' reversing the drag takes effect at once.
                                MoveIndex(Gain_Index_Freeze, dummyIndex, UBound(Array_GaindB_Notch))
                                Graph_Change_Value(.GainValue, Array_GaindB_Notch(dummyIndex))

                        End Select
                    End If
                End With
            End If
            If GlobalInputOrChannel = eTabType.Channel Then
                'Array_GaindB
                With ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast)
                    If .FilterStyle = eFilterStyle.EQ Then
                        Dim dummyIndex As Long, dummyGain As Single
                        dummyIndex = Gain_Index_Freeze + Math.Truncate(Amp_dB_Delta)
                        dummyGain = GetIndex(Gain_Freeze + Amp_dB_Delta, Array_GaindB, UBound(Array_GaindB))
                        Select Case .FilterTypeItem

                            Case "Bell", "Shelv Hi 12", "Shelv Lo 12", "Shelv Hi 6", "Shelv Lo 6"
                                Graph_Change_Value(.GainValue, dummyGain)
                            Case "Notch"
                                MoveIndex(Gain_Index_Freeze, dummyIndex, UBound(Array_GaindB_Notch))
                                Graph_Change_Value(.GainValue, Array_GaindB_Notch(dummyIndex))
                            ' On the Channel tab, VariQ bands also follow the gain drag; on the
                            ' Input tab they do not.
                            Case "VariQ Lo", "VariQ Hi"
                                Graph_Change_Value(.GainValue, dummyGain)

                        End Select
                    End If
                End With
            End If

        End If

        ' On the Input tab a band must be selected, but on the Channel tab FilterNrLast = 0 also
        ' gets through, to reach the channel gain.
        If (Control.MouseButtons = Windows.Forms.MouseButtons.Right) And (ChartVar.FilterNrLast > 0 Or GlobalInputOrChannel = eTabType.Channel) Then
            If GlobalInputOrChannel = eTabType.Input Then
                With ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast)

                    Select Case .FilterTypeItem

                        Case "Bell"
                            Dim dummyIndex As Long, dummy As Long
                            ' The sign of the gain sets the direction of the Q change, so the same
                            ' vertical drag moves Q opposite ways for a boost and a cut. With a
                            ' gain of exactly 0 the factor is 0 and Q stays at its frozen index.
                            dummy = -Math.Sign(ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).GainValue)
                            ' Scales the drag so that a delta equal to the full axis height (2 ×
                            ' bis) moves 60 steps. With bis = 15, 1 dB gives 2 steps; with bis =
                            ' 42, 3 dB gives 2.14, truncated to 2.
                            dummyIndex = Q_Index_Freeze + dummy * Math.Truncate(Amp_dB_Delta * 2 * 15 / ChartVar.yScaleValues.bis)
                            MoveIndex(Q_Index_Freeze, dummyIndex, UBound(Array_Q))
                            Graph_Change_Value(.QValue, Array_Q(dummyIndex))
                        Case "Notch"
                            Dim dummyIndex As Long
                            dummyIndex = Q_Index_Freeze + Math.Truncate(Amp_dB_Delta * 2 * 15 / ChartVar.yScaleValues.bis)
                            MoveIndex(Q_Index_Freeze, dummyIndex, UBound(Array_Q_Notch))
                            Graph_Change_Value(.QValue, Array_Q_Notch(dummyIndex))
                        Case "VariQ Lo", "VariQ Hi"
                            Dim dummyIndex As Long
                            dummyIndex = Q_Index_Freeze + Math.Truncate(Amp_dB_Delta * 2 * 15 / ChartVar.yScaleValues.bis)
                            MoveIndex(Q_Index_Freeze, dummyIndex, UBound(Array_VariQ))
                            Graph_Change_Value(.QValue, Array_VariQ(dummyIndex))

                    End Select

                End With

                Main.UC_Overview1.RefreshOverview = True
            End If

            If GlobalInputOrChannel = eTabType.Channel Then

                ' Bands 1 to 5 change Q; bands 6 and 7, or no band, change the channel gain.
                If ChartVar.FilterNrLast >= 1 And ChartVar.FilterNrLast <= 5 Then


                    With ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast)

                        Select Case .FilterTypeItem

                            Case "Bell"
                                Dim dummyIndex As Long, dummy As Long
                                dummy = -Math.Sign(ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).GainValue)
                                dummyIndex = Q_Index_Freeze + dummy * Math.Truncate(Amp_dB_Delta * 2 * 15 / ChartVar.yScaleValues.bis)
                                MoveIndex(Q_Index_Freeze, dummyIndex, UBound(Array_Q))
                                Graph_Change_Value(.QValue, Array_Q(dummyIndex))

                            Case "Notch"
                                Dim dummyIndex As Long
                                dummyIndex = Q_Index_Freeze + Math.Truncate(Amp_dB_Delta * 2 * 15 / ChartVar.yScaleValues.bis)
                                MoveIndex(Q_Index_Freeze, dummyIndex, UBound(Array_Q_Notch))
                                Graph_Change_Value(.QValue, Array_Q_Notch(dummyIndex))

                            Case "VariQ Lo", "VariQ Hi"
                                Dim dummyIndex As Long
                                dummyIndex = Q_Index_Freeze + Math.Truncate(Amp_dB_Delta * 2 * 15 / ChartVar.yScaleValues.bis)
                                MoveIndex(Q_Index_Freeze, dummyIndex, UBound(Array_VariQ))
                                Graph_Change_Value(.QValue, Array_VariQ(dummyIndex))

                        End Select

                    End With
                ElseIf (ChartVar.FilterNrLast >= 6 And ChartVar.FilterNrLast <= 7) _
                Or (ChartVar.FilterNrLast = 0) Then
                    Dim dummyGain As Double
                    ' Example: 3.74 dB becomes 7.48, is truncated to 7 and halved to 3.5. Negative
                    ' values truncate toward zero as well, so -3.74 becomes -3.5. The result is
                    ' then clamped to ±15 dB and stored ×10.
                    dummyGain = Math.Truncate((ChGain_Freeze + Amp_dB_Delta) * 2) / 2 'Runden auf Halbe Db
                    If dummyGain > 15 Then dummyGain = 15
                    If dummyGain < -15 Then dummyGain = -15
                    With ArrayChannel(GlobalChNr)
                        Graph_Change_Value(.GainValue, dummyGain * 10)
                    End With
                End If
                Main.UC_Overview1.RefreshOverview = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shifts the secondary axis down by MyGain while keeping the width the slider selects. For
    ''' example, slider 3 (18 dB) with MyGain 6 gives -24 to 12. For any tab other than Input or
    ''' Channel, the axis is left unchanged.
    ''' </summary>
    Sub Change_Y2_Scaling(ByVal MyGain As Double)

        Select Case GlobalInputOrChannel


            Case eTabType.Input
                Chart1.ChartAreas("ChartArea1").AxisY2.Minimum = (0 - ScaleValues_Array(Main.TB_dBScale.Value)) - MyGain
                Chart1.ChartAreas("ChartArea1").AxisY2.Maximum = (ScaleValues_Array(Main.TB_dBScale.Value)) - MyGain

            Case eTabType.Channel
                Chart1.ChartAreas("ChartArea1").AxisY2.Minimum = (0 - ScaleValues_Array(Main.TB_dBScale.Value)) - MyGain
                Chart1.ChartAreas("ChartArea1").AxisY2.Maximum = (ScaleValues_Array(Main.TB_dBScale.Value)) - MyGain

        End Select
    End Sub

    ''' <summary>
    ''' Clamps Index to the range 0 to UBound and moves Index_Freeze by the overshoot, so freeze
    ''' plus the current delta equals the clamped index. For example, a freeze of 5 with a delta of
    ''' -8 gives -3, which becomes 0 with the freeze moved to 8. A later delta of -7 then gives 1
    ''' straight away.
    ''' </summary>
    Private Sub MoveIndex(ByRef Index_Freeze As Long, ByRef Index As Long, ByVal UBound As Long)
        If Index < 0 Then
            Index_Freeze -= Index
            Index = 0
        End If
        If Index > UBound Then
            Index_Freeze -= (Index - UBound)
            Index = UBound
        End If
    End Sub

    ''' <summary>
    ''' Returns the first table entry at or above Value, or the last entry when Value is above every
    ''' entry. For a table {0, 0.5, 1, 1.5}, a Value of 1.2 returns 1.5.
    ''' </summary>
    Private Function GetIndex(ByVal Value As Single, ByVal tabelle() As Single, ByVal UBound As Long) As Single
        Dim MyLoop As Long
        For MyLoop = 0 To UBound
            If Value <= tabelle(MyLoop) Then Exit For
        Next
        If MyLoop > UBound Then MyLoop = UBound
        Return tabelle(MyLoop)
    End Function


    Sub Output_Graph_Password()
        If G_MasterRENBELIX <> -1 Then

            ' A G_MasterRENBELIX of -1 skips the check. The lock image is set only when remote
            ' control is on, a password is requested and it was not entered. This method never
            ' clears the image.
            If G_RemoteControlOn_F And RENBELIX_Status(G_MasterRENBELIX).Password_is_requested Then
                If Not RENBELIX_Status(G_MasterRENBELIX).Password_was_correct_entered Then
                    Chart1.ChartAreas("ChartArea1").BackImage = Res_SettingsProtected(0)
                    Chart1.ChartAreas("ChartArea1").BackImageAlignment = DataVisualization.Charting.ChartImageAlignmentStyle.Center
                End If
            End If
        End If
    End Sub

    Private Sub Me_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the chart the same size as the control.
        Chart1.Size = Me.Size
    End Sub

    ''' <summary>
    ''' Builds the chart's series and images by name. The x-scale is set first because
    ''' ConvertPointToHz reads it. The data arrays get Punkte + 1 entries, for points 0 to 300. It
    ''' expects the designer's "Amplitude" and "Phase" series to exist so they can be removed.
    ''' </summary>
    Public Sub InitMe()

        ChartVar.xScaleValues.Punkte = 300
        ChartVar.xScaleValues.von = 10
        ChartVar.xScaleValues.bis = 23998

        ' The range of ±42 equals ScaleValues index 8.
        ChartVar.yScaleValues.von = -42
        ChartVar.yScaleValues.bis = 42

        'Prepare the XAxisValues
        ReDim XAxisValues(ChartVar.xScaleValues.Punkte)
        ReDim XAxisPhaseAdder(1)(ChartVar.xScaleValues.Punkte)
        ReDim XAxisPhaseAdder(2)(ChartVar.xScaleValues.Punkte)
        ReDim XAxisPhaseAdder(3)(ChartVar.xScaleValues.Punkte)
        ReDim XAxisPhaseAdder(4)(ChartVar.xScaleValues.Punkte)

        ' The fixed size of 300 matches Punkte, so the loop below stays inside the array.
        ReDim DummyCourve.Data(300)
        For MyLoop As Long = 0 To ChartVar.xScaleValues.Punkte
            XAxisValues(MyLoop) = ConvertPointToHz(MyLoop, ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte)
            ' -100 lies below the lowest axis limit in ScaleValues (-48), so the dummy curve stays
            ' off the visible plot.
            DummyCourve.Data(MyLoop) = -100
        Next

        Chart1.Series.Remove(Chart1.Series("Amplitude"))
        Chart1.Series.Remove(Chart1.Series("Phase"))

        'Add 7 Ser (InputsEQ) for Inputs
        'Add 7 Ser (PEQ + Filter) for Channels

        If Not Main.TEST_PhaseOn Then
            ' AxisY2 is switched off again further down, so only AxisX2 keeps the Auto setting
            ' from here.
            Chart1.ChartAreas(0).AxisX2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
            Chart1.ChartAreas(0).AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto

        End If

        ' The input EQ series are drawn on the secondary Y axis, so Change_Y2_Scaling shifts them
        ' along with that axis.
        For MyLoop As Integer = 1 To 7
            'Inputs
            Chart1.Series.Add("InputEQ" & MyLoop)
            Chart1.Series("InputEQ" & MyLoop).ChartType = DataVisualization.Charting.SeriesChartType.Area
            Chart1.Series("InputEQ" & MyLoop).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Chart1.Series("InputEQ" & MyLoop).Color = Color.FromArgb(128, Color.Silver)
            Chart1.Series("InputEQ" & MyLoop).YAxisType = DataVisualization.Charting.AxisType.Secondary


        Next

        For MyLoop As Integer = 1 To 4
            'Ch Inputs Sum
            Chart1.Series.Add("InputSumAmp" & MyLoop)
            Chart1.Series("InputSumAmp" & MyLoop).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series("InputSumAmp" & MyLoop).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Chart1.Series("InputSumAmp" & MyLoop).Color = Color.Goldenrod

        Next


        For MyLoop As Integer = 1 To 7
            'Channels
            Chart1.Series.Add("FilterAndEQ" & MyLoop)
            ' Bands 1 to 5 are filled areas and bands 6 and 7 are gray lines;
            ' Set_EQ_Line_and_Lable_Attributes restores these same colours.
            Chart1.Series("FilterAndEQ" & MyLoop).ChartType = IIf(MyLoop < 6, DataVisualization.Charting.SeriesChartType.Area, DataVisualization.Charting.SeriesChartType.Line)
            Chart1.Series("FilterAndEQ" & MyLoop).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Chart1.Series("FilterAndEQ" & MyLoop).Color = IIf(MyLoop < 6, Color.FromArgb(128, Color.Silver), Color.Gray)
            Chart1.Series("FilterAndEQ" & MyLoop).YAxisType = DataVisualization.Charting.AxisType.Secondary


        Next

        For MyLoop As Integer = 1 To 4
            'Channels
            Chart1.Series.Add("SingleChannel" & MyLoop)
            Chart1.Series("SingleChannel" & MyLoop).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series("SingleChannel" & MyLoop).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Chart1.Series("SingleChannel" & MyLoop).Color = Color.OliveDrab

        Next

        For MyLoop As Integer = 1 To 2
            'Channels
            Chart1.Series.Add("All_Channels" & MyLoop)
            Chart1.Series("All_Channels" & MyLoop).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series("All_Channels" & MyLoop).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Chart1.Series("All_Channels" & MyLoop).Color = Color.DarkGreen
            Chart1.Series("All_Channels" & MyLoop).BorderWidth = 3
            ' The summed channel curves start hidden and drawn thicker than the rest.
            Chart1.Series("All_Channels" & MyLoop).Enabled = False

        Next

        Main.UC_Graph1.Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.[False]

        Chart1.Series.Add("DummyCourve")
        Chart1.Series("DummyCourve").ChartType = DataVisualization.Charting.SeriesChartType.Line
        ' Binds the 301 x-values to the -100 data, so the series has a full x-range from the
        ' start.
        Main.UC_Graph1.Chart1.Series("DummyCourve").Points.DataBindXY(XAxisValues, DummyCourve.Data)


        ' Registers the marker images under the names in the Res_* arrays, so points and areas can
        ' refer to them by name.
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChA_mute)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChB_mute)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChC_mute)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChD_mute)

        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChA_selected_mute)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChB_selected_mute)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChC_selected_mute)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChD_selected_mute)

        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChA)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChB)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChC)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChD)

        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChA_selected)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChB_selected)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChC_selected)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_ChD_selected)

        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In1)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In2)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In3)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In4)

        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In1_selected)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In2_selected)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In3_selected)
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_In4_selected)

        ' Output_Graph_Password uses this image, by its name, as the chart area's BackImage.
        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_settings_protected)

        Main.UC_Graph1.Chart1.Images.Add(MarkerImage_Res_no_input_selected_LightGray2)

    End Sub


    ''' <summary>
    ''' Only the sign of e.Delta is used, so each wheel event is one step however large its delta.
    ''' G_Winkel above 45 changes the gain: ±1 dB for a notch, ±0.1 dB for other EQ types, and
    ''' nothing for allpass or VariQ. Otherwise Fc changes.
    ''' </summary>
    Private Sub Chart1_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Chart1.MouseWheel
        Dim dummyValue As Double
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then Exit Sub
        If ChartVar.FilterNrLast > 0 Then
            Dim dummyFc As Double
            Dim DriveDirection As Integer
            DriveDirection = Math.Sign(e.Delta)


            If GlobalInputOrChannel = eTabType.Input Then
                If G_Winkel > 45 Then
                    With ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast)
                        If .FilterStyle = eFilterStyle.EQ Then

                            Select Case .FilterTypeItem
                                Case "Notch"
                                    dummyValue = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).GainValue + (1 * DriveDirection)

                                Case "Allpass 180", "Allpass 360", "VariQ Lo", "VariQ Hi"
                                    dummyValue = .GainValue

                                Case Else
                                    dummyValue = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).GainValue() _
                                        + (0.1 * DriveDirection)

                            End Select

                            Graph_Change_Value(.GainValue, dummyValue)

                        End If

                    End With
                Else

                    With ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast)
                        ' Each wheel step scales Fc by 1.5%, or moves it 1 Hz below 34 Hz. Example:
                        ' 1000 Hz becomes 1015 Hz.
                        dummyFc = ArrayInputEQ(GlobalInNr).A_InputEQ(ChartVar.FilterNrLast).FcValue()
                        If dummyFc < 34 Then
                            dummyFc += DriveDirection
                        Else
                            dummyFc *= (1 + (DriveDirection * 0.015))
                        End If
                        Graph_Change_Value(.FcValue, Math.Round(dummyFc))
                    End With

                End If
            End If

            If GlobalInputOrChannel = eTabType.Channel Then

                ' On the Channel tab, a band whose style is not EQ moves the channel gain instead
                ' of its own gain.
                If G_Winkel > 45 Then
                    With ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast)
                        If .FilterStyle = eFilterStyle.EQ Then

                            Select Case .FilterTypeItem
                                Case "Notch"
                                    dummyValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).GainValue + (1 * DriveDirection)

                                Case "Allpass 180", "Allpass 360", "VariQ Lo", "VariQ Hi"
                                    dummyValue = .GainValue

                                Case Else
                                    dummyValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).GainValue() _
                                        + (0.1 * DriveDirection)

                            End Select

                            Graph_Change_Value(.GainValue, dummyValue)

                        Else

                            ' Example: a GainValue of 35 (3.5 dB) plus one step gives 3.6 dB,
                            ' stored as 36.
                            dummyValue = ((ArrayChannel(GlobalChNr).GainValue / 10) + (0.1 * DriveDirection)) * 10
                            'GainValue mit 10 mulitpliziert um das Change_Value gleichzeitig für Input und Ch nutzen zu können.
                            With ArrayChannel(GlobalChNr)
                                Graph_Change_Value(.GainValue, dummyValue)
                            End With

                        End If

                    End With

                Else

                    ' Example: 30 Hz steps to 31, 1000 Hz to 1015, and 34 Hz down to 33.49, which
                    ' rounds to 33.
                    dummyFc = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast).FcValue()
                    If dummyFc < 34 Then
                        dummyFc += DriveDirection 'Das hier, wenn bei niedrigen Frequenzen geändert werden soll
                    Else
                        dummyFc *= (1 + (DriveDirection * 0.015))
                    End If
                    With ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(ChartVar.FilterNrLast)
                        Graph_Change_Value(.FcValue, Math.Round(dummyFc))
                    End With
                End If

            End If


            ' Refreshes the overview after any wheel change, including when no value changed.
            Main.UC_Overview1.RefreshOverview = True

        End If

    End Sub

    ''' <summary>
    ''' Acts only when the new half-range differs from the current one. It sets the Y axis to
    ''' ±ScaleValues(Value) and updates ChartVar.yScaleValues, which the band scan and the
    ''' right-drag Q scaling read. Labels are spaced 6 dB above 24 and 3 dB otherwise.
    ''' </summary>
    Public Sub yScaleValuesChanged(ByVal Value As Integer)

        If ChartVar.yScaleValues.bis <> ScaleValues(Value) Then
            Y2_Achsen_Scaling()
            Chart1.ChartAreas("ChartArea1").AxisY.Minimum = (0 - ScaleValues(Value))
            Chart1.ChartAreas("ChartArea1").AxisY.Maximum = (ScaleValues(Value))
            ChartVar.yScaleValues.bis = ScaleValues(Value)
            ChartVar.yScaleValues.von = (0 - ScaleValues(Value))
            If ScaleValues(Value) > 24 Then
                Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.Interval = 6
                Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.Interval = 6
            Else
                Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.Interval = 3
                Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.Interval = 3
            End If
            ' Curves are not redrawn while controls are still loading.
            If DoNotExecuteControlsDuringLoad = False Then DrawChannelCourves(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Names under which InitMe registers the marker images; index 0 to 3 corresponds to the A to D
    ''' or 1 to 4 image of each set.
    ''' </summary>
    Public Res_Ch_Image_mute() As String = New String() {"myImage01", "myImage02", "myImage03", "myImage04"}
    Public Res_Ch_Image() As String = New String() {"myImage41", "myImage42", "myImage43", "myImage44"}
    Public Res_In_Image() As String = New String() {"myImage21", "myImage22", "myImage23", "myImage24"}
    Public Res_InS_Image() As String = New String() {"myImage31", "myImage32"}
    Public Res_Ch_Image_selected_mute() As String = New String() {"myImage301", "myImage302",
                                                          "myImage303", "myImage304"}
    Public Res_Ch_Image_selected() As String = New String() {"myImage101", "myImage102", "myImage103", "myImage104"}
    Public Res_In_Image_selected() As String = New String() {"myImage201", "myImage202",
                                                          "myImage203", "myImage204"}
    Public Res_SettingsProtected() As String = New String() {"SettingsProtected"}
    Public Res_no_input_selected_LightGray2() As String = New String() {"no_input_selected_LightGray2"}

    ''' <summary>
    ''' Field initializers run in declaration order, so the Res_* arrays must stay declared above
    ''' these fields or indexing them here would fail.
    ''' </summary>
    Private MarkerImage_Res_ChA_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_mute(0), My.Resources.ChA_mute)
    Private MarkerImage_Res_ChB_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_mute(1), My.Resources.ChB_mute)
    Private MarkerImage_Res_ChC_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_mute(2), My.Resources.ChC_mute)
    Private MarkerImage_Res_ChD_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_mute(3), My.Resources.ChD_mute)

    Private MarkerImage_Res_ChA_selected_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected_mute(0), My.Resources.ChA_selected_mute)
    Private MarkerImage_Res_ChB_selected_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected_mute(1), My.Resources.ChB_selected_mute)
    Private MarkerImage_Res_ChC_selected_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected_mute(2), My.Resources.ChC_selected_mute)
    Private MarkerImage_Res_ChD_selected_mute As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected_mute(3), My.Resources.ChD_selected_mute)

    Private MarkerImage_Res_ChA As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image(0), My.Resources.ChA)
    Private MarkerImage_Res_ChB As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image(1), My.Resources.ChB)
    Private MarkerImage_Res_ChC As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image(2), My.Resources.ChC)
    Private MarkerImage_Res_ChD As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image(3), My.Resources.ChD)

    Private MarkerImage_Res_ChA_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected(0), My.Resources.ChA_selected)
    Private MarkerImage_Res_ChB_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected(1), My.Resources.ChB_selected)
    Private MarkerImage_Res_ChC_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected(2), My.Resources.ChC_selected)
    Private MarkerImage_Res_ChD_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_Ch_Image_selected(3), My.Resources.ChD_selected)

    Private MarkerImage_Res_In1 As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image(0), My.Resources.In1)
    Private MarkerImage_Res_In2 As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image(1), My.Resources.In2)
    Private MarkerImage_Res_In3 As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image(2), My.Resources.In3)
    Private MarkerImage_Res_In4 As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image(3), My.Resources.In4)

    Private MarkerImage_Res_In1_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image_selected(0), My.Resources.In1_selected)
    Private MarkerImage_Res_In2_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image_selected(1), My.Resources.In2_selected)
    Private MarkerImage_Res_In3_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image_selected(2), My.Resources.In3_selected)
    Private MarkerImage_Res_In4_selected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_In_Image_selected(3), My.Resources.In4_selected)

    Private MarkerImage_settings_protected As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_SettingsProtected(0), My.Resources.SettingsProtected)
    Private MarkerImage_Res_no_input_selected_LightGray2 As New System.Windows.Forms.DataVisualization.Charting.NamedImage(Res_no_input_selected_LightGray2(0), My.Resources.no_input_selected_LightGray2)

    ''' <summary>
    ''' Maps a scale index to the axis half-range in dB; for example, 5 gives ±24 with 3 dB labels,
    ''' and 6 gives ±30 with 6 dB labels.
    ''' </summary>
    Public ScaleValues() As Integer = New Integer() {0, 12, 15, 18, 21, 24, 30, 36, 42, 48}

End Class
