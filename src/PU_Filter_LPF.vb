''' <summary>
''' A popup for editing a low-pass filter's type, slope and cutoff frequency (Fc), working directly
''' on the Class_Filter object handed to Open. Open stores that object, loads the check boxes and Fc
''' box from it while DoNotFire is raised, then shows the form and sizes it by Main.Slope48. Type
''' and slope clicks and Enter in the Fc box first pass Handle_Password and, when refused, restore
''' the controls from the filter; a refused wheel step just returns. The mouse wheel steps Fc
''' through the Fw/Inc band table, while the form body and labels drag the window through the shared
''' MouseButton and CurrentPosition state.
''' </summary>
Public Class PU_Filter_LPF
    ''' <summary>
    ''' TB_Fc_KeyPress swallows every other key except Backspace and Enter, so a minus sign or
    ''' decimal point cannot be typed.
    ''' </summary>
    Const Vorgabe As String = "0123456789" 'only these chars allowed in Textbox
    Public GainShadow As Single
    '____________________________________________________________________________________________________________________________

    Private L_SingleEQ As Class_Filter '< today all are filters


    ''' <summary>
    ''' FormSize is used when Main.Slope48 is False; the wider FormSize48 is used when it is True
    ''' and the 30 to 48 dB boxes are shown.
    ''' </summary>
    Private FormSize As New Drawing.Size(96, 150)
    Private FormSize48 As New Drawing.Size(137, 150)


    ' For General incremental Functions
    Private Maximum As Decimal = 20000
    ''' <summary>
    ''' Maximum and Minimum clamp only the wheel path; Enter clamps against the filter's own
    ''' Fc_Maximum and Fc_Minimum instead.
    ''' </summary>
    Private Minimum As Decimal = 20
    ''' <summary>
    ''' Fw holds band upper bounds and Inc the step used inside the band ending at the same index,
    ''' so 120 Hz lies below Fw(2)=200 and steps by Inc(2)=2; both arrays must keep equal length.
    ''' </summary>
    Private Fw() As Decimal = {0, 50, 200, 350, 500, 2000, 3500, 5000, 10000, 24000}
    Private Inc() As Decimal = {0, 1, 2, 5, 10, 20, 50, 100, 200, 250}


    ' For Movement of the Window (you can click anywhere to move the window)
    Private CurrentPosition As New Point
    Private MouseButton As MouseButtons = Windows.Forms.MouseButtons.None


    '____________________________________________________________________________________________________________________________
    Public Function FormatGain(ByVal Value As Double) As String
        ' The three format sections cover positive, negative and zero, so 3 gives "+3.0 dB", -1.24
        ' gives "-1.2 dB" and 0 gives "0.0 dB".
        Return Value.ToString("+0.0;-0.0;0.0") + " dB"
    End Function


    '''<summary>If the Filtertype is "Butterworth" or "Bessel", then enable the Slope CheckBoxes, else do not enable</summary>
    Private Sub Handle_Slope_if_Linkwitz()
        Dim SlopeEnable As Boolean = False

        ' The 6, 18, 30 and 42 dB boxes are enabled only for Butterworth or Bessel; with Linkwitz
        ' or no type checked they are disabled.
        If CB_BW.Checked Or CB_BS.Checked Then
            SlopeEnable = True
        End If

        CB_6dB.Enabled = SlopeEnable
        CB_18dB.Enabled = SlopeEnable
        CB_30dB.Enabled = SlopeEnable
        CB_42dB.Enabled = SlopeEnable

    End Sub


    Private Sub Set_FilterTyp_And_Order_CheckBoxes(ByVal P_SingleFilterOrEQ As Class_Filter)

        ' A type string or slope index outside these cases leaves the matching boxes as they were.
        Select Case P_SingleFilterOrEQ.FilterTypeItem
            Case "Linkwitz" : CB_LW.Checked = True
            Case "Butterworth" : CB_BW.Checked = True
            Case "Bessel" : CB_BS.Checked = True

        End Select


        ' The index maps to 6 dB steps, so index 3 selects 24 dB; Set_Filter_Slope performs the
        ' reverse mapping.
        Select Case P_SingleFilterOrEQ.FilterSlopeIndex
            Case 0 : CB_6dB.Checked = True
            Case 1 : CB_12dB.Checked = True
            Case 2 : CB_18dB.Checked = True
            Case 3 : CB_24dB.Checked = True
            Case 4 : CB_30dB.Checked = True
            Case 5 : CB_36dB.Checked = True
            Case 6 : CB_42dB.Checked = True
            Case 7 : CB_48dB.Checked = True

        End Select

        ' The "#" format shows Fc as a whole number, e.g. 2500.4 as "2500".
        TB_Fc.Text = P_SingleFilterOrEQ.FcValue.ToString("#")

        ' Focusing and selecting all lets a typed value replace the old one at once.
        TB_Fc.Focus()
        TB_Fc.SelectAll()


    End Sub


    '''<summary>
    '''Refresh the Textboxes if a higher priority change will happen (e.g. via Keyboard)</summary>
    '''<remarks>
    '''This Functions is called when the Popup is already open and a higher priority change was triggered via Keyboard.
    ''' </remarks>
    Public Sub Refresh_Elements()
        ' Only the Fc text is refreshed; the type and slope boxes keep their current state.
        TB_Fc.Text = L_SingleEQ.FcValue.ToString("#")
    End Sub


    Public Sub Open(ByVal P_SingleFilterOrEQ As Class_Filter, ByVal P_LPorHP As Boolean)
        ' we can perform some extra operations here, because the object is not fully instantiated
        ' as it is in ShowDialog before it is shown  
        L_Header.Text = "Channel " + Chr((GlobalChNr + Asc("A")) - 1) + " - LPF"
        ' DoNotFire stays raised until the end of Open, so the Click handlers skip the password
        ' check and filter writes while boxes are set here. The header letter counts from
        ' GlobalChNr 1 = "A".
        DoNotFire = True


        L_SingleEQ = P_SingleFilterOrEQ


        L_Header2.Text = ""
        Set_FilterTyp_And_Order_CheckBoxes(P_SingleFilterOrEQ)
        Handle_Slope_if_Linkwitz()


        ' IIf evaluates both branches and returns Object; True passes 6, False passes 7.
        Main.UC_Graph1.SingleEQDemandsGraph(IIf(P_LPorHP, 6, 7), False, 1)

        CB_BS.Visible = Main.NewFunctionForTeldaRio_Bessel

        Dim ShowHide120dB As Boolean = True


        CB_30dB.Visible = ShowHide120dB
        CB_36dB.Visible = ShowHide120dB
        CB_42dB.Visible = ShowHide120dB
        CB_48dB.Visible = ShowHide120dB

        Show(False)

        ' The visibility set before Show is overridden here, so Main.Slope48 alone decides whether
        ' the 30 to 48 dB boxes are visible and which size the form gets.
        If Main.Slope48 = True Then

            ShowHide120dB = True
            Me.Size = FormSize48
        Else
            ShowHide120dB = False
            Me.Size = FormSize
        End If

        CB_30dB.Visible = ShowHide120dB
        CB_36dB.Visible = ShowHide120dB
        CB_42dB.Visible = ShowHide120dB
        CB_48dB.Visible = ShowHide120dB


        DoNotFire = False
        Me.Focus()


    End Sub


    '____________________________________________________________________________________________________________________________
    Private Sub TB_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter, TB_Fc.MouseEnter
        ' sender is typed as Object, so Focus is called late-bound; hovering gives the control
        ' focus without a click.
        sender.Focus()
    End Sub


    Private Sub FilterType_Click(sender As Object, e As EventArgs) Handles CB_LW.Click, CB_BW.Click, CB_BS.Click
        ' Even when DoNotFire suppresses the handling, focus still returns to TB_Fc below.
        If Not DoNotFire Then

            ' On refusal the boxes are reloaded from L_SingleEQ, undoing the user's click.
            If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then
                Set_FilterTyp_And_Order_CheckBoxes(L_SingleEQ)
                Return
            End If

            Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)


            ' Linkwitz keeps even slopes only, so an odd slope is moved to the next even one, e.g.
            ' 18 dB to 24 dB.
            If sender Is CB_LW Then
                If CB_6dB.Checked Then CB_12dB.Checked = True
                If CB_18dB.Checked Then CB_24dB.Checked = True
                If CB_30dB.Checked Then CB_36dB.Checked = True
                If CB_42dB.Checked Then CB_48dB.Checked = True

                L_SingleEQ.Set_FilterType(FilterRoutines.eFilter2Char.Linkwitz)


            ElseIf sender Is CB_BW Then
                L_SingleEQ.Set_FilterType(FilterRoutines.eFilter2Char.Butterworth)

            ElseIf sender Is CB_BS Then
                L_SingleEQ.Set_FilterType(FilterRoutines.eFilter2Char.Bessel)

            End If

            ' The slope is read back from the boxes after the type is set, then the odd-slope
            ' boxes are enabled or disabled for the new type.
            Set_Filter_Slope()
            Handle_Slope_if_Linkwitz()

        End If

        TB_Fc.Focus()


    End Sub


    ''' <summary>
    ''' The first checked box in ascending order wins; with none checked the index falls back to 0
    ''' (6 dB).
    ''' </summary>
    Private Sub Set_Filter_Slope()
        If CB_6dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 0
        ElseIf CB_12dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 1
        ElseIf CB_18dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 2
        ElseIf CB_24dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 3
        ElseIf CB_30dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 4
        ElseIf CB_36dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 5
        ElseIf CB_42dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 6
        ElseIf CB_48dB.Checked Then
            L_SingleEQ.FilterSlopeIndex = 7
        Else : L_SingleEQ.FilterSlopeIndex = 0
        End If
    End Sub


    Private Sub Slope_Click(sender As Object, e As EventArgs) Handles CB_6dB.Click, CB_12dB.Click, CB_18dB.Click, CB_24dB.Click, CB_30dB.Click, CB_36dB.Click, CB_42dB.Click, CB_48dB.Click
        If Not DoNotFire Then

            If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then
                Set_FilterTyp_And_Order_CheckBoxes(L_SingleEQ)
                Return
            End If

            Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
            Set_Filter_Slope()
        End If

        TB_Fc.Focus()
    End Sub


    ''' <summary>
    ''' Value is clamped before it is written through the ByRef target, so 25000 with a 20000
    ''' maximum stores and shows 20000. Passing a property such as FcValue ByRef copies the result
    ''' back after the call.
    ''' </summary>
    Private Sub Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(ByVal Value As Decimal, ByRef TargetValue As Decimal, ByVal Maximum As Decimal, ByVal Minimum As Decimal, ByVal DecimalPlaces As Integer, ByVal TB As TextBox)
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)

        If Value < Minimum Then
            Value = Minimum
        ElseIf Value > Maximum Then
            Value = Maximum
        End If

        TargetValue = Value
        TB.Text = Math.Round(TargetValue, DecimalPlaces)
        TB.SelectAll()

    End Sub


    Private Sub TB_Fc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TB_Fc.KeyPress
        ' Enter commits the typed text; text that does not parse is replaced with the current Fc,
        ' and a valid number is clamped by the filter's own limits.
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then
                TB_Fc.Text = L_SingleEQ.FcValue.ToString("#")
            Else
                Dim NewFc As Double
                If Double.TryParse(TB_Fc.Text, NewFc) Then
                    Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(NewFc, L_SingleEQ.FcValue, L_SingleEQ.Fc_Maximum, L_SingleEQ.Fc_Minimum, L_SingleEQ.Fc_DecimalPlaces, TB_Fc)
                Else
                    TB_Fc.Text = L_SingleEQ.FcValue.ToString("#")
                End If

            End If
        ElseIf Not Vorgabe.Contains(e.KeyChar) And Not e.KeyChar = Convert.ToChar(Keys.Back) Then
            ' Marking the key handled stops it from reaching the text box.
            e.Handled = True

        End If
    End Sub


    Private Sub TB_Fc_MouseWheel(sender As Object, e As MouseEventArgs) Handles TB_Fc.MouseWheel
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then Return
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)

        ' Only the sign of Delta is used, so each wheel event moves one step however far the wheel
        ' turned.
        Dim sign As Integer = Math.Sign(e.Delta)
        IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(sign, L_SingleEQ.FcValue, TB_Fc)

    End Sub


    '____________________________________________________________________________________________________________________________

    ''' <summary>
    ''' Correct the incremental value if it is out of fashion after changing Fc in large steps. 
    ''' </summary>
    ''' <param name="Value ">New frequency value.</param>
    Public Sub Get_New_Inc_And_Dec(ByRef Value As Decimal, ByVal Sign As Integer)

        ' The first bound above or equal to Value picks the step. For example, going up from 120
        ' gives 122, going up from 199 snaps to 200, going up from 200 uses the next band's step
        ' for 205, and going down from 200 gives 198. Values above 24000 match no band and stay
        ' unchanged.
        For i As Integer = 0 To UBound(Fw)
            If Value < Fw(i) Then
                If Sign > 0 And Value + Inc(i) * Sign > Fw(i) Then
                    Value = Fw(i)
                ElseIf Sign < 0 And Value + Inc(i) * Sign < Fw(i - 1) Then
                    Value = Fw(i - 1)
                Else : Value += Inc(i) * Sign

                End If
                Exit For

            ElseIf Value = Fw(i) Then
                If Sign > 0 Then
                    Value += Inc(i + 1)
                Else : Value -= Inc(i)
                End If
                Exit For

            End If
        Next
    End Sub

    ''' <summary>
    ''' Correct the incremental value if it is out of fashion after changing Fc in large steps. 
    ''' </summary>
    Public Sub IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(sign As Integer, ByRef TargetValue As Decimal, ByVal TB As TextBox)
        ' Stepping works on a copy that is clamped to Minimum..Maximum before being written back,
        ' so going down from 20 first gives 19, which is then clamped back to 20. TB may be
        ' Nothing when only the value is needed.
        Dim Value As Decimal = TargetValue

        Get_New_Inc_And_Dec(Value, sign)

        If Value < Minimum Then
            Value = Minimum
        ElseIf Value > Maximum Then
            Value = Maximum
        End If
        TargetValue = Value

        If Not IsNothing(TB) Then
            TB.Text = Math.Round(Value, 0)
            TB.SelectAll()
        End If

        Main.UC_Overview1.RefreshOverview = True
    End Sub

    '____________________________________________________________________________________________________________________________
    '_____ following Functions are needed, to be able to click into Area and move away with the Form _______________________________
    '____________________________________________________________________________________________________________________________


    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, L_Fc.MouseDown, L_Header2.MouseDown, L_Header.MouseDown
        ' CurrentPosition holds the grab offset in form coordinates; a label's own location is
        ' added because e.X and e.Y are relative to that label.
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, L_Fc.MouseMove, L_Header2.MouseMove, L_Header.MouseMove
        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' The form is placed so the grabbed point stays under the cursor while the left
                ' button is held.
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X
            Case Windows.Forms.MouseButtons.None
                Exit Sub
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, L_Fc.MouseUp, L_Header2.MouseUp, L_Header.MouseUp
        ' Clearing MouseButton ends the drag, since OnMouseMove then exits on None.
        MouseButton = MouseButtons.None
    End Sub


    Private Sub Set_Pin()
        ' The image mirrors B_Pin_state, which B_Pin_MouseUp toggles.
        If B_Pin_state Then
            B_Pin.Image = My.Resources.Resources.Pinned2

        Else
            B_Pin.Image = My.Resources.Resources.PinnedUn2

        End If
    End Sub

    Private Sub B_Close_Click(sender As Object, e As EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not B_Pin_state
            Set_Pin()
        End If
    End Sub

    Public Overrides Sub What_Shall_I_Do()
        ' The timer is reset only while the pin is set.
        If B_Pin_state = True Then
            ResetTimer()
        End If
    End Sub


    Private Sub B_Pin_MouseUp(sender As Object, e As MouseEventArgs) Handles B_Pin.MouseUp
        ' Each mouse-up on the pin flips the state and then updates its image.
        B_Pin_state = Not B_Pin_state
        Set_Pin()
    End Sub
End Class
