''' <summary>
''' Shows a small draggable popup with three actions, rename, reset name and reset all, for the
''' overview control. Open shows the form, then fixes its size at 94 by 70, with DoNotFire raised.
''' Each button hides the popup and passes the matching eKontextEvent to
''' Main.UC_Overview1.Rename_Event, which carries out the action.
''' </summary>
Public Class PU_Rename
    Inherits MyForm

    Private CurrentPosition As New Point
    Private MouseButton As MouseButtons = MouseButtons.None

    Public Sub Open()
        DoNotFire = True
        Show(False)
        Me.Size = New Size(94, 70)
        DoNotFire = False
    End Sub

    Private Sub CB_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
            MouseButton = e.Button
            CurrentPosition.X = e.X
            CurrentPosition.Y = e.Y
    End Sub
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
            Select Case MouseButton
                Case Windows.Forms.MouseButtons.Left
                    ' The form is moved by the cursor position minus the offset recorded on
                    ' mouse-down.
                    Me.Top = Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                    Me.Left = Windows.Forms.Cursor.Position.X - CurrentPosition.X
                Case Windows.Forms.MouseButtons.None
                    Exit Sub
            End Select
    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
            MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    Event E_Clear_All_Settings()
    ''' <summary>
    ''' As a Byte enum, eRename is 0, eResetName is 1 and eResetAll is 2.
    ''' </summary>
    Enum eKontextEvent As Byte
        eRename
        eResetName
        eResetAll
    End Enum

    Private Sub Buttons_Click(sender As Object, e As System.EventArgs) Handles B_Rename.Click, B_Reset_Name.Click, B_Reset_All.Click
        ' The popup hides before the event is dispatched, so it is already closed while the
        ' overview handles the action.
        Me.Hide()
        If sender Is B_Rename Then
            Main.UC_Overview1.Rename_Event(eKontextEvent.eRename)
        ElseIf sender Is B_Reset_Name Then
            Main.UC_Overview1.Rename_Event(eKontextEvent.eResetName)
        ElseIf sender Is B_Reset_All Then
            Main.UC_Overview1.Rename_Event(eKontextEvent.eResetAll)
        End If
    End Sub
End Class
