' Prompts for a four-digit numeric code in a dialog that can be dragged by its background or
' either label. The mouse handlers share the pressed button and the grab offset. The key handlers
' filter input and decide when DialogResult is set. A MasterLost event closes the dialog; the
' handler is subscribed on load and removed on dispose.
Option Explicit On

Public Class MyDialog_PasswordCheck
    Inherits MyDialog

    Const Vorgabe As String = "0123456789"

#Region " Move Control "

    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, L_PW1.MouseDown, L_PW2.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y

            ' Label coordinates are local to the label, so adding its location makes the offset
            ' relative to the form.
            If TypeOf Sender Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, L_PW1.MouseMove, L_PW2.MouseMove
        Select Case MouseButton
            Case System.Windows.Forms.MouseButtons.Left
                ' For example, an offset of (10,5) with the cursor at screen (300,200) puts the
                ' form's top-left corner at (290,195).
                Top = System.Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Left = System.Windows.Forms.Cursor.Position.X - CurrentPosition.X
            Case System.Windows.Forms.MouseButtons.None
                Return
            Case Else
                'unexpected...
                Return
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, L_PW2.MouseUp, L_PW1.MouseUp
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

#End Region

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        Password1.Focus()
        L_Title.Text = "Password"
    End Sub

    Private Sub Password1_GotFocus(sender As Object, e As EventArgs) Handles Password1.Enter
        ' Deferred so the selection runs after pending focus and click messages, which would
        ' otherwise replace it with a caret.
        BeginInvoke(Sub()
                        Password1.SelectAll()
                    End Sub)
    End Sub

    Private Sub Password_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Password1.KeyPress
        ' ChrW(8) is backspace, which is always allowed so that digits can be deleted.
        If Not Vorgabe.Contains(e.KeyChar) And e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If

        'wenn weiteres Zeichen eingegeben wird obwohl 4 schon drin stehen
        If e.KeyChar <> Convert.ToChar(8) And Len(Password1.Text) = 4 And Len(Password1.SelectedText) <> 4 Then
            e.Handled = True
        End If
    End Sub

    Private Sub CheckPassword()
        If Len(Password1.Text) <> 4 Then
            myDialog_Info.MyMsgBox("Please enter 4 digits!",
                 MsgBoxStyle.OkOnly, "Password length",
                 myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0!, "px")
        Else
            ' Setting DialogResult closes a modal form; only the length is checked here.
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        CheckPassword()
    End Sub

    Private Sub Key(sender As Object, e As KeyEventArgs) Handles Password1.KeyDown, OK.KeyDown, Cancle.KeyDown
        If e.KeyCode = Keys.Enter Then CheckPassword()
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ShowPassword_CheckedChanged(sender As Object, e As EventArgs) Handles ShowPassword.CheckedChanged
        If ShowPassword.Checked = True Then
            ' When checked, each character is masked as X; ChrW(0) removes the mask so the digits
            ' show.
            Password1.PasswordChar = "X"c
        Else
            Password1.PasswordChar = ChrW(0)
        End If
    End Sub

    Private Sub MyMasterLost()
        Me.Close()
    End Sub

    Private Sub MyDialog_PasswordCheck_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddHandler MyHIDModule.MasterLost, AddressOf MyMasterLost
    End Sub

    Private Sub MyDialog_PasswordCheck_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Unsubscribing stops the event from calling Close on this disposed instance.
        RemoveHandler MyHIDModule.MasterLost, AddressOf MyMasterLost
    End Sub

End Class
