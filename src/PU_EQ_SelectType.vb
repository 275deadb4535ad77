''' <summary>
''' Popup for choosing one of ten filter types for a single EQ band. Open stores the filter object
''' and its owning UC_SingleEQ, checks the box matching the current FilterTypeIndex, and shows the
''' four extra options only when Main.NewFunctionForTeldaRio_EQ is on. A click on any box writes its
''' index back to the filter, refreshes the band control and closes the popup. DoNotFire is raised
''' during Open so the click handler ignores events until setup is done.
''' </summary>
Public Class PU_EQ_SelectType
    Inherits MyForm
    Public MyParentForm As MyForm

    Private L_UC_SingleEQ As UC_SingleEQ
    Private L_SingleEQ As Class_Filter

    Private L_EQNr As Byte
    Private InorCh As eTabType

    Public Sub HandleColor(ByVal MyColor As Color)
        CB_B.FlatAppearance.CheckedBackColor = MyColor
        CB_SL6.FlatAppearance.CheckedBackColor = MyColor
        CB_SL12.FlatAppearance.CheckedBackColor = MyColor
        CB_SH6.FlatAppearance.CheckedBackColor = MyColor
        CB_SH12.FlatAppearance.CheckedBackColor = MyColor
        CB_N.FlatAppearance.CheckedBackColor = MyColor

        CB_All_180.FlatAppearance.CheckedBackColor = MyColor
        CB_All_360.FlatAppearance.CheckedBackColor = MyColor

        CB_VariQ_Lo.FlatAppearance.CheckedBackColor = MyColor
        CB_VariQ_Hi.FlatAppearance.CheckedBackColor = MyColor
    End Sub

    Private Sub Handle_FilterType()
        ' The ten checkboxes map to indexes 0 to 9 in a fixed order that must match
        ' CB_CheckedChanged; any other index leaves every box as it was.
        Select Case L_SingleEQ.FilterTypeIndex
            Case 0
                CB_B.Checked = True
            Case 1
                CB_SL6.Checked = True
            Case 2
                CB_SL12.Checked = True
            Case 3
                CB_SH6.Checked = True
            Case 4
                CB_SH12.Checked = True
            Case 5
                CB_N.Checked = True
            Case 6
                CB_All_180.Checked = True
            Case 7
                CB_All_360.Checked = True
            Case 8
                CB_VariQ_Lo.Checked = True
            Case 9
                CB_VariQ_Hi.Checked = True
        End Select
    End Sub

    Public Sub Open(ByVal P_Object As Class_Filter, ByVal EQNr As Byte, ByVal EQ As UC_SingleEQ)
        DoNotFire = True

        L_SingleEQ = P_Object
        L_EQNr = EQNr
        L_UC_SingleEQ = EQ

        Handle_FilterType()

        Dim OnOff As Boolean = Main.NewFunctionForTeldaRio_EQ

        If OnOff Then
            ' 137 pixels leaves room for the extra row of four options, and 87 shows only the six
            ' basic types.
            Me.Size = New Size(Me.Size.Width, 137)
        Else
            Me.Size = New Size(Me.Size.Width, 87)
        End If

        Me.CB_All_180.Visible = OnOff
        Me.CB_All_360.Visible = OnOff
        Me.CB_VariQ_Lo.Visible = OnOff
        Me.CB_VariQ_Hi.Visible = OnOff

        Me.Show(False)
        DoNotFire = False
    End Sub

    Private Sub CB_CheckedChanged(sender As Object, e As EventArgs) Handles CB_SL6.Click, CB_SH6.Click, CB_N.Click, _
        CB_SL12.Click, CB_SH12.Click, CB_B.Click, _
        CB_All_360.Click, CB_All_180.Click, CB_VariQ_Lo.Click, CB_VariQ_Hi.Click
        ' Ignores clicks while Open is still setting the checkboxes.
        If DoNotFire Then Exit Sub

        'make active
        If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then Me.CloseForm() : Exit Sub
        Main.UC_Overview1.SetInCh_for_small_Window(MyParentForm.Text, True)

        ' If the click left the box unchecked, the index stays the same, but the band is still
        ' refreshed and the popup still closes.
        If sender.checked = True Then
            If sender Is CB_B Then
                L_SingleEQ.FilterTypeIndex = 0
            ElseIf sender Is CB_SL6 Then
                L_SingleEQ.FilterTypeIndex = 1
            ElseIf sender Is CB_SL12 Then
                L_SingleEQ.FilterTypeIndex = 2
            ElseIf sender Is CB_SH6 Then
                L_SingleEQ.FilterTypeIndex = 3
            ElseIf sender Is CB_SH12 Then
                L_SingleEQ.FilterTypeIndex = 4
            ElseIf sender Is CB_N Then
                L_SingleEQ.FilterTypeIndex = 5
            ElseIf sender Is CB_All_180 Then
                L_SingleEQ.FilterTypeIndex = 6
            ElseIf sender Is CB_All_360 Then
                L_SingleEQ.FilterTypeIndex = 7
            ElseIf sender Is CB_VariQ_Lo Then
                L_SingleEQ.FilterTypeIndex = 8
            ElseIf sender Is CB_VariQ_Hi Then
                L_SingleEQ.FilterTypeIndex = 9
            End If
        End If

        ' Redraws the band control so it shows the new filter type at once.
        L_UC_SingleEQ.Set_SingleEQ_Text()
        L_UC_SingleEQ.Set_SingleEQ_OnOff_Visible()

        Me.CloseForm()
    End Sub

    Public Overrides Sub HideMe()
        ' Tells the parent form the popup has closed before the base class hides it.
        MyParentForm.ChildIsClosed()
        MyBase.HideMe()
    End Sub

End Class
