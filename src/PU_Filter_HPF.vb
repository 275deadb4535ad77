''' <summary>
''' A small floating window for editing one high-pass filter held in a Class_Filter: its
''' characteristic (Linkwitz, Butterworth or Bessel), its slope index from 0 to 7 and its corner
''' frequency. Open must run first, because it stores the filter in L_SingleEQ, which the edit
''' handlers read and write. Open also sets the checkboxes while DoNotFire is raised, so their click
''' handlers skip those changes. Each edit, whether by checkbox, Enter key or mouse wheel, is gated
''' by Handle_Password with ePassword.Verify_if_RC_on; on refusal the controls are reloaded from the
''' filter. The header labels and the form body drag the window, and B_Pin toggles a pinned state.
''' </summary>
Public Class PU_Filter_HPF
    Inherits MyForm

    ''' <summary>
    ''' Only these characters and Backspace may be typed into TB_Fc; KeyPress swallows any other key
    ''' except Enter.
    ''' </summary>
    Const Vorgabe As String = "0123456789"
    Public GainShadow As Single
    Dim L_SingleEQ As Class_Filter
    ''' <summary>
    ''' The narrow size is used when Main.Slope48 is off and the 30 to 48 dB boxes are hidden.
    ''' </summary>
    Dim FormSize As Size = New Size(96, 150)            'Height = 150 YMargin 
    Dim FormSize48 As Size = New Size(137, 150)            'Height = 150 YMargin 
    ''' <summary>
    ''' These limits apply only to the mouse-wheel path, while the Enter-key path clamps to the
    ''' filter's own Fc_Minimum and Fc_Maximum.
    ''' </summary>
    Dim Maximum As Decimal = 20000
    Dim Minimum As Decimal = 20
    ''' <summary>
    ''' These are band edges for the wheel step table: a value strictly between Fw(i-1) and Fw(i)
    ''' moves by Inc(i), and a value exactly on Fw(i) steps up by Inc(i+1) or down by Inc(i), so
    ''' both arrays must keep the same length.
    ''' </summary>
    Dim Fw As Decimal() = {0, 50, 200, 350, 500, 2000, 3500, 5000, 10000, 24000}
    Dim Inc As Decimal() = {0, 1, 2, 5, 10, 20, 50, 100, 200, 250}
    Dim CurrentPosition As New Point
    ''' <summary>
    ''' None means no drag is in progress, so OnMouseMove does nothing.
    ''' </summary>
    Dim MouseButton As System.Windows.Forms.MouseButtons = System.Windows.Forms.MouseButtons.None

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Function FormatGain(ByVal Value As Double) As String
        ' The three format sections give a sign to nonzero values, so 3.2 gives "+3.2 dB", -1.5
        ' gives "-1.5 dB" and 0 gives "0.0 dB".
        Return Value.ToString("+0.0;-0.0;0.0") + " dB"
    End Function
