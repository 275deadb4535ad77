''' <summary>
''' Chooses a source preset, a target slot 1 to 20 and the name the target gets. Used by Import
''' Single Preset (file to project), Load single Preset from RENBELIX (unit to project) and Store
''' Single Preset to RENBELIX (project to unit).
''' </summary>
Public Class myDialog_Select2Preset : Inherits LANREVIO.MyDialog

    'max 11 Zeichen
    Const Vorgabe As String = " AaBbCcDdEeFfGgHhIiJjKkLlMmNnOoPpQqRrSsTtUuVvWwXxYyZz0123456789.,;*+-#!$%&/()=?"

    ''' <summary>
    ''' Style of the last InitItems: 1 = presets named in a file, 2 = presets on the RENBELIX,
    ''' 3 = project presets to the RENBELIX.
    ''' </summary>
    Private MyStyle As Byte

    Private Sub PresetName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles NewPresetName.KeyPress
        ' Only characters from Vorgabe and Backspace reach the box; at 11 characters typing is
        ' blocked unless all 11 are selected and would be replaced.
        If Not Vorgabe.Contains(e.KeyChar) And Not e.KeyChar = Convert.ToChar(Keys.Back) Then e.Handled = True
        If Not e.KeyChar = Convert.ToChar(Keys.Back) And Len(NewPresetName.Text) = 11 And Not Len(NewPresetName.SelectedText) = 11 Then e.Handled = True
    End Sub

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  PresetNrFrom lists the filled source presets as "n: name", PresetNrTo the slots 1..20
    '  of the target. Style: 1 = File -> Project, 2 = RENBELIX -> Project, 3 = Project -> RENBELIX
    '  FromIndex is a preset number (not found: first item), ToIndex a slot 1..20.
    '  Returns False when no source preset is available.
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function InitItems(ByVal FromIndex As Byte, ByVal ToIndex As Byte, ByVal HeaderName As String, ByVal Style As Byte) As Boolean
        Dim Name As String

        MyStyle = Style
        L_Title.Text = HeaderName
        PresetNrFrom.Items.Clear()
        PresetNrTo.Items.Clear()

        For Nr As Integer = 1 To 20
            ' Source: empty slots ("-empty-" or no name) are left out
            Name = SourceName(Nr)
            If Name <> Nothing AndAlso Not Name.Contains("-empty-") Then
                PresetNrFrom.Items.Add(Nr & ": " & Name)
                If Nr = FromIndex Then PresetNrFrom.SelectedIndex = PresetNrFrom.Items.Count - 1
            End If

            ' Target: every slot, so the list index + 1 is the slot number
            If Style = 3 Then
                Name = File.Preset_Names_from_RENBELIX(Nr)
                If Name = Nothing Then Name = "-empty-"
            Else
                Name = Filterkurven.Preset(Nr).Name
            End If
            PresetNrTo.Items.Add(Nr & ": " & Name)
        Next

        PresetNrTo.SelectedIndex = IIf(ToIndex > 0 And ToIndex < 21, ToIndex - 1, 0)

        If PresetNrFrom.Items.Count = 0 Then Return False
        ' Setting the index raises SelectedIndexChanged, which fills in the proposed name.
        If PresetNrFrom.SelectedIndex < 0 Then PresetNrFrom.SelectedIndex = 0
        Return True
    End Function

    Private Function SourceName(ByVal Nr As Integer) As String
        Select Case MyStyle
            Case 1
                Return File.Preset_Names_from_File(Nr)
            Case 2
                Return File.Preset_Names_from_RENBELIX(Nr)
            Case Else
                Return Filterkurven.Preset(Nr).Name
        End Select
    End Function

    Public Function GetPresetNr() As Byte
        ' Items read "n: name", so the text before the colon is the source preset number.
        Dim Str As String = PresetNrFrom.SelectedItem
        Return Convert.ToByte(Strings.Left(Str, InStr(Str, ":") - 1))
    End Function

    Private Sub ProposeName()
        ' Stored names are padded with trailing spaces.
        NewPresetName.Text = SourceName(GetPresetNr()).TrimEnd(" "c)
        NewPresetName.SelectAll()
    End Sub

    Private Sub PresetNrFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PresetNrFrom.SelectedIndexChanged
        If PresetNrFrom.SelectedIndex >= 0 Then ProposeName()
    End Sub

End Class
