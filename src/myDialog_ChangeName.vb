''' <summary>
''' Asks for the new name of an input or channel. The caller sets L_Title and the current name in
''' NewRENBELIXName and takes the text only on OK.
''' </summary>
Public Class myDialog_ChangeName : Inherits LANREVIO.MyDialog

    Private Sub myDialog_ChangeName_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The whole name is selected, so the first keystroke replaces it.
        NewRENBELIXName.Focus()
        NewRENBELIXName.SelectAll()
    End Sub

End Class
