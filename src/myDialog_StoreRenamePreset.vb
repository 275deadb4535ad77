' A borderless dialog for choosing one of up to 20 preset slots to store settings into or to
' rename, with the slot's current name and description offered as editable text. InitItems sets
' the title and fills the list for the chosen mode, then preselects an entry. Selecting an entry
' runs ProposeName, and GetPresetNr reads the slot number back from the "n: name" entry text. The
' form is dragged by its body and two labels, Enter and Escape set the dialog result, and typed
' names are limited to a fixed character set and 11 characters.
#Region "Imports"

Imports System.ComponentModel
Imports LANREVIO.NativeStructs
Imports LANREVIO.NativeMethods

#End Region

Public Class myDialog_StoreRenamePreset

#Region "Variables"

    ''' <summary>
    ''' Characters a preset name may contain; PresetName_KeyPress rejects any other typed character
    ''' except backspace.
    ''' </summary>
    Const Vorgabe = " AaBbCcDdEeFfGgHhIiJjKkLlMmNnOoPpQqRrSsTtUuVvWwXxYyZz0123456789.,;*+-#!$%&/()=?"

#End Region

#Region "Mouse handling und Titelbar"

    Private Sub CloseB_Click(sender As Object, e As EventArgs)
        Me.Hide()

    End Sub

    ''' <summary>
    ''' The rectangle is one pixel smaller than the client area so the right and bottom edges stay
    ''' visible, e.g. a 300x200 client gets a border from (0,0) to (299,199).
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim BorderRect As Rectangle = New Rectangle(0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        Using FFarbe As Pen = New Pen(Color.FromArgb(100, 60, 20))
            e.Graphics.DrawRectangle(FFarbe, BorderRect)
        End Using
    End Sub

    ''' <summary>
    ''' Stores the grab point in form coordinates; for a label its location is added, so a press on
    ''' a label and on the form share one origin.
    ''' </summary>
    Private Sub OnMouseDown(Sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown, Label1.MouseDown, Label2.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub
    ''' <summary>
    ''' While the left button is held, the form is moved so that the grab point stays under the
    ''' screen cursor.
    ''' </summary>
    Private Sub OnMouseMove(Sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove, Label1.MouseMove, Label2.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                Me.Top = System.Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Me.Left = System.Windows.Forms.Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Clearing the button ends dragging until the next MouseDown.
    ''' </summary>
    Private Sub OnMouseUp(Sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp, Label1.MouseUp, Label2.MouseUp
        MouseButton = MouseButtons.None
    End Sub

#End Region

#Region "Key handling"

    Private Sub PresetName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles NewPresetName.KeyPress
        ' Backspace (character 8) is always let through so text can still be deleted.
        If Not Vorgabe.Contains(e.KeyChar) And Not e.KeyChar = Convert.ToChar(8) Then e.Handled = True
        ' At 11 characters typing is refused unless all 11 are selected and will be replaced, e.g.
        ' "ABCDEFGHIJK" with nothing selected rejects "L".
        If Not e.KeyChar = Convert.ToChar(8) And Len(NewPresetName.Text) = 11 And Not Len(NewPresetName.SelectedText) = 11 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes a modally shown form with that result.
    ''' </summary>
    Private Sub Key(sender As Object, e As KeyEventArgs) Handles OK.KeyDown, Cancle.KeyDown, NewPresetName.KeyDown, PresetList.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then DialogResult = DialogResult.OK
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

#End Region

    ''' <summary>
    ''' Takes the text before the first colon, e.g. "7: Bass" gives 7; it needs a selected entry
    ''' whose prefix parses as a byte, or the conversion fails.
    ''' </summary>
    Public Function GetPresetNr() As Byte

        Dim ListItem As String = PresetList.SelectedItem
        Return (Convert.ToByte(Strings.Left(ListItem, InStr(ListItem, ":") - 1)))

    End Function

    ''' <summary>
    ''' Types 0 and 1 list all 20 slots with their project names, while type 2 lists only slots not
    ''' marked "-empty-", showing their RENBELIX names. It always returns True.
    ''' </summary>
    Public Function InitItems(ByVal Index As Long, ByVal Type As Long) As Boolean

        PresetList.Items.Clear()

        ' An out-of-range index falls back to slot 1.
        If Index < 1 Or Index > 20 Then Index = 1

        Select Case Type
            Case 0
                L_Title.Text = "Store Settings"
                For n = 1 To 20
                    PresetList.Items.Add(CStr(n) + ": " + Filterkurven.Preset(n).Name)
                Next
            Case 1
                L_Title.Text = "Rename Project Preset"
                For n = 1 To 20
                    PresetList.Items.Add(CStr(n) + ": " + Filterkurven.Preset(n).Name)
                Next
            Case 2
                L_Title.Text = "Rename RENBELIX Preset"
                For n = 1 To 20
                    If InStr(Filterkurven.Preset(n).Name, "-empty-") = 0 Then
                        PresetList.Items.Add(CStr(n) + ": " + File.Preset_Names_from_RENBELIX(n))
                    End If
                Next
        End Select

        ' Index picks a list position, clamped to the count: with 5 entries and Index 8 the fifth
        ' is selected. Setting SelectedIndex runs ProposeName through SelectedIndexChanged.
        If PresetList.Items.Count > 0 Then PresetList.SelectedIndex = Math.Min(Index, PresetList.Items.Count) - 1
        Return True

    End Function

    ''' <summary>
    ''' Prefills from the project preset of the selected slot in every mode. Trailing spaces are
    ''' trimmed so padding does not use up the 11-character limit, and the text is selected so
    ''' typing replaces it.
    ''' </summary>
    Private Sub ProposeName()

        Dim PresetNr As Byte = Convert.ToByte(Strings.Left(PresetList.SelectedItem, InStr(PresetList.SelectedItem, ":") - 1))

        If InStr(Filterkurven.Preset(PresetNr).Name, "-empty-") = 0 Then
            NewPresetName.Text = Filterkurven.Preset(PresetNr).Name.TrimEnd(" "c)
            TB_Description.Text = Filterkurven.Preset(PresetNr).Description
        Else
            NewPresetName.Text = ""
            TB_Description.Text = ""
        End If
        NewPresetName.Focus()
        NewPresetName.SelectAll()

    End Sub

    Private Sub PresetList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PresetList.SelectedIndexChanged

        ProposeName()

    End Sub
    
#Region "Private Helper Methods from MyDialog"

    Private aeroEnabled As Boolean
    ''' <summary>
    ''' A class drop shadow is added only without desktop composition; with it, WndProc handles the
    ''' frame through DWM.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            CheckAeroEnabled()

            Dim cp As CreateParams = MyBase.CreateParams
            If Not aeroEnabled Then
                cp.ClassStyle = cp.ClassStyle Or NativeConstants.CS_DROPSHADOW
                Return cp
            Else
                Return cp
            End If
        End Get
    End Property
    ''' <summary>
    ''' On non-client paint under composition it sets a DWM window attribute and extends the frame
    ''' one pixel into the bottom of the client area.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case NativeConstants.WM_NCPAINT
                Dim val As Integer = 2
                If aeroEnabled Then
                    DwmSetWindowAttribute(Me.Handle, 2, val, 4)
                    Dim m_Margins As MARGINS = New MARGINS()

                    m_Margins.bottomHeight = 1
                    m_Margins.leftWidth = 0
                    m_Margins.rightWidth = 0
                    m_Margins.topHeight = 0

                    DwmExtendFrameIntoClientArea(Me.Handle, m_Margins)

                End If
        End Select
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Composition is only queried on NT version 6 or later; anything else counts as not
    ''' composited.
    ''' </summary>
    Private Sub CheckAeroEnabled()
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6 Then
            Dim enabled As Integer = 0
            Dim response As Integer = DwmIsCompositionEnabled(enabled)
            aeroEnabled = (enabled = 1)
        Else
            aeroEnabled = False
        End If
    End Sub

    Private Sub Dialog_StoreRenamePreset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub


#End Region


End Class
