''' <summary>
''' Edits one channel's limiter through four trackbars whose positions are indices into the shared
''' lookup tables below, with each index shown as a value in ms, Hz or dB. Open must run first: it
''' stores the limiter object, sizes each trackbar to its table, loads the current indices and fills
''' the labels while DoNotFire is held True. After that, each trackbar change writes its index
''' straight back into the limiter and relabels it. Refresh_Elements re-reads only the threshold
''' after Inc_Dec_Value has stepped it from outside. Mouse handlers on the header, labels and form
''' let the window be dragged, and the pin state decides whether What_Shall_I_Do calls ResetTimer.
''' </summary>
Public Class PU_Limiter
    Inherits MyForm
    Public GainShadow As Single
    ''' <summary>
    ''' Threshold steps in dB, indexed by TB_Threshold position: 1 dB apart up to -10, 0.5 dB apart
    ''' from -9.5 to 10, then 1 dB apart again, giving 63 entries. Index 0 is -27, index 18 is -9.5,
    ''' index 37 is 0 and index 62 is 15.
    ''' </summary>
    Friend Shared Thresh15dB() As Single = {-27.0F, -26.0F, -25.0F, -24.0F, _
                                  -23.0F, -22.0F, -21.0F, -20.0F, -19.0F, _
                                  -18.0F, -17.0F, -16.0F, -15.0F, _
                                  -14.0F, -13.0F, -12.0F, -11.0F, -10.0F, _
                                  -9.5F, -9.0F, -8.5F, -8.0F, -7.5F, -7.0F, _
                                  -6.5F, -6.0F, -5.5F, -5.0F, -4.5F, -4.0F, _
                                  -3.5F, -3.0F, -2.5F, -2.0F, -1.5F, -1.0F, _
                                  -0.5F, 0.0F, 0.5F, 1.0F, 1.5F, 2.0F, 2.5F, _
                                  3.0F, 3.5F, 4.0F, 4.5F, 5, 5.5, 6, 6.5, 7, _
                                  7.5, 8, 8.5, 9, 9.5, 10, 11, 12, 13, 14, 15}
    ''' <summary>
    ''' Same layout as Thresh15dB but continuing in 1 dB steps up to 21, giving 69 entries.
    ''' </summary>
    Friend Shared Thresh21dB() As Single = {-27.0F, -26.0F, -25.0F, -24.0F, -23.0F, _
                                  -22.0F, -21.0F, -20.0F, -19.0F, -18.0F, _
                                  -17.0F, -16.0F, -15.0F, -14.0F, -13.0F, _
                                  -12.0F, -11.0F, -10.0F, -9.5F, -9.0F, _
                                  -8.5F, -8.0F, -7.5F, -7.0F, -6.5F, -6.0F, _
                                  -5.5F, -5.0F, -4.5F, -4.0F, -3.5F, -3.0F, _
                                  -2.5F, -2.0F, -1.5F, -1.0F, -0.5F, 0.0F, _
                                  0.5F, 1.0F, 1.5F, 2.0F, 2.5F, 3.0F, 3.5F, _
                                  4.0F, 4.5F, 5, 5.5, 6, 6.5, 7, 7.5, 8, _
                                  8.5, 9, 9.5, 10, 11, 12, 13, 14, 15, 16, _
                                  17, 18, 19, 20, 21}
    ''' <summary>
    ''' Attack times in ms by slider index: 1 ms steps up to 20, 5 ms steps up to 100, then 10 ms
    ''' steps up to 250, so index 0 is 1 ms and index 50 is 250 ms.
    ''' </summary>
    Friend Shared Attack() As Single = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, _
                              15, 16, 17, 18, 19, 20, 25, 30, 35, 40, 45, 50, _
                              55, 60, 65, 70, 75, 80, 85, 90, 95, 100, 110, _
                              120, 130, 140, 150, 160, 170, 180, 190, 200, _
                              210, 220, 230, 240, 250}
    ''' <summary>
    ''' Release times in ms: 5 ms steps up to 100, 50 ms steps up to 500, then 100 ms steps up to
    ''' 3000, so the last index, 52, is 3000 ms.
    ''' </summary>
    Friend Shared Release() As Single = {5, 10, 15, 20, 25, 30, 35, 40, 45, 50, 55, _
                               60, 65, 70, 75, 80, 85, 90, 95, 100, 150, _
                               200, 250, 300, 350, 400, 450, 500, 600, 700, _
                               800, 900, 1000, 1100, 1200, 1300, 1400, 1500, _
                               1600, 1700, 1800, 1900, 2000, 2100, 2200, _
                               2300, 2400, 2500, 2600, 2700, 2800, 2900, _
                               3000}
    ''' <summary>
    ''' Cutoff in Hz, where index 0 holds 0 and is labelled "off". After that come 5 Hz steps up to
    ''' 100, 10 Hz steps up to 300, then 25 Hz steps up to 1000 at index 57.
    ''' </summary>
    Friend Shared LimitFc() As Single = {0, 60, 65, 70, 75, 80, 85, 90, 95, 100, 110, _
                               120, 130, 140, 150, 160, 170, 180, 190, 200, _
                               210, 220, 230, 240, 250, 260, 270, 280, 290, _
                               300, 325, 350, 375, 400, 425, 450, 475, 500, _
                               525, 550, 575, 600, 625, 650, 675, 700, 725, _
                               750, 775, 800, 825, 850, 875, 900, 925, 950, _
                               975, 1000}
    ''' <summary>
    ''' Slider indices captured when Open or Refresh_Elements loads the controls; TB_MeValueChanged
    ''' does not update them.
    ''' </summary>
    Dim ThreshShadow, AttackShadow, ReleaseShadow, LimitFcShadow As Single
    ''' <summary>
    ''' Limiter being edited. It is set only by Open, so Refresh_Elements and TB_MeValueChanged need
    ''' Open to have run first.
    ''' </summary>
    Private L_Limiter As Class_Limiter
    Dim Do_not_Refresh As Boolean
    Dim FormSize As New Size(197, 161)
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, taken at mouse-down and used while dragging.
    ''' </summary>
    Dim CurrentPosition As New Point
    ''' <summary>
    ''' Moves the given limiter's Threshold_integer one whole step in the direction of sign, then
    ''' clamps it to Threshold_Minimum or Threshold_Maximum. It leaves the trackbar alone, so
    ''' Refresh_Elements must be called to show the new value here. A sign of zero takes the
    ''' downward branch.
    ''' </summary>
    Public Sub Inc_Dec_Value(ByVal sign As Integer, _
                             ByVal LL_Limiter As Class_Limiter)

        Dim changedValue As Decimal = CDec(LL_Limiter.Threshold_integer)
        ' A value more than 0.001 away from a whole number is snapped to a whole number instead of
        ' stepped: 4.5 becomes 5 going up and 4 going down.
        If Math.Abs(CDec(LL_Limiter.Threshold_integer) - _
                    Math.Round(CDec(LL_Limiter.Threshold_integer), 0)) > 0.001 Then
            If sign > 0 Then
                changedValue = Math.Truncate(CDec(LL_Limiter.Threshold_integer)) + 1

            Else
                changedValue = Math.Truncate(CDec(LL_Limiter.Threshold_integer))

            End If
        Else
            ' An already whole value steps by one, e.g. 10 with sign 1 gives 11.
            changedValue += sign * 1
        End If

        ' Only the bound being moved toward is checked, so stepping up from the maximum stays at
        ' the maximum.
        If sign > 0 Then
            If changedValue <= LL_Limiter.Threshold_Maximum Then
                LL_Limiter.Threshold_integer = changedValue
            Else
                LL_Limiter.Threshold_integer = LL_Limiter.Threshold_Maximum
            End If
        Else
            If changedValue >= LL_Limiter.Threshold_Minimum Then
                LL_Limiter.Threshold_integer = changedValue
            Else
                LL_Limiter.Threshold_integer = LL_Limiter.Threshold_Minimum
            End If
        End If
        ' Sets the overview's RefreshOverview flag instead of redrawing anything here.
        Main.UC_Overview1.RefreshOverview = True
    End Sub
    ''' <summary>
    ''' Pulls the limiter's current threshold back into TB_Threshold, its shadow and its label after
    ''' an outside change such as Inc_Dec_Value.
    ''' </summary>
    Public Sub Refresh_Elements()
        TB_Threshold.SetValue(L_Limiter.Threshold_integer)
        ThreshShadow = TB_Threshold.Value
        Set_LimiterText(TB_Threshold)
    End Sub
    Public Sub Open(ByVal P_Object As LANREVIO.Class_Limiter, _
                    ByVal Lable As Object)


        ' Held True while the controls are loaded below and cleared only after Show and Focus, so
        ' every loading step runs with DoNotFire set.
        DoNotFire = True
        ' Turns the channel number into a letter: 1 gives "A" (character 65) and 2 gives "B".
        L_Header.Text = "Channel " & Chr(Communication.GlobalChNr + 65 - 1) & " - Limiter"
        L_Limiter = P_Object
        ' Each maximum is its table's last index, so any slider position is a valid index. The
        ' threshold uses the 15 dB table, so it tops out at index 62.
        TB_Attack.Maximum = UBound(Attack)
        TB_Release.Maximum = UBound(Release)
        TB_LimitFc.Maximum = UBound(LimitFc)
        TB_Threshold.Maximum = UBound(Thresh15dB)
        TB_Attack.SetValue(P_Object.Attack_integer)
        TB_LimitFc.SetValue(P_Object.LimitFc_integer)
        TB_Release.SetValue(P_Object.Release_integer)
        TB_Threshold.SetValue(P_Object.Threshold_integer)

        AttackShadow = TB_Attack.Value
        ReleaseShadow = TB_Release.Value
        LimitFcShadow = TB_LimitFc.Value
        ThreshShadow = TB_Threshold.Value
        ' Labels are filled explicitly here because loading the sliders does not relabel them.
        Set_LimiterText(TB_Attack)
        Set_LimiterText(TB_Release)
        Set_LimiterText(TB_LimitFc)
        Set_LimiterText(TB_Threshold)
        Show(False)
        TB_Threshold.Focus()
        DoNotFire = False
    End Sub
    ''' <summary>
    ''' Maps a trackbar's current index to its table value and writes it into the matching label. A
    ''' sender that is none of the four trackbars changes nothing.
    ''' </summary>
    Private Sub Set_LimiterText(ByVal sender As Object)
        If sender Is TB_Attack Then
            L_Attack_Value.Text = Attack(TB_Attack.Value) & "ms"
        ElseIf sender Is TB_Release Then
            L_Release_Value.Text = Release(TB_Release.Value) & "ms"
        ElseIf sender Is TB_LimitFc Then
            ' Index 0 of LimitFc is shown as "off" rather than "0Hz".
            If TB_LimitFc.Value = 0 Then
                L_CutOff_Value.Text = "off"
            Else
                L_CutOff_Value.Text = LimitFc(TB_LimitFc.Value) & "Hz"
            End If
        ElseIf sender Is TB_Threshold Then
            ' Values below 10 dB in magnitude get one decimal to show the half-dB steps, e.g.
            ' index 18 gives "-9.5 db". Coarser values get none, e.g. index 0 gives "-27 db".
            If Math.Abs(Thresh15dB(TB_Threshold.Value)) < 10 Then
                L_Threshold_Value.Text = String.Format("{0:n1} db", Math.Round(CDbl(Thresh15dB(TB_Threshold.Value)), 1))
            Else
                L_Threshold_Value.Text = String.Format("{0:n0} db", Math.Round(CDbl(Thresh15dB(TB_Threshold.Value)), 1))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hovering over a trackbar gives it focus, so keyboard input goes to the one under the
    ''' pointer.
    ''' </summary>
    Private Sub TB_Enter_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TB_LimitFc.MouseEnter, TB_Attack.MouseEnter, TB_Release.MouseEnter, TB_Threshold.MouseEnter
        If sender Is TB_Attack Then
            TB_Attack.Focus()
        ElseIf sender Is TB_Release Then
            TB_Release.Focus()
        ElseIf sender Is TB_LimitFc Then
            TB_LimitFc.Focus()
        ElseIf sender Is TB_Threshold Then
            TB_Threshold.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Writes the moved slider's index, not the looked-up value, into the matching limiter property
    ''' and then relabels it. SetInCh_for_small_Window is called before the write on every change.
    ''' </summary>
    Private Sub TB_MeValueChanged(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
        Handles TB_Threshold.MeValueChanged, _
                TB_Release.MeValueChanged, _
                TB_LimitFc.MeValueChanged, _
                TB_Attack.MeValueChanged
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
        If sender Is TB_Attack Then
            L_Limiter.Attack_integer = TB_Attack.Value
        ElseIf sender Is TB_Release Then
            L_Limiter.Release_integer = TB_Release.Value
        ElseIf sender Is TB_LimitFc Then
            L_Limiter.LimitFc_integer = TB_LimitFc.Value
        ElseIf sender Is TB_Threshold Then
            L_Limiter.Threshold_integer = TB_Threshold.Value
        End If
        Set_LimiterText(sender)
    End Sub
    '' --------Moving Window
    Dim MouseButton As Windows.Forms.MouseButtons = Windows.Forms.MouseButtons.None
    ''' <summary>
    ''' Records the held button and the cursor's offset from the form's top-left corner. Label
    ''' events report coordinates relative to the label, so the label's Location is added: a click
    ''' at (5,3) in a label at (20,40) gives an offset of (25,43).
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As Object, _
                            ByVal e As System.Windows.Forms.MouseEventArgs) _
                            Handles L_Header.MouseDown, _
                                    L_Attack_Value.MouseDown, _
                                    L_Release_Value.MouseDown, _
                                    L_CutOff_Value.MouseDown, _
                                    L_Threshold_Value.MouseDown, _
                                    L_Attack.MouseDown, _
                                    L_Release.MouseDown, _
                                    L_CutOff.MouseDown, _
                                    L_Threshold.MouseDown, _
                                    MyBase.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is System.Windows.Forms.Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub
    Private Sub OnMouseMove(ByVal Sender As Object, _
                            ByVal e As System.Windows.Forms.MouseEventArgs) _
                            Handles L_Header.MouseMove, _
                                    L_Attack_Value.MouseMove, _
                                    L_Release_Value.MouseMove, _
                                    L_CutOff_Value.MouseMove, _
                                    L_Threshold_Value.MouseMove, _
                                    L_Attack.MouseMove, _
                                    L_Release.MouseMove, _
                                    L_CutOff.MouseMove, _
                                    L_Threshold.MouseMove, _
                                    MyBase.MouseMove
        ' Only a held left button moves the form; any other button leaves it where it is.
        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' Placing the top-left corner at the cursor position minus the stored offset keeps
                ' the grabbed point under the pointer.
                Top = Cursor.Position.Y - CurrentPosition.Y
                Left = Cursor.Position.X - CurrentPosition.X
            Case Windows.Forms.MouseButtons.None
                Exit Sub
        End Select
    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, _
                          ByVal e As System.Windows.Forms.MouseEventArgs) _
                          Handles L_Header.MouseUp, _
                                    L_Attack_Value.MouseUp, _
                                    L_Release_Value.MouseUp, _
                                    L_CutOff_Value.MouseUp, _
                                    L_Threshold_Value.MouseUp, _
                                    L_Attack.MouseUp, _
                                    L_Release.MouseUp, _
                                    L_CutOff.MouseUp, _
                                    L_Threshold.MouseUp, _
                                    MyBase.MouseUp
        ' Clearing the button ends the drag, so moves after release are ignored.
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub
    '' --------Pinned
    Private Sub Set_Pin()
        ' The pin image follows B_Pin_state.
        If B_Pin_state = True Then
            B_Pin.Image = My.Resources.Pinned2
        Else
            B_Pin.Image = My.Resources.PinnedUn2
        End If
    End Sub
    ''' <summary>
    ''' Has no Handles clause. When called with B_Pin as sender it toggles the pin like
    ''' B_Pin_MouseUp; otherwise it does nothing.
    ''' </summary>
    Private Sub B_Close_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not (B_Pin_state)
            Set_Pin()
        End If
    End Sub
    ''' <summary>
    ''' When pinned it calls ResetTimer; when unpinned it does nothing.
    ''' </summary>
    Public Overrides Sub What_Shall_I_Do()
        If B_Pin_state = True Then
            ResetTimer()
        End If
    End Sub
    ''' <summary>
    ''' Toggles the pin on mouse release and updates its image.
    ''' </summary>
    Private Sub B_Pin_MouseUp(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.MouseEventArgs) _
                              Handles B_Pin.MouseUp
        B_Pin_state = Not (B_Pin_state)
        Set_Pin()
    End Sub
End Class
