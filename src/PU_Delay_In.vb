''' <summary>
''' A small pop-up form for viewing and editing one delay value held by a Class_Delay object. Open
''' stores the delay object and the step mode, colours the unit buttons and fills the controls;
''' DoNotFire is kept on during that fill so the unit handler writes nothing back. Edits come from
''' the unit buttons, the Up and Down keys, the mouse wheel and Enter in the text box. Each key,
''' wheel or Enter edit first passes Communication.Handle_Password, then writes Class_Delay and
''' redraws through Show_Text. The form can be dragged by its background or labels, and the pin
''' button decides whether What_Shall_I_Do resets the inherited timer.
''' </summary>
Public Class PU_Delay_In
    Inherits MyForm
    Const Vorgabe As String = "0123456789"
    Public GainShadow As Single
    Private L_Delay As Class_Delay
    Private L_MyValue As Double
    ''' <summary>
    ''' Reapplied in Open after the form is shown, so the pop-up keeps this size.
    ''' </summary>
    Dim FormSize As New System.Drawing.Size(124, 150)
    ''' <summary>
    ''' Chosen by Open and passed to Inc_Dec_Value, where it picks a whole-unit step or a one-sample
    ''' step.
    ''' </summary>
    Dim InOrCh As Class_Delay.eInputOrChannel
    ''' <summary>
    ''' Grab point in form coordinates, taken at mouse-down and used while dragging.
    ''' </summary>
    Dim CurrentPosition As New Point
    ''' <summary>
    ''' None means no drag is active, so mouse moves are ignored.
    ''' </summary>
    Dim MouseButton As MouseButtons = Windows.Forms.MouseButtons.None
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub
    Private Sub Init_Elements()

        ' Marks the button and label for the stored unit; when called from Open, DoNotFire stops
        ' these Checked changes from running CB_CheckedChanged.
        Select Case L_Delay.UnitValue
            Case Class_Delay.eUnit.Meter
                CB_meter.Checked = True
                L_DelayValue.Text = "Delay [m]"
            Case Class_Delay.eUnit.Feet
                CB_feet.Checked = True
                L_DelayValue.Text = "Delay [ft]"
            Case Class_Delay.eUnit.ms
                CB_ms.Checked = True
                L_DelayValue.Text = "Delay [ms]"
            Case Class_Delay.eUnit.Samples
                CB_Sample.Checked = True
                L_DelayValue.Text = "Delay [S]"

        End Select

        L_Delay.Handle_CB_Text(Class_Delay.eCB_Text_Style.elong)

        ' Seeds the working value from the stored one, so Enter clamping starts from the current
        ' delay.
        L_MyValue = L_Delay.NUD_Distance_Value
        Show_Text()
    End Sub

    Public Sub Refresh_Elements()
        Init_Elements()
    End Sub
    Public Sub Open(P_Delay As Class_Delay, _InOrCh As UC_Delay.eInputOrChannel)

        ' Turns the global input number into a digit character; for example, 1 gives "1" and 3
        ' gives "3".
        L_Header.Text = "Input " + Chr(Communication.GlobalInNr + AscW("1") - 1) + " - Delay"
        ' The colour follows P_Delay.InputOrChannel, not the _InOrCh argument.
        Select Case P_Delay.InputOrChannel
            Case Class_Delay.eInputOrChannel.eInput
                CB_feet.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
                CB_meter.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
                CB_ms.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
                CB_Sample.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
            Case Class_Delay.eInputOrChannel.eChannel
                CB_feet.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
                CB_meter.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
                CB_ms.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
                CB_Sample.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        End Select

        ' Set before Init_Elements and cleared only after the form is shown and sized.
        DoNotFire = True
        InOrCh = _InOrCh
        L_Delay = P_Delay
        Init_Elements()
        Show(False)
        Me.Size = FormSize
        DoNotFire = False
        ' Selecting all the text lets typed digits replace the current value.
        TB_Delay.Focus()
        TB_Delay.SelectAll()

    End Sub
    Private Sub TB_MouseEnter(sender As Object, e As System.EventArgs) Handles TB_Delay.MouseEnter, MyBase.MouseEnter
        ' Focusing the text box on hover lets it receive mouse wheel events without a click.
        sender.Focus()
    End Sub
    Private Sub Set_TB_Delay_Text(value As Decimal, DecimalPlaces As Integer)
        ' Math.Round on a Decimal rounds half to even, so 2.125 with 2 places shows "2.12".
        TB_Delay.Text = CStr(Math.Round(value, DecimalPlaces))
    End Sub

    Private Sub CB_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CB_meter.CheckedChanged, CB_ms.CheckedChanged, CB_feet.CheckedChanged, CB_Sample.CheckedChanged
        ' Only the button that became checked acts; events from a button turning off are skipped.
        If Not DoNotFire And sender.checked Then
            If CB_meter.Checked Then
                L_Delay.UnitValue = Class_Delay.eUnit.Meter
                L_DelayValue.Text = "Delay [m]"
            ElseIf CB_ms.Checked Then
                L_Delay.UnitValue = Class_Delay.eUnit.ms
                L_DelayValue.Text = "Delay [ms]"
            ElseIf CB_feet.Checked Then
                L_Delay.UnitValue = Class_Delay.eUnit.Feet
                L_DelayValue.Text = "Delay [ft]"
            ElseIf CB_Sample.Checked Then
                L_Delay.UnitValue = Class_Delay.eUnit.Samples
                L_DelayValue.Text = "Delay [S]"
            End If
            ' The overview is told that the unit changed, always with eInput as the type.
            Main.UC_Overview1.SetDelayText_when_Unit_has_changed_from_PU_Delay_window(Communication.GlobalInNr, Class_Delay.eInputOrChannel.eInput)
            ' After a unit change the stored value is read back, now expressed in the new unit.
            L_MyValue = L_Delay.NUD_Distance_Value
            Set_TB_Delay_Text(L_Delay.NUD_Distance_Value, L_Delay.NUD_Distance_DecimalPlaces)
            TB_Delay.Focus()
            TB_Delay.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Clamps the typed value to 0 through MaxValue_All_Units; for example, -5 becomes 0.
    ''' </summary>
    Private Sub Limit_Value_In_Borders()

        If L_MyValue < 0 Then
            L_MyValue = 0
        ElseIf L_MyValue > L_Delay.MaxValue_All_Units Then
            L_MyValue = L_Delay.MaxValue_All_Units
        End If
    End Sub
    Private Sub Show_Text()
        CB_meter.MyText = L_Delay.Meter_Text
        CB_ms.MyText = L_Delay.MS_Text
        CB_Sample.MyText = L_Delay.Sample_Text
        CB_feet.MyText = L_Delay.Feet_Text
        Set_TB_Delay_Text(L_Delay.NUD_Distance_Value, L_Delay.NUD_Distance_DecimalPlaces)
        TB_Delay.SelectAll()
    End Sub

    ''' <summary>
    ''' Rounds, steps, then cuts off extra digits toward zero; with Decimals 0, 12.4 stepping down
    ''' gives 12 and then 11.
    ''' </summary>
    Private Sub Do_Inc_Dec_Value(sign As Integer, ByRef Value As Decimal, Increment As Decimal, Decimals As Integer)
        Value = Math.Round(Value, Decimals)
        Value = Value + sign * Increment
        Value = Math.Truncate(CDbl(Value) * Math.Pow(10, Decimals)) / Math.Pow(10, Decimals)

    End Sub
    Private Function Get_Samples(LL_Delay As UC_Delay)
        Return LL_Delay.Distance_Samples
    End Function
    ''' <summary>
    ''' Works on the passed LL_Delay, which need not be the form's L_Delay. It steps the value one
    ''' unit or one sample, then limits it to the NUD range.
    ''' </summary>
    Public Sub Inc_Dec_Value(sign As Integer, ByRef LL_Delay As Class_Delay, _InOrCh As UC_Delay.eInputOrChannel)

        Dim newvalue As Decimal
        Dim newSamples As Integer
        newvalue = LL_Delay.NUD_Distance_Value
        Select Case _InOrCh
            Case UC_Delay.eInputOrChannel.eInput
                Do_Inc_Dec_Value(sign, newvalue, 1, 0)
            Case UC_Delay.eInputOrChannel.eChannel
                ' Channel mode steps one sample and clamps to 0 through MaxSample; ConvertSamples2
                ' then turns the sample count back into a display value.
                newSamples = CInt(LL_Delay.Distance_Samples + sign)
                If newSamples < 0 Then
                    newSamples = 0
                ElseIf newSamples > LL_Delay.MaxSample Then
                    newSamples = LL_Delay.MaxSample
                End If
                newvalue = LL_Delay.ConvertSamples2(newSamples)
        End Select

        ' Only the bound in the direction of travel is checked; for example, 9.0 plus 1 with a
        ' maximum of 9.5 stores 9.5.
        If sign > 0 Then
            If newvalue > LL_Delay.NUD_Distance_Maximum Then
                LL_Delay.NUD_Distance_Value = LL_Delay.NUD_Distance_Maximum

            Else
                LL_Delay.NUD_Distance_Value = newvalue
            End If
        Else
            If newvalue < LL_Delay.NUD_Distance_Minimum Then
                LL_Delay.NUD_Distance_Value = LL_Delay.NUD_Distance_Minimum
            Else
                LL_Delay.NUD_Distance_Value = newvalue
            End If
        End If

        ' Inc_Dec_Value is public and may run before Open has set L_Delay, so the redraw is
        ' skipped until then.
        If Not IsNothing(L_Delay) Then
            Show_Text()
        End If
        Main.UC_Overview1.RefreshOverview = True
    End Sub
    Private Sub TB_Delay_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_Delay.KeyDown
        'if a key is pressed work with it

        If IsNumeric(TB_Delay.Text) Then
            ' Arrow keys act only while the box holds a number; each press is one step, and the
            ' key is marked handled.
            If (e.KeyCode = Keys.Up) Then
                ' If the check fails, nothing is changed.
                If Not Communication.Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
                    Exit Sub
                End If

                Main.UC_Overview1.SetInCh_for_small_Window("In", True)
                Inc_Dec_Value(1, L_Delay, InOrCh)
                e.Handled = True
            End If
            If (e.KeyCode = Keys.Down) Then
                If Not Communication.Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
                    Exit Sub
                End If
                Main.UC_Overview1.SetInCh_for_small_Window("In", True)
                Inc_Dec_Value(-1, L_Delay, InOrCh)
                e.Handled = True
            End If

        End If

    End Sub

    Private Sub TB_Delay_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Delay.KeyPress
        ' Enter (character 13) commits the typed text.
        If e.KeyChar = Convert.ToChar(13) Then
            If Not LANREVIO.Communication.Handle_Password(LANREVIO.Communication.ePassword.Verify_if_RC_on, LANREVIO.G_MasterRENBELIX) Then
                ' On a refused check the box goes back to the stored value, dropping the typed
                ' text.
                Show_Text()
                Exit Sub
            End If
            If IsNumeric(TB_Delay.Text) Then
                Main.UC_Overview1.SetInCh_for_small_Window("In", True)
                L_MyValue = Convert.ToDouble(TB_Delay.Text)
                Limit_Value_In_Borders()
                L_Delay.NUD_Distance_Value = L_MyValue
                Set_TB_Delay_Text(L_Delay.NUD_Distance_Value, L_Delay.NUD_Distance_DecimalPlaces)
                Show_Text()
            End If
        End If
    End Sub

    Private Sub TB_Delay_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TB_Delay.MouseWheel

        If Not LANREVIO.Communication.Handle_Password(LANREVIO.Communication.ePassword.Verify_if_RC_on, LANREVIO.G_MasterRENBELIX) Then
            Exit Sub
        End If
        Main.UC_Overview1.SetInCh_for_small_Window("In", True)
        ' Math.Sign makes each wheel event one step, whatever its size; a delta of -240 gives -1.
        Inc_Dec_Value(Math.Sign(e.Delta), L_Delay, InOrCh)
    End Sub

    ''' <summary>
    ''' Mouse coordinates are relative to the sender, so a label's location is added; a click at
    ''' (5,3) in a label at (10,20) gives (15,23).
    ''' </summary>
    Private Sub OnMouseDown(Sender As Object, e As MouseEventArgs) Handles Me.MouseDown, L_Header.MouseDown, L_DelayValue.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                .X = .X + Sender.Location.X
                .Y = .Y + Sender.Location.Y
            End If

        End With
    End Sub
    Private Sub OnMouseMove(Sender As Object, e As MouseEventArgs) Handles Me.MouseMove, L_Header.MouseMove, L_DelayValue.MouseMove
        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' Keeps the grab point under the cursor by subtracting it from the cursor's screen
                ' position.
                Me.Top = Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Windows.Forms.Cursor.Position.X - CurrentPosition.X
            Case Windows.Forms.MouseButtons.None ' No mouse key was pressed.
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Ends any drag started in OnMouseDown.
    ''' </summary>
    Private Sub OnMouseUp(Sender As Object, e As MouseEventArgs) Handles Me.MouseUp, L_Header.MouseUp, L_DelayValue.MouseUp
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    Private Sub Set_Pin()
        If B_Pin_state = True Then
            B_Pin.Image = My.Resources.Pinned2
        Else
            B_Pin.Image = My.Resources.PinnedUn2
        End If
    End Sub
    Private Sub B_Close_Click(sender As System.Object, e As System.EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not B_Pin_state
            Set_Pin()

        End If
    End Sub
    ''' <summary>
    ''' The inherited timer is reset each time this runs while the form is pinned.
    ''' </summary>
    Public Overrides Sub What_Shall_I_Do()
        If B_Pin_state Then
            ResetTimer()
        End If
    End Sub
    ''' <summary>
    ''' Toggles the pin on mouse release and updates its image.
    ''' </summary>
    Private Sub B_Pin_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles B_Pin.MouseUp
        B_Pin_state = Not B_Pin_state
        Set_Pin()
    End Sub

End Class
