''' <summary>
''' Owner-drawn WinForms controls that replace the standard look of labels, check boxes, radio
''' buttons, group boxes and buttons, plus a numeric text box and a track bar that can be set from
''' code without raising its own event. The check box, radio button and button empty Text before
''' painting and draw a separate MyText string themselves, placed by measuring it with
''' TextRenderer.MeasureText. MyButton keeps its own Normal/Hot/Pressed state, updated by its mouse
''' overrides. It picks every color from that state and from MyEnabled rather than Enabled. Its Gain
''' and EQ styles add small on/off boxes whose state comes from the channel or EQ objects assigned
''' to it. MyTextBox keeps a Double clamped to MyMin..MyMax and shown in MyFormat, while MyCheckBox
''' can route a click through a password check before flipping Checked again.
''' </summary>
Public Class MyLabel
    Inherits Label
    Public Format As Boolean = True
    ''' <summary>
    ''' Backing field of BorderColor; both the field and the property read and write the same value.
    ''' </summary>
    Public MyBorderColor As Color = Color.DarkGray
    Public Property BorderColor As System.Drawing.Color
        Get
            Return MyBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBorderColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Paints everything itself without calling the base paint: a one-pixel border, the background
    ''' inside it, then Text centered on the control.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Textsize As Size = TextRenderer.MeasureText(Text, Font)
        Dim Rect As System.Drawing.Rectangle
        Dim RectText As System.Drawing.Rectangle = e.ClipRectangle

        Rect = ClientRectangle

        ' The border follows e.ClipRectangle, the area being repainted, while the fill below uses
        ' the client area.
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, BorderColor, ButtonBorderStyle.Solid)

        ' Insets the fill by one pixel on every side so it does not cover the border; a 100 by 20
        ' label is filled at (1,1) with size 98 by 18.
        Rect.X += 1
        Rect.Y += 1
        Rect.Width -= 2
        Rect.Height -= 2

        Using BackBrush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(BackBrush, Rect)
        End Using

        ' The division gives a Double, and storing it in the Integer field rounds half to even:
        ' width 100 and text width 41 give 29.5, stored as 30.
        RectText.X = (Width - Textsize.Width) / 2
        ' One pixel above true center, with the height grown by one to match; height 20 and text
        ' height 15 give 1.5, stored as 2.
        RectText.Y = (Height - Textsize.Height) / 2 - 1
        RectText.Width = Textsize.Width
        RectText.Height = Textsize.Height + 1
        Using TextBrush As New SolidBrush(ForeColor)
            e.Graphics.DrawString(Text, Font, TextBrush, RectText)
        End Using
    End Sub
End Class

''' <summary>
''' Check box whose caption comes from MyText and whose text color follows MyEnabled rather than
''' Enabled; clicks can pass through a password check.
''' </summary>
Public Class MyCheckBox
    Inherits CheckBox
    Private MouseIsOver As Boolean
    Public _MyStyle As eMyCheckBoxStyle
    Public Enum eMyCheckBoxStyle
        Standard
        OK
    End Enum
    ''' <summary>
    ''' In this class it only chooses the text color in OnPaint; it does not block input.
    ''' </summary>
    Private _MyEnabled As Boolean
    ''' <summary>
    ''' When True, OnClick asks Handle_Password before flipping Checked once more.
    ''' </summary>
    Private _MyCheckPW As Boolean
    Public L_MyText As String

    Public Sub New()
        ' Standard-Konstruktor
        MyBase.New()
    End Sub

    Public Property MyCheckPW As Boolean
        Get
            Return _MyCheckPW
        End Get
        Set(ByVal value As Boolean)
            _MyCheckPW = value
        End Set
    End Property

    Public Property MyEnabled As Boolean
        Get
            Return _MyEnabled
        End Get
        Set(ByVal value As Boolean)
            _MyEnabled = value
        End Set
    End Property

    Public Property MyStyle As eMyCheckBoxStyle
        Get
            Return _MyStyle
        End Get
        Set(ByVal value As eMyCheckBoxStyle)
            _MyStyle = value
        End Set
    End Property

    Public Property MyText As String
        Get
            Return L_MyText
        End Get
        Set(ByVal value As String)
            L_MyText = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Measured from MyText, not Text, because Text is emptied below.
        Dim Textsize As Size = TextRenderer.MeasureText(MyText, Font)
        Dim RectangleColoured As System.Drawing.Brush = Brushes.Green
        Dim Coordinates As System.Drawing.Point 'x und y werden als Koordination gespeichert
        Dim FontColour As Color


        ' Checked text is white and unchecked text uses ForeColor; either becomes DimGray when
        ' MyEnabled is False. IIf returns Object, which is converted back to Color here.
        If Checked Then
            FontColour = IIf(_MyEnabled, Color.White, Color.DimGray)
        Else
            FontColour = IIf(_MyEnabled, ForeColor, Color.DimGray)
        End If

        ' Emptying Text lets the base paint draw the box and check state with no caption, so only
        ' MyText appears.
        Text = ""
        MyBase.OnPaint(e)

        ' For MiddleLeft the X coordinate stays 0, so the text starts at the left edge; every
        ' other alignment centers it horizontally.
        If (TextAlign = System.Drawing.ContentAlignment.MiddleLeft) Then
            Coordinates.Y = (Height - Textsize.Height) / 2
        Else
            Coordinates.X = (Width - Textsize.Width) / 2
            Coordinates.Y = (Height - Textsize.Height) / 2
        End If
        TextRenderer.DrawText(e.Graphics, L_MyText, Font, Coordinates, FontColour)

        Select Case MyStyle
            Case eMyCheckBoxStyle.Standard
            Case eMyCheckBoxStyle.OK

        End Select

    End Sub

    Private Sub MyCheckBox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        MouseIsOver = True
    End Sub
    Private Sub MyCheckBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        MouseIsOver = False
    End Sub
    ''' <summary>
    ''' The base click runs first, which flips Checked when AutoCheck is on. With MyCheckPW set and
    ''' Skip_OnClick False, a False result from Handle_Password returns at once, leaving Checked as
    ''' the base click set it and Skip_OnClick unchanged; otherwise Checked is flipped once more.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        If _MyCheckPW = True And Main.UC_Overview1.Skip_OnClick = False Then
            If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) = False Then Return
            Checked = Not Checked
        End If
        ' Cleared after each click that reaches this line, so a True value bypasses the password
        ' path for a single click.
        Main.UC_Overview1.Skip_OnClick = False
    End Sub

End Class


''' <summary>
''' Button drawn like a flat label: background fill, a border only while the pointer is over it, and
''' Text centered.
''' </summary>
Public Class MyLabel2
    Inherits Button
    Public Format As Boolean = True
    Public MyBorderColor As Color = Color.DarkGray
    Private _MyText As String

    Public Property MyText As String
        Get
            Return _MyText
        End Get
        Set(ByVal value As String)
            _MyText = value
        End Set
    End Property


    Private MouseInForm As Boolean
    Private MouseButtonPressed As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property BorderColor As System.Drawing.Color
        Get
            Return MyBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBorderColor = Value
        End Set
    End Property
    ''' <summary>
    ''' The base Button paint is not called, so the standard button face is never drawn.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Textsize As Size = TextRenderer.MeasureText(Text, Font)
        Dim Rect As System.Drawing.Rectangle
        Dim RectText As System.Drawing.Rectangle = e.ClipRectangle

        Rect = ClientRectangle

        Using BackBrush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(BackBrush, Rect)
        End Using

        ' MouseInForm is set by the enter and leave handlers below, so the border shows only on
        ' hover.
        If MouseInForm Then
            ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, BorderColor, ButtonBorderStyle.Solid)
        End If

        ' Centered with one extra pixel to the right: width 80 and text width 30 give 25 + 1 = 26.
        RectText.X = (Width - Textsize.Width) / 2 + 1
        RectText.Y = (Height - Textsize.Height) / 2 - 1
        RectText.Width = Textsize.Width
        RectText.Height = Textsize.Height + 1
        ' MiddleLeft replaces the centered X with a fixed 3-pixel margin.
        If TextAlign = System.Drawing.ContentAlignment.MiddleLeft Then
            RectText.X = 3
        End If

        ' Goes by Enabled, so a disabled button shows gray text.
        If Enabled Then
            TextRenderer.DrawText(e.Graphics, Text, Font, RectText, ForeColor)
        Else
            TextRenderer.DrawText(e.Graphics, Text, Font, RectText, Color.Gray)
        End If
    End Sub
    ''' <summary>
    ''' Hover changes BackColor itself, so any BackColor set at design time is replaced by Gainsboro
    ''' on enter and White on leave.
    ''' </summary>
    Private Sub Me_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        MouseInForm = True
        BackColor = Color.Gainsboro
        Invalidate()
    End Sub

    Private Sub Me_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        MouseInForm = False
        BackColor = Color.White
        Invalidate()
    End Sub

    Private Sub Me_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        MouseButtonPressed = True
        Invalidate()
    End Sub
    Private Sub Me_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        MouseButtonPressed = False
        Invalidate()
    End Sub
End Class

Public Class MyGroupBox
    Inherits GroupBox
    ''' <summary>
    ''' The base GroupBox paint is skipped, so neither the frame nor the caption is drawn; only the
    ''' repaint area is filled with BackColor.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Using BackBrush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(BackBrush, e.ClipRectangle)
        End Using
    End Sub
