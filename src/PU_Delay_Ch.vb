''' <summary>
''' Popup window for viewing and editing the delay of one channel, bound to a Class_Delay object
''' that Open receives and that every later handler reads and writes through L_Delay. Open colors
''' the unit buttons, then Init_Elements checks the button for the stored unit, copies the value and
''' calls Show_Text to fill the captions and text box. The shared DoNotFire flag keeps
''' CB_CheckedChanged from reacting while Open fills the controls. Enter, the Up and Down arrows and
''' the mouse wheel each pass the Handle_Password check, write a new value into L_Delay and redraw
''' it with Show_Text. Dragging the form, header or label moves the window, and the pin button
''' decides whether What_Shall_I_Do calls ResetTimer.
''' </summary>
Public Class PU_Delay_Ch
    Public GainShadow As Single
    Dim L_Delay As Class_Delay
    Dim L_MyValue As Double
    Const Vorgabe As String = "0123456789"
    Dim FormSize As New Size(124, 150)
    Dim InOrCh As Class_Delay.eInputOrChannel
    Private CurrentPosition As New System.Drawing.Point
    Private MouseButton As System.Windows.Forms.MouseButtons = MouseButtons.None
    ''' <summary>
    ''' Expects L_Delay to be bound, so Open assigns it before calling here. Any unit other than the
    ''' four listed leaves the buttons and label unchanged.
    ''' </summary>
    Private Sub Init_Elements()
        Select Case L_Delay.UnitValue
            Case Class_Delay.eUnit.Meter : CB_meter.Checked = True : L_DelayValue.Text = "Delay [m]"
            Case Class_Delay.eUnit.Feet : CB_feet.Checked = True : L_DelayValue.Text = "Delay [ft]"
            Case Class_Delay.eUnit.ms : CB_ms.Checked = True : L_DelayValue.Text = "Delay [ms]"
            Case Class_Delay.eUnit.Samples : CB_Sample.Checked = True : L_DelayValue.Text = "Delay [S]"
        End Select
        L_Delay.Handle_CB_Text(Class_Delay.eCB_Text_Style.elong)
        L_MyValue = L_Delay.NUD_Distance_Value
        Show_Text()
    End Sub
    Sub Refresh_Elements()
        Init_Elements()
    End Sub
    Public Sub Open(ByVal P_Delay As Class_Delay, ByVal _InOrCh As UC_Delay.eInputOrChannel)

        ' Maps the channel number to a letter: channel 1 gives 65 → "A", channel 3 gives 67 → "C".
        L_Header.Text = "Channel " & Chr(GlobalChNr + 65 - 1) & " - Delay"

        Select Case P_Delay.InputOrChannel
            Case Class_Delay.eInputOrChannel.eInput
                CB_feet.FlatAppearance.CheckedBackColor = Color.Goldenrod
                CB_meter.FlatAppearance.CheckedBackColor = Color.Goldenrod
                CB_ms.FlatAppearance.CheckedBackColor = Color.Goldenrod
                CB_Sample.FlatAppearance.CheckedBackColor = Color.Goldenrod
            Case Class_Delay.eInputOrChannel.eChannel
                CB_feet.FlatAppearance.CheckedBackColor = Color.OliveDrab
                CB_meter.FlatAppearance.CheckedBackColor = Color.OliveDrab
                CB_ms.FlatAppearance.CheckedBackColor = Color.OliveDrab
                CB_Sample.FlatAppearance.CheckedBackColor = Color.OliveDrab
        End Select
        ' Checking a unit button inside Init_Elements raises CheckedChanged; with the flag set,
        ' that event does not write the unit back or notify the overview.
        DoNotFire = True
        InOrCh = _InOrCh
        L_Delay = P_Delay
        Init_Elements()
        Me.Show(False)
        ' The size is applied after Show.
        Me.Size = FormSize
        DoNotFire = False
        ' The whole value is selected, so typing replaces it instead of appending.
        TB_Delay.Focus()
        TB_Delay.SelectAll()
    End Sub


    ''' <summary>
    ''' Hovering gives focus to the text box or the form, so wheel and key input reach it without a
    ''' click.
    ''' </summary>
    Private Sub TB_MouseEnter(sender As Object, e As System.EventArgs) Handles TB_Delay.MouseEnter, MyBase.MouseEnter
        sender.Focus()
    End Sub
    Private Sub Set_TB_Delay_Text(ByVal value As Decimal, ByVal DecimalPlaces As Integer)
        ' Math.Round on a Decimal rounds half to even: 2.345 at 2 places becomes 2.34, not 2.35.
        ' The result is converted implicitly to text.
        TB_Delay.Text = Math.Round(value, DecimalPlaces)
    End Sub

    Private Sub CB_CheckedChanged(sender As Object, e As EventArgs) Handles CB_meter.CheckedChanged, CB_ms.CheckedChanged, CB_Sample.CheckedChanged, CB_feet.CheckedChanged
        ' The event fires for the button being unchecked as well as the one being checked. Testing
        ' sender.checked lets only the newly checked button update the unit.
        If (Not DoNotFire) And (sender.checked) Then
            ' If more than one button is checked, the first in the order meter, ms, feet, samples
            ' wins.
            If CB_meter.Checked Then
                L_Delay.UnitValue = Class_Delay.eUnit.Meter : L_DelayValue.Text = "Delay [m]"
            Else
                If CB_ms.Checked Then
                    L_Delay.UnitValue = Class_Delay.eUnit.ms : L_DelayValue.Text = "Delay [ms]"
                Else
                    If CB_feet.Checked Then
                        L_Delay.UnitValue = Class_Delay.eUnit.Feet : L_DelayValue.Text = "Delay [ft]"
                    Else
                        If CB_Sample.Checked Then
                            L_Delay.UnitValue = Class_Delay.eUnit.Samples : L_DelayValue.Text = "Delay [S]"
                        End If
                    End If
                End If
            End If
            Main.UC_Overview1.SetDelayText_when_Unit_has_changed_from_PU_Delay_window(GlobalChNr, Class_Delay.eInputOrChannel.eChannel)

            ' The value is re-read after the unit change, so the text box shows the same delay in
            ' the new unit.
            L_MyValue = L_Delay.NUD_Distance_Value
            Set_TB_Delay_Text(L_Delay.NUD_Distance_Value, L_Delay.NUD_Distance_DecimalPlaces)
            TB_Delay.Focus()
            TB_Delay.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Clamps L_MyValue to the range 0 to MaxValue_All_Units, for example -3 becomes 0.
    ''' </summary>
    Private Sub Limit_Value_In_Borders()
        If L_MyValue < 0 Then
            L_MyValue = 0
        Else
            If L_MyValue > L_Delay.MaxValue_All_Units Then L_MyValue = L_Delay.MaxValue_All_Units
        End If
    End Sub
    Private Sub Show_Text()
        CB_meter.MyText = L_Delay.Meter_Text : CB_ms.MyText = L_Delay.MS_Text : CB_Sample.MyText = L_Delay.Sample_Text : CB_feet.MyText = L_Delay.Feet_Text
        Set_TB_Delay_Text(L_Delay.NUD_Distance_Value, L_Delay.NUD_Distance_DecimalPlaces)
        TB_Delay.SelectAll()
    End Sub
    ''' <summary>
    ''' Rounds first, then steps, then truncates to the given number of decimals. With Decimals 0, a
    ''' value of 2.5 rounds half to even to 2, and sign +1 gives 3.
    ''' </summary>
    Private Sub Do_Inc_Dec_Value(ByVal sign As Int32, ByRef Value As Decimal, ByVal Increment As Decimal, ByVal Decimals As Integer)
        Value = Math.Round(Value, Decimals)
        Value = Value + sign * Increment
        Value = Math.Truncate(Value * (10 ^ Decimals)) / (10 ^ Decimals)
    End Sub

    Private Function Get_Samples(LL_Delay As UC_Delay) As Object
        Return LL_Delay.Distance_Samples
    End Function
    ''' <summary>
    ''' An input moves by one whole unit. A channel moves by one sample, clamped to 0..MaxSample,
    ''' then converted back to the current unit with ConvertSamples2. The result is clamped to the
    ''' NUD limits before it is stored.
    ''' </summary>
    Sub Inc_Dec_Value(ByVal sign As Int32, ByRef LL_Delay As Class_Delay, ByVal _InOrCh As UC_Delay.eInputOrChannel)
        Dim Temp As Decimal
        Dim ISample As Int32
        Temp = LL_Delay.NUD_Distance_Value
        Select Case _InOrCh
            Case UC_Delay.eInputOrChannel.eInput
                Do_Inc_Dec_Value(sign, Temp, 1D, 0)
            Case UC_Delay.eInputOrChannel.eChannel

                ' Example: Distance_Samples 0 with sign -1 gives -1, which is clamped to 0.
                ISample = LL_Delay.Distance_Samples + sign
                If ISample < 0 Then
                    ISample = 0
                Else
                    If ISample > LL_Delay.MaxSample Then ISample = LL_Delay.MaxSample
                End If

                Temp = LL_Delay.ConvertSamples2(ISample)
        End Select

        ' Only the limit in the direction of the step is checked. A sign of 0 falls into the
        ' minimum branch.
        If sign > 0 Then
            If Temp <= LL_Delay.NUD_Distance_Maximum Then
                LL_Delay.NUD_Distance_Value = Temp
            Else
                LL_Delay.NUD_Distance_Value = LL_Delay.NUD_Distance_Maximum
            End If
        Else
            If Temp >= LL_Delay.NUD_Distance_Minimum Then
                LL_Delay.NUD_Distance_Value = Temp
            Else
                LL_Delay.NUD_Distance_Value = LL_Delay.NUD_Distance_Minimum
            End If
        End If
        ' The method is public and works on the object passed in, so the display is redrawn only
        ' when this window has a bound delay.
        If Not IsNothing(L_Delay) Then Show_Text()
        Main.UC_Overview1.RefreshOverview = True
    End Sub
    Private Sub TB_Delay_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_Delay.KeyDown
        ' The arrow keys step the value only while the text box holds a number, so a half-typed
        ' entry blocks stepping.
        If IsNumeric(TB_Delay.Text) Then
            If e.KeyCode = Keys.Up Then
                If Not Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then Exit Sub
                Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
                Inc_Dec_Value(1, L_Delay, InOrCh)
                e.Handled = True
            End If
            If e.KeyCode = Keys.Down Then
                If Not Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then Exit Sub
                Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
                Inc_Dec_Value(-1, L_Delay, InOrCh)
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub TB_Delay_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Delay.KeyPress
        ' Enter commits the typed text. If the password check fails, Show_Text restores the stored
        ' value. Text that is not numeric is left as typed.
        If e.KeyChar = Chr(13) Then
            If Not Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then Show_Text() : Exit Sub
            If IsNumeric(TB_Delay.Text) Then
                Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
                ' Example: typing 250 when MaxValue_All_Units is 200 stores 200, and the box is
                ' rewritten to show it.
                L_MyValue = CDbl(TB_Delay.Text)
                Limit_Value_In_Borders()
                L_Delay.NUD_Distance_Value = L_MyValue
                Set_TB_Delay_Text(L_Delay.NUD_Distance_Value, L_Delay.NUD_Distance_DecimalPlaces)
                Show_Text()
            End If
        End If
    End Sub
    Private Sub TB_Delay_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TB_Delay.MouseWheel
        If Not Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then Exit Sub
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
        ' Each wheel event moves exactly one step, whatever its size: a Delta of 240 still gives
        ' sign +1.
        Inc_Dec_Value(Math.Sign(e.Delta), L_Delay, InOrCh)

    End Sub
    ''' <summary>
    ''' Stores where inside the form the drag began. Label coordinates are relative to the label, so
    ''' its location is added: a click at (5,3) on a label at (10,20) gives (15,23).
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, L_DelayValue.MouseDown, L_Header.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf (Sender) Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, L_DelayValue.MouseMove, L_Header.MouseMove
        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' Subtracting the stored offset keeps the grab point under the cursor while the
                ' window moves.
                Me.Top = Cursor.Position.Y - (CurrentPosition.Y)
                Me.Left = Cursor.Position.X - (CurrentPosition.X)
            Case Windows.Forms.MouseButtons.None
                Return
        End Select
    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, L_DelayValue.MouseUp, L_Header.MouseUp
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    Private Sub Set_Pin()
        If B_Pin_state Then B_Pin.Image = My.Resources.Pinned2 Else B_Pin.Image = My.Resources.PinnedUn2
    End Sub
    Private Sub B_Close_Click(sender As Object, e As System.EventArgs)
        ' The pin is toggled only when the sender is B_Pin.
        If sender Is B_Pin Then B_Pin_state = Not B_Pin_state : Set_Pin()
    End Sub
    Public Overrides Sub What_Shall_I_Do()
        ' ResetTimer is called only while the window is pinned.
        If B_Pin_state Then ResetTimer()
    End Sub
    Private Sub B_Pin_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles B_Pin.MouseUp
        ' Each mouse-up flips the pin state, and Set_Pin swaps the image to match.
        B_Pin_state = Not B_Pin_state : Set_Pin()
    End Sub
End Class
