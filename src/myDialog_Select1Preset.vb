''' <summary>
''' Lets the user pick one of twenty preset slots from a list and type a new name for it, with the
''' dialog movable by dragging Label1. InitItems fills the list from the stored preset names and
''' selects the last used slot. Each later selection change then puts that slot's current name into
''' the text box. Typing is limited to the characters in Vorgabe and to at most 11 of them, and
''' Enter or Escape set the dialog result. GetPresetNr reads back the chosen slot by parsing the
''' number in front of the colon in the selected entry.
''' </summary>
Public Class myDialog_Select1Preset : Inherits LANREVIO.MyDialog

    'max 11 Zeichen
    Const Vorgabe As String = " AaBbCcDdEeFfGgHhIiJjKkLlMmNnOoPpQqRrSsTtUuVvWwXxYyZz0123456789.,;*+-#!$%&/()=?"

    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        ' OnMouseDown
        MouseButton = e.Button
        ' The press point arrives relative to the label; adding the label's location below makes
        ' it relative to the form, which OnMouseMove needs.
        CurrentPosition.X = e.X
        CurrentPosition.Y = e.Y
        ' Die Position wird nur angepasst, wenn es sich um eines der klickbaren Objekte (Labels) handelt
        ' Alle anderen bereiche sind irrelevant
        If Not TypeOf Sender Is Label Then Exit Sub
        With CurrentPosition
            .X += Sender.Location.X
            .Y += Sender.Location.Y
        End With

    End Sub
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        ' OnMouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' Keeps the grabbed point under the cursor, e.g. grabbed at (40,10) with the
                ' cursor at (500,300) puts the form's corner at (460,290).
                Me.Top = (Windows.Forms.Cursor.Position.Y - CurrentPosition.Y)
                Me.Left = (Windows.Forms.Cursor.Position.X - CurrentPosition.X)
            Case MouseButtons.None
                Exit Sub
            Case Else
                Exit Sub
        End Select
    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseUp
        ' With no button stored, OnMouseMove stops moving the form.
        MouseButton = MouseButtons.None
    End Sub

    Private Sub PresetName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles NewPresetName.KeyPress
        ' Enter and Escape are checked before the character filter because neither is in Vorgabe.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then DialogResult = DialogResult.OK
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            DialogResult = DialogResult.Cancel
            Hide()
        End If

        ' Backspace is let through separately so deleting still works.
        If Not Vorgabe.Contains(e.KeyChar) And Not e.KeyChar = Convert.ToChar(Keys.Back) Then e.Handled = True

        ' At 11 characters further typing is blocked unless all 11 are selected and would be
        ' replaced.
        If Not e.KeyChar = Convert.ToChar(Keys.Back) And Len(NewPresetName.Text) = 11 And Not Len(NewPresetName.SelectedText) = 11 Then e.Handled = True

    End Sub

    Private Sub Key(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OK.KeyDown, Cancle.KeyDown, PresetNr.KeyDown
        If e.KeyCode = Keys.Enter Then DialogResult = DialogResult.OK
        If e.KeyCode = Keys.Escape Then
            DialogResult = DialogResult.Cancel
            Hide()
        End If
    End Sub

    Public Sub InitItems(ByVal Last_Used_Index As Byte, ByVal Title_Text As String)
        Label1.Text = "Select RENBELIX Preset Nr"
        L_Title.Text = Title_Text
        PresetNr.Items.Clear()
        For i As Integer = 1 To 20
            ' Slot numbers run 1 to 20, so each slot sits at list index slot minus one.
            If File.Preset_Names_from_RENBELIX(i) <> Nothing Then
                PresetNr.Items.Add(i & ": " & File.Preset_Names_from_RENBELIX(i))
            Else
                PresetNr.Items.Add(i & ": " & "-empty-")
            End If
        Next

        'Preset-Nr ausgeben
        If PresetNr.Items.Count > 0 Then
            ' Indices outside 1 to 20, such as 0, fall back to the first entry.
            If Last_Used_Index > 0 And Last_Used_Index < 21 _
            And PresetNr.Items.Count > Last_Used_Index - 1 Then
                PresetNr.SelectedIndex = Last_Used_Index - 1
            Else
                PresetNr.SelectedIndex = 0
            End If
        End If

    End Sub

    Public Function GetPresetNr() As Byte

        Dim Str As String = PresetNr.SelectedItem
        ' Takes the digits before the colon, e.g. "12: Live" gives 12, relying on the "n: " format
        ' built in InitItems.
        Return Convert.ToByte(Strings.Left(Str, InStr(Str, ":") - 1))

    End Function

    Private Sub ProposeName()
        Dim myInt As Byte = Convert.ToByte(Strings.Left(PresetNr.SelectedItem, InStr(PresetNr.SelectedItem, ":") - 1))
        ' Empty slots leave the name box blank rather than showing the placeholder; stored names
        ' lose their trailing spaces.
        If InStr(PresetNr.SelectedItem, "-empty-") = 0 Then
            NewPresetName.Text = File.Preset_Names_from_RENBELIX(myInt).TrimEnd(" "c)
        Else
            NewPresetName.Text = ""
        End If
    End Sub

    Private Sub PresetNr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PresetNr.SelectedIndexChanged
        ProposeName()
    End Sub
End Class
