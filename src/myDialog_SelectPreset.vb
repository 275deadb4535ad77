''' <summary>
''' Lets the user pick one of up to 20 presets in a frameless dialog and reports the chosen number.
''' The caller first runs InitItems, which fills the combo box from Filterkurven or File according
''' to Style, shows a plain label instead when only one entry is found, and preselects an entry.
''' After the dialog closes, GetPresetNr reads the number back from the selected text. The three
''' label mouse handlers share MouseButton and CurrentPosition so the window can be dragged, and
''' Enter or Escape on the buttons or combo box closes it.
''' </summary>
Public Class myDialog_SelectPreset
    Inherits LANREVIO.MyDialog

    ''' <summary>
    ''' Stores where the pointer grabbed the form. e is relative to the label, so adding the label's
    ''' Location gives the offset from the form's corner: a click at (5,3) on a label at (10,20)
    ''' stores (15,23).
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As [Object], ByVal e As MouseEventArgs) Handles Label1.MouseDown, Label2.MouseDown, L_SinglePresetName.MouseDown
        MouseButton = e.Button
        CurrentPosition.X = e.X
        CurrentPosition.Y = e.Y
        If TypeOf Sender Is Label Then
            CurrentPosition.X += Sender.Location.X
            CurrentPosition.Y += Sender.Location.Y
        End If
    End Sub


    Private Sub OnMouseMove(ByVal Sender As [Object], ByVal e As MouseEventArgs) Handles Label1.MouseMove, Label2.MouseMove, L_SinglePresetName.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' This runs only while the left button is held since OnMouseDown. The screen
                ' cursor position minus the stored offset places the form so the grabbed point
                ' stays under the pointer.
                With Cursor
                    Me.Top = .Position.Y - CurrentPosition.Y
                    Me.Left = .Position.X - CurrentPosition.X
                End With
            Case MouseButtons.None
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As [Object], ByVal e As MouseEventArgs) Handles Label1.MouseUp, Label2.MouseUp, L_SinglePresetName.MouseUp
        ' Resetting the button stops OnMouseMove from dragging when the pointer merely hovers.
        MouseButton = MouseButtons.None
    End Sub
    '+++ Two general functions to mouse-move dialog without frame and for ESC-key invoce Cancel-Button +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Key(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OK.KeyDown, Cancle.KeyDown, CB_PresetNr.KeyDown
        ' Setting DialogResult closes a modally shown dialog with that result.
        If e.KeyCode = Keys.Enter Then Me.DialogResult = DialogResult.OK
        If e.KeyCode = Keys.Escape Then Me.DialogResult = DialogResult.Cancel
    End Sub


    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  Initialization of Combobox for Preset-Selection. Style: 0=Factory Dispatchkurven
    '                                                         1=Factory-Presets
    '                                                         2=User-Presets, Empty marked
    '                                                         3=User-Presets, Empty removed
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function InitItems(ByVal Index As Byte, ByVal HeaderName As String, ByVal Style As Byte) As Boolean
        Dim ItemCount As Byte = 0
        Dim tp As Byte
        Dim SinglePresetName As String = ""

        L_Title.Text = HeaderName
        CB_PresetNr.Items.Clear()
        Label2.Visible = False
        CB_PresetNr.Visible = True
        L_SinglePresetName.Visible = False
        ' Only 1 to 20 is kept; anything else becomes 0, which selects nothing.
        Index = IIf(Index > 0 And Index <= 20, Index, 0)

        ' Styles 2 and 3 skip names containing "-empty-", so an entry's list position can differ
        ' from its preset number; that is why each entry carries a "Nr: " prefix.
        For Nr As Integer = 1 To 20
            Select Case Style
                Case 0
                    CB_PresetNr.Items.Add(Nr & ": " & Filterkurven.Preset(Nr).Name)
                    ItemCount += 1
                Case 2
                    If Not Filterkurven.Preset(Nr).Name.Contains("-empty-") Then
                        SinglePresetName = Filterkurven.Preset(Nr).Name
                        CB_PresetNr.Items.Add(Nr & ": " & Filterkurven.Preset(Nr).Name)
                        ItemCount += 1
                    End If
                    tp = 1
                Case 3
                    If Not File.Preset_Names_from_File(Nr).Contains("-empty-") Then
                        SinglePresetName = File.Preset_Names_from_File(Nr)
                        CB_PresetNr.Items.Add(Nr & ": " & File.Preset_Names_from_File(Nr))
                        ItemCount += 1
                    End If
            End Select
        Next
        Label1.Text = "Select Preset"
        ' With exactly one entry the combo box is hidden but keeps that entry, which is selected
        ' below only when Index is 1.
        If ItemCount = 1 Then
            Label1.Text = "Preset"
            CB_PresetNr.Visible = False
            L_SinglePresetName.Visible = True
            L_SinglePresetName.Text = SinglePresetName
        Else
            Label1.Text = "Select Preset"
        End If

        ' Style 1 has no case in the loop above, so ItemCount is still 0 at the single-entry check
        ' and the combo box stays shown. Factory names that are Nothing are skipped, and the rest
        ' get an "f" prefix.
        If Style = 1 Then    ' Add Factory-presets
            For FpNr As Integer = 1 To 20
                If File.Preset_Names_from_FP(FpNr) <> Nothing Then
                    CB_PresetNr.Items.Add("f" & FpNr & ": " & File.Preset_Names_from_FP(FpNr))
                    ItemCount += 1
                End If
            Next
        End If

        ' --- PresetNr is always >0, only for Get is 0 possible to initialize Extern-Preset
        If ItemCount > 0 And Index <= ItemCount Then
            ' Index is used as a list position: Index 3 selects the third entry (SelectedIndex 2).
            ' Index 0 gives -1, which leaves nothing selected but still returns True.
            CB_PresetNr.SelectedIndex = Index - 1
            Return True
        Else
            CB_PresetNr.SelectedIndex = -1
            ' When Index exceeds the entry count nothing is selected. Style 2 still reports
            ' success if any entry exists, and other styles report False.
            If Style = 2 And ItemCount > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function


    Public Function GetPresetNr() As Byte
        ' With nothing selected, tmp is Nothing and InStr returns 0, so the result is 0.
        Dim tmp As String = CB_PresetNr.SelectedItem
        If InStr(tmp, ":") = 0 Then Return 0
        ' "f7: Name" loses its prefix and yields 7, so a factory entry and a user entry with the
        ' same number return the same value.
        If Strings.Left(tmp, 1) = "f" Then
            tmp = Strings.Right(tmp, Len(tmp) - 1)
            Return Convert.ToByte(Strings.Left(tmp, InStr(tmp, ":") - 1))
        ElseIf Strings.Left(tmp, 1) = "C" Then
            Return 0
        Else
            Return Convert.ToByte(Strings.Left(tmp, InStr(tmp, ":") - 1))
        End If
    End Function

End Class
