''' <summary>
''' Chooses the target slot and the new name for copying a project preset (Style 0) or a RENBELIX
''' preset (Style 4). The caller fills L_From_Preset; for a RENBELIX preset also TB_NewPresetName.
''' </summary>
Public Class myDialog_CopyPreset : Inherits LANREVIO.MyDialog

    'max 11 Zeichen
    Const Vorgabe As String = " AaBbCcDdEeFfGgHhIiJjKkLlMmNnOoPpQqRrSsTtUuVvWwXxYyZz0123456789.,;*+-#!$%&/()=?"

    Private Sub PresetName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_NewPresetName.KeyPress
        ' Only characters from Vorgabe and Backspace reach the box; at 11 characters typing is
        ' blocked unless all 11 are selected and would be replaced.
        If Not Vorgabe.Contains(e.KeyChar) And Not e.KeyChar = Convert.ToChar(Keys.Back) Then e.Handled = True
        If Not e.KeyChar = Convert.ToChar(Keys.Back) And Len(TB_NewPresetName.Text) = 11 And Not Len(TB_NewPresetName.SelectedText) = 11 Then e.Handled = True
    End Sub

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  PresetNrTo holds a prompt at index 0 and the slots 1..20 at index 1..20, so its
    '  SelectedIndex is the target slot (0 = nothing chosen, the callers copy nothing then).
    '  Style: 0 = Project-Presets, 4 = RENBELIX-Presets
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub InitItems(ByVal FromIndex As Byte, ByVal ToIndex As Byte, ByVal HeaderName As String, ByVal Style As Byte)
        Dim Name As String

        L_Title.Text = HeaderName
        PresetNrTo.Items.Clear()
        PresetNrTo.Items.Add("Select Preset")
        For Nr As Integer = 1 To 20
            If Style = 4 Then
                Name = File.Preset_Names_from_RENBELIX(Nr)
                If Name = Nothing Then Name = "-empty-"
            Else
                Name = Filterkurven.Preset(Nr).Name
            End If
            PresetNrTo.Items.Add(Nr & ": " & Name)
        Next
        PresetNrTo.SelectedIndex = IIf(ToIndex > 0 And ToIndex < 21, ToIndex, 1)

        ' The source's name is proposed (stored names are padded with trailing spaces).
        If Style = 0 Then TB_NewPresetName.Text = Filterkurven.Preset(FromIndex).Name.TrimEnd(" "c)
        TB_NewPresetName.SelectAll()
    End Sub

End Class