#Region "Single EQ"
    Private Sub Handle_Slope_if_Linkwitz()
        Dim Enabled As Boolean = False
        ' Odd slopes are allowed only for Butterworth or Bessel, and with Linkwitz checked the 6,
        ' 18, 30 and 42 dB boxes are disabled.
        If CB_BW.Checked = True Or CB_BS.Checked = True Then Enabled = True
        CB_6dB.Enabled = Enabled
        CB_18dB.Enabled = Enabled
        CB_30dB.Enabled = Enabled
        CB_42dB.Enabled = Enabled
    End Sub

    Private Sub Set_FilterTyp_And_Order_CheckBoxes(ByVal P_SingleFilterOrEQ As Class_Filter)
        Select Case P_SingleFilterOrEQ.FilterTypeItem
            Case "Linkwitz" : CB_LW.Checked = True
            Case "Butterworth" : CB_BW.Checked = True
            Case "Bessel" : CB_BS.Checked = True
        End Select
        ' An index outside 0 to 7 leaves the slope boxes unchanged.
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
        ' The "#" format prints no digits for zero, so an Fc of 0 shows an empty box.
        TB_Fc.Text = P_SingleFilterOrEQ.FcValue.ToString("#")
        TB_Fc.Focus()
        TB_Fc.SelectAll()
    End Sub

    Public Sub Refresh_Elements()
        TB_Fc.Text = L_SingleEQ.FcValue.ToString("#")
    End Sub


    Public Sub Open(ByVal P_SingleFilterOrEQ As Class_Filter, ByVal P_LPorHP As Boolean)
        ' The channel number becomes a letter, so GlobalChNr 1 gives "A" and 3 gives "C".
        L_Header.Text = "Channel " + Chr(GlobalChNr + Asc("A") - 1) + " - HPF"
        ' Raised so that the checkbox changes made below do not run the click handlers and write
        ' back into the filter.
        DoNotFire = True
        L_SingleEQ = P_SingleFilterOrEQ
        L_Header2.Text = ""
        Set_FilterTyp_And_Order_CheckBoxes(L_SingleEQ)
        Handle_Slope_if_Linkwitz()
        Main.UC_Graph1.SingleEQDemandsGraph(IIf(P_LPorHP, 6, 7), False, 1)

        ' The Bessel box is shown only when Main.NewFunctionForTeldaRio_Bessel is set.
        CB_BS.Visible = If(Main.NewFunctionForTeldaRio_Bessel, True, False)
        Dim Enabled As Boolean = True
        CB_30dB.Visible = Enabled
        CB_36dB.Visible = Enabled
        CB_42dB.Visible = Enabled
        CB_48dB.Visible = Enabled
        ' The 30 to 48 dB boxes are made visible before Show, then hidden again below unless
        ' Main.Slope48 is set.
        Show(False)

        If Main.Slope48 Then
            Enabled = True
            Me.Size = FormSize48
        Else
            Enabled = False
            Me.Size = FormSize
        End If
        CB_30dB.Visible = Enabled
        CB_36dB.Visible = Enabled
        CB_42dB.Visible = Enabled
        CB_48dB.Visible = Enabled
        DoNotFire = False
        Me.Focus()
    End Sub

    Private Sub TB_MouseEnter(sender As System.Object, e As System.EventArgs) Handles TB_Fc.MouseEnter, Me.MouseEnter
        sender.Focus()
    End Sub

    Private Sub FilterType_Click(sender As System.Object, e As System.EventArgs) Handles CB_BW.Click, CB_LW.Click, CB_BS.Click
        If Not DoNotFire Then
            If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
                Set_FilterTyp_And_Order_CheckBoxes(L_SingleEQ)
                Return
            End If
            Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
            ' Linkwitz allows only even slopes, so an odd selection is raised to the next even one
            ' before the type and slope are written, for example 18 dB to 24 dB.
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
            ' The slope is rewritten after the type change so that the filter matches the boxes,
            ' which may have just been changed for Linkwitz.
            Set_Filter_Slope()
            Handle_Slope_if_Linkwitz()
        End If
        TB_Fc.Focus()
    End Sub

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
        Else
            ' If no box is checked, the index falls back to 0.
            L_SingleEQ.FilterSlopeIndex = 0
        End If
    End Sub

    Private Sub Slope_Click(sender As System.Object, e As System.EventArgs) Handles CB_6dB.Click, CB_12dB.Click, CB_18dB.Click, CB_24dB.Click, CB_30dB.Click, CB_36dB.Click, CB_42dB.Click, CB_48dB.Click
        If Not DoNotFire Then
            If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
                Set_FilterTyp_And_Order_CheckBoxes(L_SingleEQ)
                Return
            End If
            Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
            Set_Filter_Slope()
        End If
        TB_Fc.Focus()
    End Sub

    Private Sub Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(ByVal Value As Decimal, ByRef TargetValue As Decimal, ByVal Maximum As Decimal, ByVal Minimum As Decimal, ByVal DecimalPlaces As Integer, ByVal TB As TextBox)
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
        If Value < Minimum Then
            Value = Minimum
        ElseIf Value > Maximum Then
            Value = Maximum
        End If
        TargetValue = Value
        ' The Decimal result is rounded to the filter's DecimalPlaces and converted implicitly to
        ' text for display.
        TB.Text = Math.Round(TargetValue, DecimalPlaces)
        TB.SelectAll()
    End Sub

    Private Sub TB_Fc_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Fc.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
                TB_Fc.Text = L_SingleEQ.FcValue.ToString("#")
            Else
                Dim Parsed As Double
                ' Input that does not parse restores the stored Fc instead of changing the filter.
                If Not Double.TryParse(TB_Fc.Text, Parsed) Then
                    TB_Fc.Text = L_SingleEQ.FcValue.ToString("#")
                    Return
                End If
                Dim Value As Decimal = Parsed
                With L_SingleEQ
                    ' The clamped value is written back into FcValue through the ByRef parameter.
                    Limit_Set_Value_And_Show_SelectAll_Text_And_Refresh_Overview(Value, .FcValue, .Fc_Maximum, .Fc_Minimum, .Fc_DecimalPlaces, TB_Fc)
                End With
            End If
        ElseIf Not Vorgabe.Contains(e.KeyChar) And e.KeyChar <> Convert.ToChar(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TB_Fc_MouseWheel(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TB_Fc.MouseWheel
        If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then Return
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
        ' Only the wheel direction counts, so one notch of any size moves one step.
        Dim sign As Integer = Math.Sign(e.Delta)
        With L_SingleEQ
            IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(sign, .FcValue, TB_Fc)
        End With
    End Sub


    ''' <summary>
    ''' The step size grows with the frequency band. For example, 1000 going up lies below
    ''' Fw(5)=2000 and adds Inc(5)=20 to give 1020. 1995 going up would pass 2000, so it snaps to
    ''' 2000. 500 lies exactly on Fw(4), so it goes up by Inc(5) to 520 or down by Inc(4) to 490.
    ''' Values above 24000 are left unchanged.
    ''' </summary>
    Public Sub Get_New_Inc_And_Dec(ByRef Value As Decimal, ByVal Sign As Integer)
        For i As Integer = 0 To UBound(Fw)
            If Value < Fw(i) Then
                If Sign > 0 And Value + Inc(i) * Sign > Fw(i) Then
                    Value = Fw(i)
                ElseIf Sign < 0 And Value + Inc(i) * Sign < Fw(i - 1) Then
                    Value = Fw(i - 1)
                Else
                    Value += Inc(i) * Sign
                End If
                Exit For
            ElseIf Value = Fw(i) Then
                If Sign > 0 Then
                    Value += Inc(i + 1)
                Else
                    Value -= Inc(i)
                End If
                Exit For
            End If
        Next
    End Sub

    Public Sub IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(ByVal sign As Integer, ByRef TargetValue As Decimal, ByVal TB As TextBox)
        Dim Value As Decimal = TargetValue
        Get_New_Inc_And_Dec(Value, sign)
        ' The result is clamped to the form's fixed 20 to 20000 range, whatever limits the filter
        ' holds.
        If Value < Minimum Then
            Value = Minimum
        ElseIf Value > Maximum Then
            Value = Maximum
        End If
        TargetValue = Value
        ' TB may be Nothing, and then only the value and the overview flag are updated.
        If Not IsNothing(TB) Then
            TB.Text = Math.Round(Value, 0)
            TB.SelectAll()
        End If
        Main.UC_Overview1.RefreshOverview = True
    End Sub


    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L_Header2.MouseDown, L_Fc.MouseDown, L_Header.MouseDown, Me.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            ' e.X and e.Y are relative to the control that was clicked, so a label's Location is
            ' added to make the grab point relative to the form.
            If TypeOf (Sender) Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub


    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L_Header2.MouseMove, L_Fc.MouseMove, L_Header.MouseMove, Me.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' The form is placed so that the grab point stays under the cursor. For example, a
                ' click at (5,3) on a label located at (10,20) stores (15,23); with the cursor at
                ' screen (400,300), the form moves to Left 385, Top 277.
                Top = System.Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Left = System.Windows.Forms.Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Return
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L_Header2.MouseUp, L_Fc.MouseUp, L_Header.MouseUp, Me.MouseUp
        MouseButton = MouseButtons.None
    End Sub

    Private Sub Set_Pin()
        If B_Pin_state Then B_Pin.Image = My.Resources.Pinned2 Else B_Pin.Image = My.Resources.PinnedUn2
    End Sub

    Private Sub B_Close_Click(sender As System.Object, e As System.EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not B_Pin_state
            Set_Pin()
        End If
    End Sub

    Public Overrides Sub What_Shall_I_Do()
        ' While the window is pinned, ResetTimer is called each time this override runs; when it
        ' is unpinned, nothing happens.
        If B_Pin_state Then ResetTimer()
    End Sub

    Private Sub B_Pin_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles B_Pin.MouseUp
        ' B_Pin_state flips and the button image is updated to match.
        B_Pin_state = Not B_Pin_state
        Set_Pin()
    End Sub

#End Region


End Class
