''' <summary>
''' Popup that lets the user tick up to four inputs or channels for clearing or copying, and enables
''' the matching action buttons only while a box in that group is ticked. When an action button is
''' clicked, the ticked boxes are packed into the BitsClear and BitsCopy masks and the matching
''' eKontextEvent is passed to Main.UC_Overview1.Kontext_Event. init must run first to fill the
''' checkbox arrays, and _NrOfAvailableInOrCh must be set before Open. Holding the left mouse button
''' on the form lets it be dragged.
''' </summary>
Public Class PU_Kontext

    ''' <summary>
    ''' Indexed 1 to 4 by init; element 0 stays Nothing, so every loop starts at 1.
    ''' </summary>
    Public CB_Clear(4) As MyCheckBox
    Public CB_Copy(4) As MyCheckBox
    ''' <summary>
    ''' A value of 4 shows boxes C and D, and any other value hides them. The click loops run from 1
    ''' to this value, so it must not exceed 4.
    ''' </summary>
    Public _NrOfAvailableInOrCh As Byte

    Public Enum eKontextEvent As Byte
        eClear_Unit
        eClear_InputOrChannel
        eCopy_Unit
        eCopy_InputOrChannel
        eClear_All_Settings
    End Enum
    Sub init()
        CB_Clear(1) = CB_Clear_A
        CB_Clear(2) = CB_Clear_B
        CB_Clear(3) = CB_Clear_C
        CB_Clear(4) = CB_Clear_D

        CB_Copy(1) = CB_Copy_A
        CB_Copy(2) = CB_Copy_B
        CB_Copy(3) = CB_Copy_C
        CB_Copy(4) = CB_Copy_D

        ' All four pairs are reset, whatever the available count is.
        For i = 1 To 4
            CB_Clear(i).Checked = False
            CB_Copy(i).Checked = False
            CB_Copy(i).BackColor = Color.White
            CB_Copy(i).ForeColor = Color.Black
            CB_Copy(i).Enabled = True
        Next
    End Sub
    Sub Open()
        Dim ShowCAndD As Boolean
        ' For example, a value of 2 hides C and D, but only a value of exactly 4 shows them.
        ShowCAndD = IIf(_NrOfAvailableInOrCh = 4, True, False)
        DoNotFire = True
        CB_Copy_D.Visible = ShowCAndD
        CB_Copy_C.Visible = ShowCAndD
        CB_Clear_D.Visible = ShowCAndD
        CB_Clear_C.Visible = ShowCAndD
        Me.Show(False)
        DoNotFire = False
    End Sub

    ''' <summary>
    ''' Offset of the cursor inside the form at mouse-down, used to keep that point under the cursor
    ''' while dragging.
    ''' </summary>
    Private CurrentPosition As New Point
    Private MouseButton As New Windows.Forms.MouseButtons
    Private Sub CB_CheckedChanged(sender As Object, e As EventArgs) Handles _
      CB_Copy_A.Click, _
            CB_Copy_B.Click, _
            CB_Copy_C.Click, _
            CB_Copy_D.Click

        If DoNotFire Then Exit Sub

    End Sub
    Private Sub OnMouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
        End With
    End Sub

    Private Sub OnMouseMove(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' For example, grabbing at (10,5) with the cursor at screen (300,200) puts the
                ' form at Left 290, Top 195.
                Top = System.Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Left = System.Windows.Forms.Cursor.Position.X - CurrentPosition.X

            Case Windows.Forms.MouseButtons.None
                Exit Sub

        End Select

    End Sub
    Private Sub OnMouseUp(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Setting None here stops OnMouseMove from moving the form.
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawLine(Pens.Gray, 2, B_Copy_Unit.Location.Y - 2, Width - 4, B_Copy_Unit.Location.Y - 2)
        e.Graphics.DrawLine(Pens.Gray, 2, B_Clear_All_Settings.Location.Y - 2, Width - 4, B_Clear_All_Settings.Location.Y - 2)
    End Sub

    Private Sub CB_Copy_Click(sender As Object, e As EventArgs) Handles CB_Copy_A.Click, CB_Copy_B.Click, CB_Copy_C.Click, CB_Copy_D.Click, CB_Clear_A.Click, CB_Clear_B.Click, CB_Clear_C.Click, CB_Clear_D.Click

        Dim EnableB As Boolean = False
        ' InStr returns 0 when "Copy" is not found, so clear boxes fall to the Else branch.
        If InStr(sender.name, "Copy") Then
            ' Only boxes up to the available count are checked, so a ticked but hidden C or D does
            ' not enable the buttons.
            For i = 1 To _NrOfAvailableInOrCh
                If CB_Copy(i).Checked Then
                    EnableB = True

                End If
            Next
            B_Copy_Unit.Enabled = EnableB
            B_Copy_Channel.Enabled = EnableB
        Else
            For i = 1 To _NrOfAvailableInOrCh
                If CB_Clear(i).Checked Then
                    EnableB = True

                End If
            Next
            B_Clear_Unit.Enabled = EnableB
            B_Clear_Channel.Enabled = EnableB
        End If
    End Sub
    Public Event E_Clear_All_Settings()
    Public BitsClear, BitsCopy As Byte
    Private Sub B_Clear_Unit_Click(sender As Object, e As EventArgs) Handles B_Clear_Unit.Click, B_Clear_All_Settings.Click, B_Clear_Channel.Click, B_Copy_Channel.Click, B_Copy_Unit.Click
        Hide()
        BitsClear = 0
        BitsCopy = 0
        For b = 1 To _NrOfAvailableInOrCh

            If CB_Clear(b).Checked Then
                ' Subtraction binds tighter than the shift, so box b sets bit b-1; with A and C
                ' ticked, the mask is 1 Or 4 = 5.
                BitsClear = BitsClear Or 1 << b - 1
            End If
            If CB_Copy(b).Checked Then
                BitsCopy = BitsCopy Or 1 << b - 1
            End If
        Next

        ' Both masks are filled before the event is raised, so the receiver sees the current
        ' selection.
        If sender Is B_Clear_Unit Then
            Main.UC_Overview1.Kontext_Event(eKontextEvent.eClear_Unit)
        ElseIf sender Is B_Copy_Unit Then
            Main.UC_Overview1.Kontext_Event(eKontextEvent.eCopy_Unit)
        ElseIf sender Is B_Copy_Channel Then
            Main.UC_Overview1.Kontext_Event(eKontextEvent.eCopy_InputOrChannel)
        ElseIf sender Is B_Clear_Channel Then
            Main.UC_Overview1.Kontext_Event(eKontextEvent.eClear_InputOrChannel)
        ElseIf sender Is B_Clear_All_Settings Then
            Main.UC_Overview1.Kontext_Event(eKontextEvent.eClear_All_Settings)
        End If
    End Sub
    Sub ChangeEnable_MenuItems()

    End Sub
End Class
