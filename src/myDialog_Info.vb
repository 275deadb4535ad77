' A borderless message dialog that stands in for MsgBox. MyMsgBox sets the font, text and
' behaviour flags, sizes the form around TB_Info, and lays out OK, Cancle, Yes and No for the
' requested style. It then shows the form modally and returns DialogResult cast to MsgBoxResult.
' The Verhalten field is stored per call and read later by the key handler. The mouse handlers
' share MouseButton and CurrentPosition to drag the window. CreateParams calls CheckAeroEnabled
' before WndProc reads its flag, and together they pick either a class drop shadow or a
' DWM-extended frame.
Imports LANREVIO.NativeStructs

Public Class myDialog_Info
  Inherits MyDialog
  ''' <summary>
  ''' Flag values are powers of two, so callers combine them with Or and the code tests them with
  ''' And; DoNothing (0) means no flag is set.
  ''' </summary>
  Enum eVerhalten
    DoNothing = 0
    DoNotShowCloseButton = 1
    DoNotEscape = 2
    ShowError = 4
  End Enum

  ''' <summary>
  ''' Overwritten by each MyMsgBox call and read later by Key, so Escape handling follows the most
  ''' recent call.
  ''' </summary>
  Private Verhalten As eVerhalten

  Public Property FontName As String
        Get
            Return Me.TB_Info.Font.Name
        End Get
        Set(Value As String)
            ' Keeps the current size and unit but always resets the style to Regular; FontSize
            ' below does the same.
            TB_Info.Font = New Font(Value, Me.TB_Info.Font.Size, FontStyle.Regular, Me.TB_Info.Font.Unit)

        End Set
    End Property
    Public Property FontSize As Single
        Get
            Return Me.TB_Info.Font.Size
        End Get
        Set(Value As Single)
            TB_Info.Font = New Font(Me.TB_Info.Font.Name, Value, FontStyle.Regular, Me.TB_Info.Font.Unit)

        End Set
    End Property
    Public Function MyMsgBox(Text As String, Format As MsgBoxStyle, HeaderName As String, Optional Behaivour As eVerhalten = eVerhalten.DoNothing, Optional FontName As String = "Segoe UI", Optional FontSize As Single = 12, Optional SizeType As String = "px") As MsgBoxResult
        ' An empty FontName keeps the current font. Otherwise the size is taken in pixels, so the
        ' default 12 means 12 px.
        If FontName <> "" Then
            TB_Info.Font = New Font(FontName, FontSize, FontStyle.Regular, GraphicsUnit.Pixel)
    End If

    Verhalten = Behaivour
        TB_Info.Text = vbCrLf & Text & vbCrLf & vbCrLf
        ' For example, with TB_Info 300x100 and a 30 px close button, the form becomes 350x190, or
        ' 320x190 when the close button is hidden.
        If (Verhalten And eVerhalten.DoNotShowCloseButton) > 0 Then
            Me.Size = New Size(TB_Info.Size.Width + 20, TB_Info.Size.Height + 90)
        Else
            Me.Size = New Size(TB_Info.Size.Width + 20 + Me.B_CloseB.Width, TB_Info.Size.Height + 90)
        End If
        ' Only these three styles are laid out. Any other style leaves the buttons as a previous
        ' call set them. Every button row sits at TB_Info height plus TB_Info.Location.X plus 30.
        Select Case Format
            Case MsgBoxStyle.OkOnly
                OK.Size = New Size(Me.Size.Width - 20, OK.Size.Height)
                OK.Location = New Point(OK.Location.X, TB_Info.Size.Height + TB_Info.Location.X + 30)
                OK.Show()
                Cancle.Hide()
                Yes.Hide()
                No.Hide()
            Case MsgBoxStyle.OkCancel
                ' The form is split in halves. For width 350, each button is 350/2-15 = 160 wide,
                ' and Cancle starts at x = 180.
                OK.Size = New Size(Me.Size.Width / 2 - 15, OK.Size.Height)
                OK.Location = New Point(OK.Location.X, TB_Info.Size.Height + TB_Info.Location.X + 30)
                Cancle.Size = New Size(Me.Size.Width / 2 - 15, Cancle.Size.Height)
                Cancle.Location = New Point(Me.Size.Width / 2 + 5, TB_Info.Size.Height + TB_Info.Location.X + 30)
                OK.Show()
                Cancle.Show()
                Yes.Hide()
                No.Hide()
            Case MsgBoxStyle.YesNoCancel
                Yes.Text = "Yes"
                ' The form is split in thirds, and the Double results round when converted. For
                ' width 350, each button is about 102 wide, No starts at about 122, and Cancle
                ' starts at about 238.
                Yes.Size = New Size(Me.Size.Width / 3 - 15, OK.Size.Height)
                Yes.Location = New Point(OK.Location.X, TB_Info.Size.Height + TB_Info.Location.X + 30)
                No.Text = "No"
                No.Size = New Size(Me.Size.Width / 3 - 15, OK.Size.Height)
                No.Location = New Point(Me.Size.Width / 3 + 5, TB_Info.Size.Height + TB_Info.Location.X + 30)
                Cancle.Size = New Size(Me.Size.Width / 3 - 15, Cancle.Size.Height)
                Cancle.Location = New Point(2 * Me.Size.Width / 3 + 5, TB_Info.Size.Height + TB_Info.Location.X + 30)
                Cancle.Show()
                Yes.Show()
                No.Show()
                OK.Hide()
        End Select
        If (Verhalten And eVerhalten.DoNotShowCloseButton) > 0 Then
            Me.B_CloseB.Visible = False
        Else
            B_CloseB.Show()
            ' Right-aligns the close button 2 px inside the form's right edge, using the width
            ' chosen above.
            B_CloseB.Location = New Point(Me.Size.Width - B_CloseB.Size.Width - 2, B_CloseB.Location.Y)
        End If
        L_Title.Text = HeaderName
        ' When the form is already visible, no second ShowDialog happens and the current
        ' DialogResult is returned at once. The cast works because DialogResult and MsgBoxResult
        ' share numeric values, for example OK=1 and Cancel=2.
        If Me.Visible = False Then Me.ShowDialog()
        Return CType(Me.DialogResult, MsgBoxResult)
    End Function
    Private Sub CloseB_Click(sender As Object, e As EventArgs)
        Me.Hide()

    End Sub
    Protected Overrides Sub OnPaintBackground(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        ' The rectangle is shrunk by one pixel so that DrawRectangle's right and bottom edges stay
        ' inside the client area.
        Dim aFormRect As New Rectangle(0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        Using aPen As New Pen(Color.FromArgb(100, 60, 20))
            e.Graphics.DrawRectangle(aPen, aFormRect)
        End Using
    End Sub
    Private Sub OnMouseDown(ByVal Sender As Object,
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, TB_Info.MouseDown

        ' Stores the grab offset. When the sender is a Label, its location is added so the offset
        ' is in form coordinates.
        Me.MouseButton = e.Button

        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With

    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object,
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, TB_Info.MouseMove
        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                ' Keeps the grab point under the cursor. For example, grabbed at (40,10) with the
                ' cursor at (500,300), the form moves to Left 460, Top 290.
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X

            Case Windows.Forms.MouseButtons.None
                Return
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object,
                                  ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, TB_Info.MouseUp
        Me.MouseButton = Windows.Forms.MouseButtons.None
    End Sub
    ''' <summary>
    ''' Enter on any button returns OK, even when Cancle, Yes or No has focus. Setting DialogResult
    ''' closes the modal dialog.
    ''' </summary>
    Private Sub Key(sender As Object, e As KeyEventArgs) Handles OK.KeyDown, Cancle.KeyDown, Yes.KeyDown, No.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.DialogResult = DialogResult.OK
        End If
        If (Verhalten And eVerhalten.DoNotEscape) = 0 Then
            If e.KeyCode = Keys.Escape Then
                Me.DialogResult = DialogResult.Cancel
            End If
        End If
    End Sub

    Private aeroEnabled As Boolean                                    ' variable for checking, if aero is enabled

  Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
    Get
      ' CreateParams is read when the window handle is created, so aeroEnabled is set here before
      ' WndProc checks it.
      CheckAeroEnabled()

      Dim cp As CreateParams = MyBase.CreateParams
      If Not aeroEnabled Then
        ' The class drop shadow is added only when desktop composition is off.
        cp.ClassStyle = cp.ClassStyle Or NativeConstants.CS_DROPSHADOW
        Return cp
      Else
        Return cp
      End If
    End Get
  End Property

  Protected Overrides Sub WndProc(ByRef m As Message)
    Select Case m.Msg
      Case NativeConstants.WM_NCPAINT
        ' With composition on, each non-client paint sets a DWM attribute and extends the frame
        ' one pixel into the bottom of the client area. The message still goes on to the base
        ' handler.
        Dim val As Integer = 2
        If aeroEnabled Then
          NativeMethods.DwmSetWindowAttribute(Me.Handle, 2, val, 4)
          Dim m_aeroMargins As New MARGINS
          m_aeroMargins = New MARGINS() With {.bottomHeight = 1,
                                              .leftWidth = 0,
                                              .rightWidth = 0,
                                              .topHeight = 0}
          NativeMethods.DwmExtendFrameIntoClientArea(Me.Handle, m_aeroMargins)
        End If

    End Select

    MyBase.WndProc(m)
  End Sub

  Private Sub CheckAeroEnabled()
    ' DWM composition is queried only on NT version 6 or later. Everywhere else the flag stays
    ' false.
    If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6 Then
      Dim enabled As Integer = 0
      Dim response As Integer = NativeMethods.DwmIsCompositionEnabled(enabled)
      aeroEnabled = (enabled = 1)
    Else
      aeroEnabled = False
    End If
  End Sub
    Private Sub myDialog_Info_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen

    End Sub
End Class