End Class

''' <summary>
''' Radio button whose caption comes from MyText, drawn near the top and centered horizontally.
''' </summary>
Public Class MyRadioButton
    Inherits RadioButton
    Public MyStyle As eMyCheckBoxStyle
    Public Enum eMyCheckBoxStyle
        Standard
        OK
    End Enum
    Private _MyCheckPW As Boolean
    Public L_MyText As String

    Public Property MyCheckPW As Boolean
        Get
            Return _MyCheckPW
        End Get
        Set(ByVal value As Boolean)
            _MyCheckPW = value
        End Set
    End Property

    Public Property Style As eMyCheckBoxStyle
        Get
            Return MyStyle
        End Get
        Set(ByVal value As eMyCheckBoxStyle)
            MyStyle = value
        End Set
    End Property

    Public Property MyText As String
        Get
            Return L_MyText
        End Get
        Set(ByVal value As String)
            L_MyText = value
            ' Repaints at once, because the visible caption comes only from MyText.
            Invalidate()
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Textsize As Size = TextRenderer.MeasureText(MyText, Font)
        Dim RectangleColoured As System.Drawing.Brush = Brushes.Green
        Dim Coordinates As System.Drawing.Point 'x und y werden als Koordination gespeichert
        Dim x, y As Integer
        Dim FontColour As Color


        ' Enabled checked text is white, enabled unchecked text black, and disabled text DimGray
        ' whatever the check state.
        If Enabled Then
            FontColour = IIf(Checked, Color.White, Color.Black)
        Else
            FontColour = Color.DimGray
        End If

        ' As in MyCheckBox, Text is emptied so the base paint draws no caption.
        Text = ""
        MyBase.OnPaint(e)

        x = 2
        y = 6

        ' The top is fixed at 6 pixels and X is centered: width 60 and text width 25 give 17.5,
        ' stored as 18.
        Coordinates.Y = y
        Coordinates.X = (Width - Textsize.Width) / 2
        TextRenderer.DrawText(e.Graphics, L_MyText, Font, Coordinates, FontColour)

        Select Case Style
            Case eMyCheckBoxStyle.Standard
            Case eMyCheckBoxStyle.OK

        End Select


    End Sub
End Class


''' <summary>
''' Button painted entirely by hand in one of five styles, with colors chosen from its own pointer
''' state and MyEnabled.
''' </summary>
Public Class MyButton
    Inherits Button
    ''' <summary>
    ''' Number of EQ boxes drawn in the EQ style, numbered 1 to NrOfEQ; the EQ arrays must hold
    ''' indices up to this value, and the labels are single digits only up to 9.
    ''' </summary>
    Public NrOfEQ As Byte = 5
    Public MyStyle As eMyButtonStyle
    Enum eMyButtonStyle
        Gain
        Standard
        EQ
        Link
        InOrChSelect
    End Enum
    Private L_Channel As Class_Channel = Nothing
    Private L_FilterAndEQ As Class_ChannelFilterAndEQ
    Private L_InputEQ As Class_InputEQ
    Private _MyEnabled As Boolean
    Private L_MyText As String
    ''' <summary>
    ''' Starts as Nothing, which is Color.Empty for a Color.
    ''' </summary>
    Private _MySpecialTextColor As Color = Nothing
    Private _MySpecialBrush As Brush = Brushes.OliveDrab
    Private _MySpecialColor As Color = Color.OliveDrab
    Private _MySpecialColorEQandP As Color = Color.OliveDrab
    ''' <summary>
    ''' Cached brush for _MySpecialColorEQandP, rebuilt by Get_Special_Text_and_Rect_Colors when
    ''' that color changes.
    ''' </summary>
    Private _BrushEQandP As SolidBrush
    Private _MyCheckPW As Boolean

    ''' <summary>
    ''' Results of the color choices: MyOnPaint sets NormalTextColor, and
    ''' Get_Special_Text_and_Rect_Colors sets SpecialTextColor and SpecialRectColor; OnPaint reads
    ''' them right after each call.
    ''' </summary>
    Private NormalTextColor, SpecialTextColor As Color
    Private SpecialRectColor As Brush = Brushes.Green

    ''' <summary>
    ''' Pointer state kept by the mouse overrides; only Normal, Hot and Pressed are ever assigned.
    ''' </summary>
    Private state As System.Windows.Forms.VisualStyles.PushButtonState = VisualStyles.PushButtonState.Normal
    Sub New()
        MyBase.New()
    End Sub
    Public Property MyCheckPW As Boolean
        Get
            Return _MyCheckPW
        End Get
        Set(ByVal value As Boolean)
            _MyCheckPW = value
        End Set
    End Property

    Public Property Style As eMyButtonStyle
        Get
            Return MyStyle
        End Get
        Set(ByVal value As eMyButtonStyle)
            MyStyle = value
        End Set
    End Property

    Public Property MyText As String
        Get
            Return L_MyText
        End Get
        Set(ByVal value As String)
            L_MyText = value
            Invalidate()
        End Set
    End Property

    Public Property FilterAndEQ As Class_ChannelFilterAndEQ
        Get
            Return L_FilterAndEQ
        End Get
        Set(ByVal Value As Class_ChannelFilterAndEQ)
            L_FilterAndEQ = Value
        End Set
    End Property

    Public Property InputEQ As Class_InputEQ
        Get
            Return L_InputEQ
        End Get
        Set(ByVal Value As Class_InputEQ)
            L_InputEQ = Value
        End Set
    End Property

    Public Property Channel As Class_Channel
        Get
            Return L_Channel
        End Get
        Set(ByVal value As Class_Channel)
            L_Channel = value
        End Set
    End Property

    ''' <summary>
    ''' Drives every color choice in painting in place of Enabled; changing it repaints.
    ''' </summary>
    Public Property MyEnabled As Boolean
        Get
            Return _MyEnabled
        End Get
        Set(ByVal value As Boolean)
            _MyEnabled = value
            Invalidate()
        End Set
    End Property

    Public Property MySpecialBrush As Brush
        Get
            Return _MySpecialBrush
        End Get
        Set(ByVal value As Brush)
            _MySpecialBrush = value
        End Set
    End Property

    Public Property MySpecialTextColor As Color
        Get
            Return _MySpecialTextColor
        End Get
        Set(ByVal value As Color)
            _MySpecialTextColor = value
        End Set
    End Property

    Public Property MySpecialColor As Color
        Get
            Return _MySpecialColor
        End Get
        Set(ByVal value As Color)
            _MySpecialColor = value
        End Set
    End Property

    Public Property MySpecialColorEQandP As Color
        Get
            Return _MySpecialColorEQandP
        End Get
        Set(ByVal value As Color)
            _MySpecialColorEQandP = value
        End Set
    End Property


    ''' <summary>
    ''' Chooses the box and text colors for one on/off indicator from OnOff, the pointer state and
    ''' MyEnabled, and leaves them in SpecialRectColor and SpecialTextColor for the caller.
    ''' </summary>
    Private Sub Get_Special_Text_and_Rect_Colors(ByVal OnOff As Boolean)

        ' The brush is recreated only when missing or when MySpecialColorEQandP has changed, and
        ' the old one is disposed first, so a brush stored in SpecialRectColor by an earlier call
        ' is only good until the next call.
        If _BrushEQandP Is Nothing OrElse _BrushEQandP.Color <> _MySpecialColorEQandP Then
            If _BrushEQandP IsNot Nothing Then _BrushEQandP.Dispose()
            _BrushEQandP = New SolidBrush(_MySpecialColorEQandP)
        End If
        Dim Brush_EQandP As Brush = _BrushEQandP

        ' Off: enabled boxes are DarkGray, Silver or LightGray for Normal, Hot and Pressed, with
        ' white text; disabled boxes are White, Silver or LightGray, with DimGray text.
        If OnOff = False Then
            If state = VisualStyles.PushButtonState.Normal Then
                SpecialRectColor = IIf(_MyEnabled, Brushes.DarkGray, Brushes.White)
                SpecialTextColor = IIf(_MyEnabled, Color.White, Color.DimGray)
            ElseIf state = VisualStyles.PushButtonState.Hot Then
                SpecialRectColor = IIf(_MyEnabled, Brushes.Silver, Brushes.Silver)
                SpecialTextColor = IIf(_MyEnabled, Color.White, Color.DimGray)
            ElseIf state = VisualStyles.PushButtonState.Pressed Then
                SpecialRectColor = IIf(_MyEnabled, Brushes.LightGray, Brushes.LightGray)
                SpecialTextColor = IIf(_MyEnabled, Color.White, Color.DimGray)
            End If
        Else
            ' On: enabled boxes use MySpecialColorEQandP in every state; disabled boxes are
            ' DarkGray, Gray or DarkGray; the text is white in all cases.
            If state = VisualStyles.PushButtonState.Normal Then
                SpecialRectColor = IIf(_MyEnabled, Brush_EQandP, Brushes.DarkGray)
                SpecialTextColor = IIf(_MyEnabled, Color.White, Color.White)
            ElseIf state = VisualStyles.PushButtonState.Hot Then
                SpecialRectColor = IIf(_MyEnabled, Brush_EQandP, Brushes.Gray)
                SpecialTextColor = IIf(_MyEnabled, Color.White, Color.White)
            ElseIf state = VisualStyles.PushButtonState.Pressed Then
                SpecialRectColor = IIf(_MyEnabled, Brush_EQandP, Brushes.DarkGray)
                SpecialTextColor = IIf(_MyEnabled, Color.White, Color.White)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the shared background and frame for every style and sets NormalTextColor; OnPaint then
    ''' draws text and boxes over it.
    ''' </summary>
    Private Sub MyOnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' One pixel smaller than the client area, because DrawRectangle covers Width + 1 by Height
        ' + 1 pixels, which keeps the right and bottom edges inside the control.
        Dim Rect As New Rectangle(0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        Dim c As Color
        Dim BorderWidth As Single

        ' Hintergrundfarbe festlegen
        If state = VisualStyles.PushButtonState.Normal Then
            ' Only the Normal state shows MySpecialColor, and only when MyEnabled is True; hovered
            ' and pressed buttons are Silver and LightGray whatever MyEnabled is.
            c = IIf(_MyEnabled, MySpecialColor, Color.White)
        ElseIf state = VisualStyles.PushButtonState.Hot Then
            c = IIf(_MyEnabled, Color.Silver, Color.Silver)
        ElseIf state = VisualStyles.PushButtonState.Pressed Then
            c = IIf(_MyEnabled, Color.LightGray, Color.LightGray)
        End If

        If state = VisualStyles.PushButtonState.Normal Then
            ' Text is white when MyEnabled is True and DimGray otherwise, the same in all three
            ' states.
            NormalTextColor = IIf(_MyEnabled, Color.White, Color.DimGray)
        ElseIf state = VisualStyles.PushButtonState.Hot Then
            NormalTextColor = IIf(_MyEnabled, Color.White, Color.DimGray)
        ElseIf state = VisualStyles.PushButtonState.Pressed Then
            NormalTextColor = IIf(_MyEnabled, Color.White, Color.DimGray)
        End If

        ' Color.Empty, the field's starting value, has the Name "0", so this test replaces
        ' NormalTextColor only once a text color has been assigned.
        If MySpecialTextColor.Name <> "0" Then
            NormalTextColor = MySpecialTextColor
        End If

        ' Special-Button
        If _MyEnabled = True Then
            ' A 3-pixel frame when MyEnabled is True and a 1-pixel frame otherwise; the pen color
            ' comes from FlatAppearance.BorderColor.
            BorderWidth = 3
        Else
            BorderWidth = 1
        End If

        e.Graphics.Clear(c)
        Using BorderPen As New System.Drawing.Pen(Me.FlatAppearance.BorderColor, BorderWidth)
            e.Graphics.DrawRectangle(BorderPen, Rect)
        End Using

    End Sub

    ''' <summary>
    ''' Each style empties Text and calls MyOnPaint; the base Button paint is never called, so all
    ''' visible text comes from MyText or from the fixed labels drawn here.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Textsize As Size = TextRenderer.MeasureText(MyText, Font)
        Dim RectWithColor As New Rectangle
        Dim RectText As New Point
        Dim RectX, RectY As Integer

        Select Case MyStyle
            Case eMyButtonStyle.Gain
                Text = ""
                MyOnPaint(e)
                RectX = 2
                RectY = 6
                RectText.Y = RectY
                ' The literal "0 dB" marks neutral gain: any other text gets a colored 54 by 15
                ' bar at X 15 in the on colors.
                If L_MyText <> "0 dB" Then
                    Get_Special_Text_and_Rect_Colors(True)
                    RectWithColor.X = 15
                    RectWithColor.Y = RectY
                    RectWithColor.Width = 54
                    RectWithColor.Height = 15
                    e.Graphics.FillRectangle(SpecialRectColor, RectWithColor)
                End If
                ' Centers the text in the area to the right of the 15-pixel phase box: width 70
                ' and text width 30 give 12.5, rounded half to even to 12, plus 15 gives X 27.
                RectText.X = (Width - 15 - Textsize.Width) / 2 + 15
                ' A disabled non-neutral bar is DarkGray, so its text turns white. Neutral text is
                ' white on a non-white BackColor, DimGray on white, and DimGray when disabled.
                ' Enabled non-neutral text keeps NormalTextColor from MyOnPaint.
                If L_MyText <> "0 dB" And _MyEnabled = False Then
                    NormalTextColor = Color.White
                ElseIf L_MyText = "0 dB" And _MyEnabled = True Then
                    If BackColor <> Color.White Then
                        NormalTextColor = Color.White
                    Else
                        NormalTextColor = Color.DimGray
                    End If
                ElseIf L_MyText = "0 dB" And _MyEnabled = False Then
                    NormalTextColor = Color.DimGray
                End If
                TextRenderer.DrawText(e.Graphics, L_MyText, Font, RectText, NormalTextColor)

                ' With a channel assigned, an 11 by 15 phase box at X 4, labeled P, shows the on
                ' colors when PhaseValue converts to True.
                If IsNothing(Channel) = False Then
                    Get_Special_Text_and_Rect_Colors(L_Channel.PhaseValue)
                    RectWithColor.X = 4
                    RectWithColor.Y = RectY
                    RectWithColor.Width = 11
                    RectWithColor.Height = 15
                    e.Graphics.FillRectangle(SpecialRectColor, RectWithColor)
                    RectText.X = 3
                    RectText.Y = RectY
                    TextRenderer.DrawText(e.Graphics, "P", Font, RectText, SpecialTextColor)
                End If
            Case eMyButtonStyle.Standard
                Text = ""
                MyOnPaint(e)
                RectText.X = (Width - Textsize.Width) / 2
                RectText.Y = (Height - Textsize.Height) / 2
                TextRenderer.DrawText(e.Graphics, L_MyText, Font, RectText, NormalTextColor)
            ' Link and InOrChSelect draw MyText centered in ForeColor instead of NormalTextColor.
            Case eMyButtonStyle.Link
                Text = ""
                MyOnPaint(e)
                RectText.X = (Width - Textsize.Width) / 2
                RectText.Y = (Height - Textsize.Height) / 2
                TextRenderer.DrawText(e.Graphics, L_MyText, Font, RectText, ForeColor)
            Case eMyButtonStyle.InOrChSelect
                Text = ""
                MyOnPaint(e)
                RectText.X = (Width - Textsize.Width) / 2
                RectText.Y = (Height - Textsize.Height) / 2
                TextRenderer.DrawText(e.Graphics, L_MyText, Font, RectText, ForeColor)
            Case eMyButtonStyle.EQ
                Text = ""
                MyOnPaint(e)
                ' InputEQ wins when both sources are set; with neither, only the background and
                ' frame are painted.
                If IsNothing(InputEQ) = False Or IsNothing(FilterAndEQ) = False Then
                    For i As Integer = 1 To NrOfEQ
                        If IsNothing(InputEQ) = False Then
                            Get_Special_Text_and_Rect_Colors(InputEQ.A_InputEQ(i).EQOnOffChecked)
                        ElseIf IsNothing(FilterAndEQ) = False Then
                            Get_Special_Text_and_Rect_Colors(FilterAndEQ.A_FilterAndEQ(i).EQOnOffChecked)
                        End If
                        ' Boxes sit 10 pixels apart: for i = 3, RectX is 25, the box spans X 26 to
                        ' 35 and the label starts at X 24.
                        RectX = 5 + (i - 1) * 10
                        RectY = 6
                        RectWithColor.X = RectX + 1
                        RectWithColor.Y = RectY
                        RectWithColor.Width = 10
                        RectWithColor.Height = 15
                        e.Graphics.FillRectangle(SpecialRectColor, RectWithColor)
                        RectText.X = RectX - 1
                        RectText.Y = RectY
                        ' Chr(48 + i) is the digit character for i, so i = 1 gives "1".
                        TextRenderer.DrawText(e.Graphics, Chr(48 + i), Font, RectText, SpecialTextColor)
                    Next
                End If
        End Select
    End Sub


    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        state = VisualStyles.PushButtonState.Pressed
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        state = VisualStyles.PushButtonState.Hot
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        state = VisualStyles.PushButtonState.Normal
        Invalidate()
    End Sub

    ''' <summary>
    ''' Returns to Hot by calling OnMouseEnter, which also raises MouseEnter again to any
    ''' subscribers.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Dragging out with the left button held turns Pressed into Normal through OnMouseLeave,
        ' which also raises MouseLeave; dragging back in while Normal makes it Pressed again.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left _
            And Not ClientRectangle.Contains(e.Location) _
            And state = VisualStyles.PushButtonState.Pressed Then

            OnMouseLeave(e)
        ElseIf (e.Button And MouseButtons.Left) = MouseButtons.Left _
            And ClientRectangle.Contains(e.Location) _
            And state = VisualStyles.PushButtonState.Normal Then

            state = VisualStyles.PushButtonState.Pressed
            Invalidate()
        End If
    End Sub

End Class

''' <summary>
''' Text box holding a Double that is clamped to MyMin..MyMax and shown in MyFormat.
''' </summary>
Public Class MyTextBox
    Inherits TextBox
    ''' <summary>
    ''' Inclusive limits. Both start at 0, so until they are set every numeric entry is clamped to
    ''' 0.
    ''' </summary>
    Private L_MyMin As Double
    Private L_MyMax As Double
    Private L_MyStyle As eStyle
    Private L_MyFormat As String = "0.0"
    ''' <summary>
    ''' Step added or subtracted by Inc_Dec_Value.
    ''' </summary>
    Private L_MyIncrement As Double = 0.1
    Private L_MyValue As Double
    Dim BackupColor As Color = Color.LightGray

    Enum eStyle As Byte
        Standard
        ShortDelay
        LongDelay
    End Enum

    Sub New()
        ' Standard-Konstruktor
        MyBase.New()
    End Sub

    Public Property MyMin As Double
        Get
            Return L_MyMin
        End Get
        Set(ByVal value As Double)
            L_MyMin = value
        End Set
    End Property

    Public Property MyMax As Double
        Get
            Return L_MyMax
        End Get
        Set(ByVal value As Double)
            L_MyMax = value
        End Set
    End Property

    Public Property MyStyle As eStyle
        Get
            Return L_MyStyle
        End Get
        Set(ByVal value As eStyle)
            L_MyStyle = value
        End Set
    End Property

    Public Property MyFormat As String
        Get
            Return L_MyFormat
        End Get
        Set(ByVal value As String)
            L_MyFormat = value
        End Set
    End Property

    Public Property MyValue As Double
        Get
            Return L_MyValue
        End Get
        Set(ByVal value As Double)
            ' Stores the value without clamping it to MyMin..MyMax; the text shows it rounded to
            ' MyFormat.
            L_MyValue = value
            Text = GetText()
        End Set
    End Property

    Private Sub PlaceTextInBox(ByVal Value As Double)
        ' Text is only reassigned when it differs, which avoids a redundant TextChanged; the caret
        ' is then moved to the end.
        If Text <> Value.ToString(L_MyFormat) Then
            Text = Value.ToString(L_MyFormat)
        End If
        SelectionStart = TextLength + 1
    End Sub

    ''' <summary>
    ''' True only when Text is numeric and lies within MyMin..MyMax inclusive: with 0..10, "10"
    ''' passes while "10.1" and "abc" fail. Parsing follows the current culture.
    ''' </summary>
    Private Function Check_if_Text_is_in_Borders() As Boolean
        Dim a As Double
        Dim Return_ As Boolean

        If IsNumeric(Text) = True Then
            a = Convert.ToDouble(Text)
            If a >= L_MyMin And a <= L_MyMax Then
                Return_ = True
            Else

            End If
        Else

        End If
        Return Return_
    End Function

    ''' <summary>
    ''' Parses Text into the value, clamps it and rewrites Text in MyFormat; returns False and
    ''' changes nothing when Text is not numeric. With 0..10 and "0.0", "12" becomes 10 shown as
    ''' "10.0", while "3.14" keeps 3.14 as the value but shows "3.1".
    ''' </summary>
    Private Function Set_Value_In_Borders() As Boolean
        Dim Return_ As Boolean = False

        If IsNumeric(Text) = True Then
            L_MyValue = Convert.ToDouble(Text)
            If L_MyValue < L_MyMin Then
                L_MyValue = L_MyMin
                PlaceTextInBox(L_MyMin)
            ElseIf L_MyValue <= L_MyMax Then
                PlaceTextInBox(L_MyValue)
            Else
                L_MyValue = L_MyMax
                PlaceTextInBox(L_MyMax)
            End If
            Return_ = True
        Else
            Return_ = False
        End If
        Return Return_
    End Function

    Private Sub MyTextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
    End Sub

    Private Function GetValue() As Double
        ' Throws FormatException when Text is not a number, unlike the IsNumeric checks elsewhere.
        Return Convert.ToDouble(Text)
    End Function

    Private Function GetText() As String
        Return L_MyValue.ToString(L_MyFormat)
    End Function

    ''' <summary>
    ''' Text is written before clamping because Set_Value_In_Borders reads the value back from Text,
    ''' so the result is also rounded to MyFormat: 9.96 plus 0.1 with a maximum of 10 shows "10.1",
    ''' is parsed as 10.1 and clamped to 10.
    ''' </summary>
    Private Sub Inc_Dec_Value(ByVal sign As Integer)
        L_MyValue = L_MyValue + L_MyIncrement * sign
        Text = GetText()
        Set_Value_In_Borders()
    End Sub


    Private Sub Me_Keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub

End Class

''' <summary>
''' A track bar whose position can be set from code without raising MeValueChanged. Only a move by
''' the user (mouse, wheel or keys) raises it.
''' </summary>
Public Class MyTrackBar
    Inherits TrackBar
    ''' <summary>
    ''' Raised with this control as sender and the EventArgs of the underlying ValueChanged.
    ''' </summary>
    Public Event MeValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' True only between the two flag writes in SetValue; ValueChanged is raised synchronously
    ''' inside the Value assignment and reads it there.
    ''' </summary>
    Private Do_Not_Raise As Boolean

    Public Sub SetValue(ByVal Value As Integer)
        ' Clamped first, because TrackBar.Value throws outside Minimum..Maximum.
        If Value < Minimum Then Value = Minimum
        If Value > Maximum Then Value = Maximum
        ' Because of the clamping above, the assignment cannot throw between these writes, which
        ' would leave the flag set and silence every later user move; SetValue(150) on 0..100
        ' stores 100.
        Do_Not_Raise = True
        Me.Value = Value
        Do_Not_Raise = False
    End Sub

    ' The event rather than OnValueChanged: Mono's TrackBar raises ValueChanged without calling it.
    Private Sub Me_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ValueChanged
        If Not Do_Not_Raise Then RaiseEvent MeValueChanged(Me, e)
    End Sub

End Class
