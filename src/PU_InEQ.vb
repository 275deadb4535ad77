''' <summary>
''' Shows seven single-band EQ controls bound to the bands of a Class_InputEQ object, in a popup
''' titled with the current input number. Open must run first: it stores the object, fills EQ slots
''' 1 to 7 with the form's controls, binds each to its band through Init_Elements and shows the
''' form, with DoNotFire raised during setup. Refresh_Elements later redraws all seven from their
''' bands. The form or its header can be dragged with the left button. The pin button toggles
''' B_Pin_state, which What_Shall_I_Do checks.
''' </summary>
Public Class PU_InEQ
    Inherits MyForm

    Dim L_InputEQ As Class_InputEQ
    ''' <summary>
    ''' Slot 0 stays empty, so EQ(i) lines up with band A_InputEQ(i) for i = 1 to 7.
    ''' </summary>
    Public EQ(7) As UC_SingleEQ
    Dim InputOrChannel As Communication.eTabType = Communication.eTabType.Input
    Dim CurrentPosition As New Point
    Dim MouseButton As MouseButtons = MouseButtons.None

    Private Sub Init_Elements()
        For i As Integer = 1 To 7
            EQ(i).L_SingleEQ = L_InputEQ.A_InputEQ(i)
            EQ(i).Init_SingleEQ(L_InputEQ.A_InputEQ(i), i)
            EQ(i).MyParentForm = Me
            EQ(i).CB_OnOff.FlatAppearance.CheckedBackColor = Color.Goldenrod
        Next
        PU_EQ_SelectType.HandleColor(Color.Goldenrod)
    End Sub

    Public Sub Refresh_Elements()
        For i As Integer = 1 To 7
            EQ(i).Set_All()
        Next
    End Sub

    Public Sub Open(P_Object As Class_InputEQ, P_LPorHP As Boolean)
        DoNotFire = True
        ' 49 is the character code of "1", so GlobalInNr 1 gives "Input 1 - EQ" and 3 gives "Input
        ' 3 - EQ". This holds for single digits only.
        L_Header.Text = "Input " & Chr(Communication.GlobalInNr + 49 - 1) & " - EQ"
        L_InputEQ = P_Object
        ' The slots must be filled before Init_Elements reads them.
        EQ(1) = UC_EQ1
        EQ(2) = UC_EQ2
        EQ(3) = UC_EQ3
        EQ(4) = UC_EQ4
        EQ(5) = UC_EQ5
        EQ(6) = UC_EQ6
        EQ(7) = UC_EQ7

        Init_Elements()
        Show(False)
        DoNotFire = False
    End Sub

    Public Overrides Sub HideMe()
        ' Notifies the main graph before the base class hides the form.
        Main.UC_Graph1.SingleEQDemandsGraph(0, True, 0)
        MyBase.HideMe()
    End Sub

    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, L_Header.MouseDown
        MouseButton = e.Button
        CurrentPosition.X = e.X
        CurrentPosition.Y = e.Y
    End Sub
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove, L_Header.MouseMove
        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' Subtracting the press offset keeps the grabbed point under the cursor. A press
                ' at (10, 5) with the cursor at (300, 200) sets Left 290 and Top 195.
                Me.Top = Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Windows.Forms.Cursor.Position.X - CurrentPosition.X
            Case Windows.Forms.MouseButtons.None
                Exit Sub
        End Select
    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp, L_Header.MouseUp
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    Private Sub Set_Pin()
        If B_Pin_state Then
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
    Public Overrides Sub What_Shall_I_Do()
        ' ResetTimer is called only while the form is pinned.
        If B_Pin_state Then
            ResetTimer()
        End If
    End Sub
    Private Sub B_Pin_MouseUp(sender As Object, e As MouseEventArgs) Handles B_Pin.MouseUp
        B_Pin_state = Not B_Pin_state
        Set_Pin()
    End Sub
End Class
