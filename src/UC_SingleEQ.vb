' Shows and edits one equalizer band: an on/off check box, a filter-type button and text boxes for
' Fc, Q and Gain, all bound to a Class_Filter. Init_SingleEQ stores the filter and band number,
' then Set_All copies the filter's values into the controls while DoNotFire is raised. Pressing
' Enter in a text box, or turning the wheel over it, computes a new value, clamps it and writes it
' into the filter through a ByRef parameter, then reformats the box. Option Strict Off permits the
' implicit Decimal-to-String assignments and the late-bound sender calls used below.
Option Strict Off


Public Class UC_SingleEQ


''' <summary>
''' store a pointer to parent form - is set in PU.Open
''' </summary>
''' <remarks></remarks>
    Public MyParentForm As MyForm

    ''' <summary>
    ''' only allow characters in textbox contained within the constant
    ''' </summary>
    ''' <remarks></remarks>
    Const Vorgabe = "0123456789,-."
    ''' <summary>
    ''' store a pointer to a filter - it's set in PS Select Type
    ''' </summary>
    ''' <remarks></remarks>
    Public L_SingleEQ As Class_Filter
    Private FormSize As New System.Drawing.Size(96, 132)
    ''' <summary>
    ''' Band number, shown in the check box label as "E" &amp; EQNr and passed to the type selector
    ''' and the graph; only Init_SingleEQ sets it.
    ''' </summary>
    Private EQNr As Byte
    ''' <summary>
    ''' Do not fire when form components are changed by program but only by user.
    ''' </summary>
    ''' <remarks></remarks>
    Public DoNotFire

    ''' <summary>
    ''' For IncDec procedures
    ''' </summary>
    ''' <remarks></remarks>
    Dim Maximum As Decimal = 20000
    ''' <summary>
    ''' Only the Fc wheel stepping clamps to these 20..20000 bounds; the clamping helper's
    ''' parameters of the same names shadow these fields.
    ''' </summary>
    Dim Minimum As Decimal = 20
    ''' <summary>
    ''' Used only by the Q wheel handler, which resets it to 0.1 on every event.
    ''' </summary>
    Dim Increment As Decimal = 1
    ''' <summary>
    ''' Paired by index: Inc(i) is the wheel step for Fc values between Fw(i-1) and Fw(i), so both
    ''' arrays must stay the same length.
    ''' </summary>
    Dim Fw() As Decimal = {0, 50, 200, 350, 500, 2000, 3500, 5000, 10000, 24000}
    Dim Inc() As Decimal = {0, 1, 2, 5, 10, 20, 50, 100, 200, 250}

    ''' <summary>
    ''' Show PS_Select Type
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub B_Type_Click(sender As System.Object, e As System.EventArgs) Handles B_Type.Click
        ' MyEnabled follows the on/off box (see Set_SingleEQ_OnOff_Visible), so the type selector
        ' cannot be opened for a band that is off.
        If B_Type.MyEnabled Then
            MyParentForm.ChildIsOpen()
            PU_EQ_SelectType.MyParentForm = MyParentForm
            PU_EQ_SelectType.DoNotFire = True
            PU_EQ_SelectType.Open(L_SingleEQ, EQNr, Me)
        End If
    End Sub


    Private Function Get_Filter_Text() As String
        ' Set_SingleEQ_OnOff_Visible searches these labels for "Shelv", "Allpass" and "VariQ", so
        ' renaming a label changes which boxes are shown.
        Select Case L_SingleEQ.FilterTypeIndex

            Case enum_Filter.Bell
                Return "Bell"

            Case enum_Filter.Shelv_lo_6
                Return "Shelv Lo 6"

            Case enum_Filter.Shelv_lo_12
                Return "Shelv Lo 12"

            Case enum_Filter.Shelv_hi_6
                Return "Shelv Hi 6"

            Case enum_Filter.Shelv_hi_12
                Return "Shelv Hi 12"

            Case enum_Filter.Notch
                Return "Notch"

            Case enum_Filter.Allpass_180
                Return "Allpass 180"

            Case enum_Filter.Allpass_360
                Return "Allpass 360"

            Case enum_Filter.VariQ_Lo
                Return "VariQ Lo"

            Case enum_Filter.VariQ_Hi
                Return "VariQ Hi"

            Case Else
                Return "Empty"
        End Select
    End Function


    Public Sub Set_SingleEQ_Color()
        ' A band that is on gets white text on dark gray; a band that is off gets black on white.
        If CB_OnOff.Checked Then
            B_Type.ForeColor = Color.White
            B_Type.BackColor = Color.DarkGray
        Else
            B_Type.ForeColor = Color.Black
            B_Type.BackColor = Color.White
        End If
    End Sub




    Public Sub Set_SingleEQ_Text()
        CB_OnOff.MyText = "E" & EQNr & ": " & IIf(CB_OnOff.Checked = True, "on", "off")
        CB_OnOff.Invalidate()
        B_Type.MyText = Get_Filter_Text()
        ' Each value is rounded to the decimal places the filter keeps for it, e.g. 2 places turns
        ' 0.9800001 into 0.98.
        TB_Fc.Text = Math.Round(L_SingleEQ.FcValue, L_SingleEQ.Fc_DecimalPlaces)
        TB_Q.Text = Math.Round(L_SingleEQ.QValue, L_SingleEQ.Q_DecimalPlaces)
        TB_Gain.Text = Math.Round(L_SingleEQ.GainValue, L_SingleEQ.Gain_DecimalPlaces)
    End Sub


    Public Sub Set_SingleEQ_OnOff_Visible()
        ' A band that is off disables every editor but keeps them visible.
        Dim NewBoolean As Boolean = CB_OnOff.Checked
        B_Type.MyEnabled = NewBoolean
        B_Type.Enabled = NewBoolean
        TB_Fc.Enabled = NewBoolean
        TB_Q.Enabled = NewBoolean
        TB_Gain.Enabled = NewBoolean
        L_Fc.Enabled = NewBoolean
        L_Q.Enabled = NewBoolean
        L_Gain.Enabled = NewBoolean

        'for easyness set all true to turn not needed false later
        TB_Gain.Visible = True
        L_Gain.Visible = True
        TB_Q.Visible = True
        L_Q.Visible = True

        ' InStr returns a position, and any non-zero position counts as True here; Bell, Notch and
        ' Empty keep all three boxes.
        If InStr(B_Type.MyText, "Shelv") Then
            TB_Q.Visible = False
            L_Q.Visible = False
        End If

        If InStr(B_Type.MyText, "Allpass") Then
            TB_Gain.Visible = False
            L_Gain.Visible = False
            TB_Q.Visible = False
            L_Q.Visible = False
        End If

        If InStr(B_Type.MyText, "VariQ") Then
            TB_Gain.Visible = False
            L_Gain.Visible = False
        End If


    End Sub


    Public Sub Set_All()
        ' The text step must come first, because the visibility step reads the type label it
        ' writes.
        Set_SingleEQ_Text()
        Set_SingleEQ_Color()
        Set_SingleEQ_OnOff_Visible()
    End Sub

    Public Sub Init_SingleEQ(P_SingleEQ As Class_Filter, Nr As Byte)
        ' Stops the CheckedChanged handler from writing the check state back or requesting a graph
        ' while the controls are being filled.
        DoNotFire = True
        L_SingleEQ = P_SingleEQ
        CB_OnOff.Checked = L_SingleEQ.EQOnOffChecked
        EQNr = Nr
        Set_All()
        DoNotFire = False
    End Sub

    Private Sub TB_MouseEnter(sender As Object, e As EventArgs) Handles TB_Q.MouseEnter _
        , TB_Gain.MouseEnter, TB_Fc.MouseEnter
        ' Gives the box focus on hover, so wheel events reach it without a click.
        sender.Focus()
    End Sub


    Private Sub Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(Value As Decimal _
                                                                            , ByRef TargetValue As Decimal _
                                                                            , Maximum As Decimal _
                                                                            , Minimum As Decimal _
                                                                            , DecimalPlaces As Integer _
                                                                            , TB As TextBox)

        ' The overview is told to refresh before the check, so this happens even when the value is
        ' rejected.
        Main.UC_Overview1.SetInCh_for_small_Window(MyParentForm.Text, True)

        ' When Handle_Password returns False, nothing is stored and Set_All rewrites every control
        ' from the filter, discarding the typed text.
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then
            Set_All()
        Else

            ' Example: with Minimum 0.1, a typed 0.05 is stored as 0.1 and shown as 0.1.
            If Value < Minimum Then
                Value = Minimum
            ElseIf Value > Maximum Then
                Value = Maximum
            End If

            ' TargetValue is the filter's own member passed ByRef, so this assignment is what
            ' updates the filter.
            TargetValue = Value

            TB.Text = Math.Round(Value, DecimalPlaces)
            TB.SelectAll()
        End If
    End Sub

    Private Sub TB_Q_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Q.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then

            Dim Parsed As Double
            If Double.TryParse(TB_Q.Text, Parsed) Then
            Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(CDec(Parsed), L_SingleEQ.QValue _
                                , L_SingleEQ.Q_Maximum, L_SingleEQ.Q_Minimum, L_SingleEQ.Q_DecimalPlaces, TB_Q)
            End If

        ElseIf Vorgabe.Contains(e.KeyChar) = False And e.KeyChar <> ChrW(Keys.Back) Then
            ' Only digits, comma, minus, dot and Backspace are let through; whether a comma or a
            ' dot parses depends on the current culture in TryParse.
            e.Handled = True
        End If

    End Sub

    Private Sub TB_Q_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TB_Q.MouseWheel
        'Div Handling - find new decimalplace

        'conversion of variQ - look antwort
        Dim Sign As Integer = Math.Sign(e.Delta)
        ' Non-VariQ filters always step by 0.1.
        Increment = 0.1
        ' For VariQ the wheel direction is reversed. Below 1 the step is 0.02 with 2 decimals;
        ' stepping up from 1 or more uses 0.1 with 1 decimal. Example: Q 1.00 down gives 0.98,
        ' 0.98 up gives 1.00, and 1.00 up gives 1.1.
        If L_SingleEQ.FilterTypeItem.Contains("VariQ") Then
            Sign = Sign * -1
            If L_SingleEQ.QValue <= 1 And Sign = -1 Then
                L_SingleEQ.Q_DecimalPlaces = 2
                Increment = 0.02
            ElseIf L_SingleEQ.QValue < 1 And Sign = 1 Then
                L_SingleEQ.Q_DecimalPlaces = 2
                Increment = 0.02
            ElseIf L_SingleEQ.QValue >= 1 And Sign = 1 Then
                L_SingleEQ.Q_DecimalPlaces = 1
                Increment = 0.1
            End If
        End If

        ' A zero wheel delta gives Sign 0, so the value is re-stored unchanged.
        Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(L_SingleEQ.QValue + (Increment * Sign) _
                            , L_SingleEQ.QValue, L_SingleEQ.Q_Maximum, L_SingleEQ.Q_Minimum, L_SingleEQ.Q_DecimalPlaces, TB_Q)


    End Sub

    Private Sub TB_Gain_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Gain.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then

            Dim Parsed As Double
            If Double.TryParse(TB_Gain.Text, Parsed) Then
            Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(CDec(Parsed) _
                , L_SingleEQ.GainValue, L_SingleEQ.Gain_Maximum, L_SingleEQ.Gain_Minimum, L_SingleEQ.Gain_DecimalPlaces, TB_Gain)
            End If

        ElseIf Vorgabe.Contains(e.KeyChar) = False And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If

    End Sub


    Private Sub TB_Gain_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TB_Gain.MouseWheel
        ' Gain always moves by 0.1 per wheel event, then it is clamped to the filter's gain range.
        Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(CDec(L_SingleEQ.GainValue + 0.1 * Math.Sign(e.Delta)) _
                , L_SingleEQ.GainValue, L_SingleEQ.Gain_Maximum, L_SingleEQ.Gain_Minimum, L_SingleEQ.Gain_DecimalPlaces, TB_Gain)
    End Sub


    Private Sub TB_Fc_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Fc.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then

            Dim Parsed As Double
            If Double.TryParse(TB_Fc.Text, Parsed) Then
            Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(CDec(Parsed) _
                    , L_SingleEQ.FcValue, L_SingleEQ.Fc_Maximum, L_SingleEQ.Fc_Minimum, L_SingleEQ.Fc_DecimalPlaces, TB_Fc)
            End If

        ElseIf Vorgabe.Contains(e.KeyChar) = False And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TB_Fc_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TB_Fc.MouseWheel

        ' Unlike the other editors, a refused check here leaves everything untouched, without
        ' calling Set_All.
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then
            Exit Sub
        End If

        Dim Sign As Integer
        Sign = Math.Sign(e.Delta)

        IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Sign, L_SingleEQ.FcValue, TB_Fc)

    End Sub

    ''' <summary>
    ''' Scans Fw for the first boundary at or above Value. Inside a band it adds Inc(i) * Sign but
    ''' snaps to the boundary when it would cross it. Examples: 1000 up gives 1020, 1990 up snaps to
    ''' 2000, and 505 down snaps to 500. Values of 24000 or more are left unchanged.
    ''' </summary>
    Public Sub Get_New_Inc_And_Dec(ByRef Value As Decimal, Sign As Integer)
        For i = 0 To UBound(Fw)

            If Value < Fw(i) Then
                If Sign > 0 And (Value + (Inc(i) * Sign)) > Fw(i) Then
                    Value = Fw(i)
                ElseIf Sign < 0 And (Value + (Inc(i) * Sign)) < Fw(i - 1) Then
                    Value = Fw(i - 1)
                Else
                    Value = Value + Inc(i) * Sign
                End If

                Exit For
            ElseIf Value = Fw(i) Then

                ' On a boundary, upward moves use the next band's step and downward moves use the
                ' lower band's step: 500 up gives 520, and 500 down gives 490.
                If Sign > 0 Then
                    Value = Value + Inc(i + 1)
                Else
                    Value = Value - Inc(i)
                End If

                Exit For
            End If

        Next

    End Sub

    Private Sub IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(sign As Integer _
                            , ByRef TargetValue As Decimal, TB As TextBox)

        ' Working on a local copy means the filter is written only once, after clamping.
        Dim value As Decimal = TargetValue

        Main.UC_Overview1.SetInCh_for_small_Window(MyParentForm.Text, True)

        Get_New_Inc_And_Dec(value, sign)

        ' Example: 20 down steps to 19, which is clamped back to 20; 20000 up becomes 20250, which
        ' is clamped back to 20000.
        If value < Minimum Then
            value = Minimum
        ElseIf value > Maximum Then
            value = Maximum
        End If

        TargetValue = value

        ' Fc is displayed with no decimals, whatever Fc_DecimalPlaces says.
        TB.Text = Math.Round(value, 0)
        TB.SelectAll()

    End Sub

    'OnOff Button
    Private Sub CB_OnOff_CheckedChanged(sender As Object, e As EventArgs) Handles CB_OnOff.CheckedChanged
        ' Skipped while Init_SingleEQ is loading the check state from the filter.
        If Not DoNotFire Then

            Main.UC_Overview1.SetInCh_for_small_Window(MyParentForm.Text, True)

            ' The check state is stored in the filter before the graph request and visibility
            ' updates, which read the band's state.
            L_SingleEQ.EQOnOffChecked = CB_OnOff.Checked

            If CB_OnOff.Checked Then
                ' The graph is only asked to show this band when it is switched on.
                Main.UC_Graph1.SingleEQDemandsGraph(EQNr, False, GlobalInputOrChannel)
            End If

            Set_SingleEQ_OnOff_Visible()
            Set_SingleEQ_Color()
            ' Rebuilds only the label; the type text and values are left as they were.
            CB_OnOff.MyText = "E" & EQNr & ": " & IIf(CB_OnOff.Checked = True, "on", "off")
        End If
    End Sub

    Private Sub UC_SingleEQ_MouseEnter(sender As Object, e As EventArgs) _
                                         Handles MyBase.MouseEnter _
                                         , TB_Fc.MouseEnter _
                                         , L_Fc.MouseEnter _
                                         , L_Gain.MouseEnter _
                                         , TB_Gain.MouseEnter _
                                         , TB_Q.MouseEnter _
                                         , L_Q.MouseEnter _
                                         , CB_OnOff.MouseEnter _
                                         , B_Type.MouseEnter
        ' The graph is updated only when the parent form's title matches the active tab: "In" for
        ' Input, "Ch" for Channel.
        If (MyParentForm.Text.Contains("In") And GlobalInputOrChannel = eTabType.Input) Or (MyParentForm.Text.Contains("Ch") And GlobalInputOrChannel = eTabType.Channel) Then
            If L_SingleEQ.EQOnOffChecked Then
                Main.UC_Graph1.SingleEQDemandsGraph(EQNr, False, GlobalInputOrChannel)
            Else
                ' A band that is off sends 0 with True instead of its own number.
                Main.UC_Graph1.SingleEQDemandsGraph(0, True, GlobalInputOrChannel)
            End If
        End If


        ' Focusing the check box on hover lets it receive wheel events.
        If sender Is CB_OnOff Then
            'To enable scrollwheel for checkbox
            sender.focus()
        End If

    End Sub


End Class
