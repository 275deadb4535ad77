''' <summary>
''' Dialog for picking a preset: it lists named presets and then file presets, marks the current
''' power-on entry, and hands the chosen number back through GetPresetNr. InitItems must run before
''' the dialog is shown, because it fills the list and sets PowerOnListNr. The selection handler
''' reads PowerOnListNr to disable OK while that entry is selected. Dragging Label1 moves the whole
''' form, using MouseButton and CurrentPosition, which are kept between the mouse events.
''' </summary>
Public Class myDialog_PowerOnPreset
    Dim PowerOnListNr As Integer = 0

    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseDown

        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                ' This adds the label's offset so the grab point is measured from the form's
                ' corner. For example, a click at (5,3) on a label placed at (10,20) stores
                ' (15,23).
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' This keeps the grabbed point under the cursor. With a stored offset of (15,23)
                ' and the cursor at screen (400,300), the form moves to Left 385, Top 277.
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Exit Sub
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseUp
        MouseButton = MouseButtons.None
    End Sub

    Private Sub Key(ByVal sender As Object, e As KeyEventArgs) Handles OK.KeyDown, Cancle.KeyDown, PresetNr.KeyDown, B_Clear.KeyDown
        ' Enter confirms only while OK is enabled, which is when the selection is not the current
        ' power-on entry.
        If e.KeyCode = Keys.Enter And OK.Enabled Then Me.DialogResult = Windows.Forms.DialogResult.OK
        If e.KeyCode = Keys.Escape Then Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Returns True when the list has at least one entry and Index is within the number of entries.
    ''' </summary>
    Public Function InitItems(Index As Byte, HeaderName As String, PowerOnNr As Integer) As Boolean
        Dim i As Byte = 0
        Dim FPCount As Integer = 0
        PowerOnListNr = -1
        Me.L_Title.Text = HeaderName
        Me.PresetNr.Items.Clear()
        ' An index outside 1 to 20 becomes 0, which later gives SelectedIndex -1, so nothing is
        ' preselected.
        Index = IIf(Index > 0 And Index <= 20, Index, 0)
        Me.Label1.Text = "select"
        If PowerOnNr > 0 Then
            B_Clear.Enabled = True
        Else
            B_Clear.Enabled = False
        End If
        For k As Integer = 1 To 20
            If File.Preset_Names_from_RENBELIX(k) <> Nothing Then
                If File.Preset_Names_from_RENBELIX(k) <> "-empty-" Then
                    ' i counts list rows, so PowerOnListNr holds a row index and not a preset
                    ' number. For example, if only presets 1 and 3 are named and power-on is 3,
                    ' PowerOnListNr is 1.
                    Me.PresetNr.Items.Add(k & ": " & File.Preset_Names_from_RENBELIX(k) & IIf(PowerOnNr = k And File.G_PresetNr_FP = False, " (PowerOn)", ""))
                    If PowerOnNr = k And File.G_PresetNr_FP = False Then
                        PowerOnListNr = i
                    End If
                    i += 1
                End If
            End If
        Next
        For k As Integer = 1 To 20 'Filepreset
            If File.Preset_Names_from_FP(k) <> Nothing Then
                ' File-preset rows come after the named ones and carry an "f" prefix. Unlike the
                ' loop above, this loop does not skip "-empty-".
                Me.PresetNr.Items.Add("f" & k & ": " & File.Preset_Names_from_FP(k) & IIf(PowerOnNr = k And File.G_PresetNr_FP = True, " (PowerOn)", ""))
                If PowerOnNr = k And File.G_PresetNr_FP = True Then
                    PowerOnListNr = i
                End If
                i += 1
                FPCount += 1
            End If
        Next
        If i > 0 And Index <= i Then
            If PowerOnNr > 0 Then
                ' If no row matched PowerOnNr, this stays -1 and nothing is selected.
                Me.PresetNr.SelectedIndex = PowerOnListNr
            Else
                Me.PresetNr.SelectedIndex = Index - 1
            End If
            Return True
        Else
            Me.PresetNr.SelectedIndex = -1
            Return False
        End If
    End Function

    Public Function GetPresetNr() As Byte
        'Sends the Preset Nr to the caller
        Dim TX As String = PresetNr.SelectedItem
        ' For "f7: x" this drops the "f" and parses the digits before the first colon, returning
        ' 7. That is the same result as "7: x", so the prefix does not reach the caller.
        If Microsoft.VisualBasic.Left(TX, 1) = "f" Then
            TX = Microsoft.VisualBasic.Right(TX, Len(TX) - 1)
            Return Convert.ToByte(Microsoft.VisualBasic.Left(TX, InStr(TX, ":") - 1))
        ElseIf TX Is Nothing OrElse TX.Contains("(select)") Then
            Return 0
        Else
            Return Convert.ToByte(Microsoft.VisualBasic.Left(TX, InStr(TX, ":") - 1))
        End If
    End Function

    Private Sub B_Clear_Click(sender As Object, e As EventArgs) Handles B_Clear.Click
        ' The power-on preset is reset to 0, and then the first row is selected.
        Main_Funktionen.JustSelect_PowerOn_Preset(0, False)
        File.G_PresetNr_PowerOn_Preset = 0
        B_Clear.Enabled = False
        PresetNr.SelectedIndex = 0
    End Sub

    Private Sub PresetNr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PresetNr.SelectedIndexChanged
        ' OK is disabled only while the row that is already the power-on entry is selected.
        If PresetNr.SelectedIndex = PowerOnListNr And PowerOnListNr <> -1 Then
            OK.Enabled = False
        Else
            OK.Enabled = True
        End If
    End Sub
End Class
