' Base dialog with its own painted title strip and one-pixel border, moved by dragging the form or
' its title label with the left button. The mouse handlers share CurrentPosition and MouseButton:
' a press records where in the form it was grabbed. Each move with the left button then keeps that
' point under the cursor, and release ends the drag. On load the form is centred on its screen and
' the close button is placed below the title strip's right end.
Imports System.Runtime.InteropServices

Public Class MyDialog
    Public CurrentPosition As New Point
    Public MouseButton As MouseButtons = MouseButtons.None
    Private Sub CloseB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_CloseB.Click
        Me.Hide()
    End Sub
    '' ´Paint Events
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        'The OS will send a OnPaint Event
        MyBase.OnPaint(e)
        Dim MyRect As Rectangle
        ' 30 pixels high across the client width minus one, matching the border drawn in
        ' OnPaintBackground.
        MyRect = New Rectangle(0, 0, Me.ClientSize.Width - 1, 30)
        Using TitleBrush As New SolidBrush(Color.FromArgb(100, 60, 20))
            e.Graphics.FillRectangle(TitleBrush, MyRect)
        End Using
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        'The OS will send a Paint Event
        MyBase.OnPaintBackground(e)
        Dim MyRect As Rectangle
        ' Width and height are reduced by one because DrawRectangle with a one-pixel pen covers
        ' Width + 1 pixels; e.g. a 400 x 300 client gives edges on pixels 0 and 399, 0 and 299,
        ' all inside the client.
        MyRect = New Rectangle(0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        Using BorderPen As New Pen(Color.FromArgb(100, 60, 20))
            e.Graphics.DrawRectangle(BorderPen, MyRect)
        End Using

    End Sub

    ''' <summary>
    ''' The grab point is stored in form client coordinates: a press on L_Title adds the label's
    ''' Location to its local e.X/e.Y. For example, grabbing the label at (5, 3) when it sits at
    ''' (10, 4) stores (15, 7).
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles L_Title.MouseDown, Me.MouseDown
        MouseButton = e.Button
        CurrentPosition.X = e.X
        CurrentPosition.Y = e.Y
        If TypeOf Sender Is Label Then
            CurrentPosition.X += Me.L_Title.Location.X
            CurrentPosition.Y += Me.L_Title.Location.Y
        End If
    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles L_Title.MouseMove, Me.MouseMove

        Select Case MouseButton
            Case MouseButtons.Left
                ' Screen cursor minus grab point gives the new top-left, e.g. cursor (500, 300)
                ' with grab point (15, 7) moves the form to Left 485, Top 293; other buttons move
                ' nothing.
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
            Case Else
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles L_Title.MouseUp, Me.MouseUp
        MouseButton = MouseButtons.None
    End Sub

    ''' <summary>
    ''' Enter sets DialogResult to OK, which ends a modal ShowDialog; Escape sets Cancel and also
    ''' hides the form, so a non-modal show closes too.
    ''' </summary>
    Private Sub Key(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Hide()
        End If
    End Sub

    Private aeroEnabled As Boolean

    ''' <summary>
    ''' Refreshes aeroEnabled each time the creation parameters are read and adds the drop-shadow
    ''' class style only when composition is off.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            CheckAeroEnabled()
            Dim cp As CreateParams = MyBase.CreateParams
            If ((Not Me.aeroEnabled)) Then
                cp.ClassStyle = cp.ClassStyle Or NativeConstants.CS_DROPSHADOW
                Return cp
            Else
                Return cp
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only WM_NCPAINT gets extra DWM work, and only while aeroEnabled holds; here the frame is
    ''' extended one pixel at the bottom, where the main form uses the top.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case (m.Msg)
            Case NativeConstants.WM_NCPAINT
                Dim Value As Integer
                Value = 2
                If (Not Me.aeroEnabled) Then
                Else
                    NativeMethods.DwmSetWindowAttribute(Me.Handle, 2, Value, 4)
                    Dim margins As NativeStructs.MARGINS = New NativeStructs.MARGINS
                    margins.bottomHeight = 1
                    margins.leftWidth = 0
                    margins.rightWidth = 0
                    margins.topHeight = 0
                    NativeMethods.DwmExtendFrameIntoClientArea(Me.Handle, margins)
                End If
                Exit Select
        End Select
        MyBase.WndProc(m)
    End Sub

    Private Sub CheckAeroEnabled()
        If (Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6) Then
            Dim enabled As Integer = 0
            Dim response As Integer = NativeMethods.DwmIsCompositionEnabled(enabled)
            Me.aeroEnabled = (enabled = 1)
        Else
            Me.aeroEnabled = False
        End If
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load is raised from MyBase.OnLoad in the override below, so centring runs before the
        ' close button is placed.
        CenterForm(Me)
    End Sub

    'Called if shown for 1. time
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Placed 26 pixels in from the client's right edge, just below the 30-pixel title strip;
        ' e.g. a client width of 400 puts it at x = 374.
        B_CloseB.Location = New Point(Me.ClientSize.Width - 1 - 25, 30)
    End Sub

    ' Summary:
    ' Center form to the screen, or on a parent
    ' Params:
    ' frm: the form to be centered
    ' parent: the parent window on which to center
    Public Shared Sub CenterForm(ByVal frm As Form, Optional ByVal parent As Form = Nothing)
        ' With a parent, the form is centred over the parent's client area in screen coordinates;
        ' without one, over the working area of the screen holding the form's current top-left
        ' corner. Integer division rounds down, e.g. a 1920 x 1040 working area at (0, 0) and a
        ' 400 x 300 form give (760, 370). A form larger than the area gets a negative offset and
        ' overhangs on both sides.
        Dim rect As Rectangle   'Workarea is working area of the screen
        If Not parent Is Nothing Then
            rect = parent.RectangleToScreen(parent.ClientRectangle)
        Else
            rect = Screen.FromPoint(frm.Location).WorkingArea
        End If
        Dim x As Integer = rect.Left + (rect.Width - frm.Width) \ 2
        Dim y As Integer = rect.Top + (rect.Height - frm.Height) \ 2
        frm.Location = New Point(x, y)
    End Sub

End Class
