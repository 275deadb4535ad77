' A custom menu renderer that draws small inline buttons ("clear", "copy", "rename" and a round
' "P" badge) onto the selected entry of a drop-down and reports which one is under the mouse
' through the hover and selected flags of the Main.MMB_* objects. It also paints undo and redo
' counts beside their icons, a gray left margin band, separators and strip borders. ItemProtected
' is set during the background pass and read when the round badge is drawn during the text pass.
' MyToolStripMenuItem is a menu item that drops its click and drop-down-hide handling.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design

Public Class MyRenderer
    Inherits ToolStripProfessionalRenderer

    Private MyFont As New Font("Segoe UI", 11, FontStyle.Regular, GraphicsUnit.Pixel)
    Private MyFont6 As New Font("Segoe UI", 10, FontStyle.Regular, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Set by OnRenderMenuItemBackground for the selected preset entry; it picks the badge color
    ''' for the unhovered round button.
    ''' </summary>
    Private ItemProtected As Boolean

    Enum ButtonStyle As Byte
        normal = 0
        round = 1
    End Enum

    ''' <summary>
    ''' Draws one inline button at (X, Y) and returns True only when it is hovered and either
    ''' enabled (normal style) or round style. InButton is set to the hover state even when the
    ''' button is disabled.
    ''' </summary>
    Private Function DrawMyButton(e As ToolStripItemTextRenderEventArgs, MyText As String, X As Integer, Y As Integer, enabled As Boolean,
                          ByRef InButton As Boolean, Style As ButtonStyle) As Boolean
        Dim MyRes As Boolean = False
        Dim MySize As Size = TextRenderer.MeasureText(MyText, MyFont)
        Dim BrushColor As Brush = Brushes.White
        Dim MyFontColor As Color = Color.White
        Dim Bounds As New Rectangle(Point.Empty, e.Item.Size)
        Bounds.Width = MySize.Width
        Bounds.Height = MySize.Height + 4
        Bounds.X = X
        Bounds.Y = Y

        Dim mx As Integer = e.ToolStrip.Location.X
        Dim my As Integer = e.ToolStrip.Location.Y

        ' Converts the screen mouse X into strip coordinates, so a strip at X=500 and a mouse at
        ' 620 test 120. Y is fixed at 3, so only the horizontal position decides hover.
        If Bounds.Contains(Control.MousePosition.X - mx, 3) Then           'Hover
            InButton = True
            Select Case Style
                Case ButtonStyle.normal
                    If enabled Then
                        BrushColor = Brushes.Silver
                        MyRes = True
                    Else : BrushColor = Brushes.White
                    End If
                Case ButtonStyle.round
                    MyRes = True
                    BrushColor = Brushes.DimGray
                    MyFontColor = Color.White
            End Select

        Else
            InButton = False
            Select Case Style
                Case ButtonStyle.normal
                    BrushColor = Brushes.White
                Case ButtonStyle.round
                    If ItemProtected Then
                        BrushColor = Brushes.Gray
                    Else : BrushColor = Brushes.Silver
                    End If
                    MyFontColor = Color.White
            End Select
        End If

        Select Case Style
            Case ButtonStyle.normal
                e.Graphics.FillRectangle(BrushColor, Bounds)
                e.Graphics.DrawRectangle(Pens.Gray, Bounds)
                Bounds.X += 0 : Bounds.Y += 0
                TextRenderer.DrawText(e.Graphics, MyText, MyFont,
                                      Bounds, IIf(enabled, Color.Black, Color.Gray))
            Case ButtonStyle.round
                ' The badge is skipped on empty entries, but the hover result above still applies.
                If Not e.Item.Text.Contains("-empty-") Then Draw_Circle_and_P(e.Graphics, BrushColor, MyFontColor)
        End Select
        Return MyRes

    End Function

    Protected Overrides Sub OnRenderItemImage(e As ToolStripItemImageRenderEventArgs)
        MyBase.OnRenderItemImage(e)

        ' Counts are drawn only on enabled items, and the base image is drawn first so the number
        ' overlays it.
        If e.Item.Enabled Then
            Dim Bounds As New Rectangle(Point.Empty, e.Item.Size)
            Bounds.Y += 5

            If e.Item.Name = "Menu2_Undo" Then
                ' Undo's count moves 6 px left and redo's 6 px right, each 5 px below the item's
                ' top.
                Bounds.X -= 6
                TextRenderer.DrawText(e.Graphics, Undo.Undo_BackCnt, MyFont6, Bounds, Color.Black)                          'Anzahl

            ElseIf e.Item.Name = "Menu2_Redo" Then
                Bounds.X += 6
                TextRenderer.DrawText(e.Graphics, Undo.Undo_ForeCnt, MyFont6, Bounds, Color.Black)                          'Anzahl

            End If

        End If

    End Sub

    Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)

        MyBase.OnRenderItemText(e)
        Dim help As Boolean
        Dim in_Button As Boolean = False
        Dim clip As RectangleF

        ' Buttons appear only on the highlighted entry; other entries get their badge from
        ' DrawProtected instead.
        If e.Item.Selected Then
            clip = e.Graphics.ClipBounds
            ' Only enabled entries whose text holds ":" get buttons, and names containing ":FP"
            ' are excluded.
            If e.Item.Text.Contains(":") And e.Item.Enabled And Not e.Item.Name.Contains(":FP") Then
                Dim Dsch_name As String = e.Item.GetCurrentParent.Items(0).Text
                Dim Preset_Nr As Byte = Main_Funktionen.GetPresetNr(e.Item.Text)

                Dim enabled_btn As Boolean

                If e.Item.Text.Contains("-empty-") Then
                    enabled_btn = False
                Else : enabled_btn = True
                End If

                ' Buttons are placed from the right edge. With a width of 240, clear sits at 128,
                ' copy at 159 and rename at 190.
                Dim x As Integer = e.Item.Width

                ' On the PowerOn entry the clear button is not drawn and its selection is forced
                ' off.
                If e.Item.Text.Contains("PowerOn") Then       '...nur clear
                    Main.MMB_Clear.Selected = False
                Else
                    Main.MMB_Clear.Selected = DrawMyButton(e, "clear", x - 112, 2,
                                                       IIf(e.Item.Text.Contains("-empty-"), False, True), Main.MMB_Clear.Hover, ButtonStyle.normal)
                End If

                Main.MMB_Copy.Selected = DrawMyButton(e, "copy", x - 81, 2, enabled_btn, Main.MMB_Copy.Hover, ButtonStyle.normal)
                Main.MMB_Rename.Selected = DrawMyButton(e, "rename", x - 50, 2, enabled_btn, Main.MMB_Rename.Hover, ButtonStyle.normal)

                ' The round badge is drawn only for presets numbered below 10.
                If Preset_Nr < 10 Then  'Preset 0 - 9
                    Main.MMB_Protected.Selected = DrawMyButton(e, "pp", 5, 2, enabled_btn, Main.MMB_Protected.Hover, ButtonStyle.round)
                End If

                ' The item itself counts as selected only while none of the inline buttons is
                ' hovered.
                Main.myItemSelected = Not (Main.MMB_Clear.Hover Or Main.MMB_Copy.Hover Or Main.MMB_Rename.Hover Or Main.MMB_Protected.Hover)

            Else    'kein MMB Button
            End If

        Else    'nicht selected
        End If
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder(e As System.Windows.Forms.ToolStripRenderEventArgs)
        ' Both menu strips keep the base behavior of drawing no border.
        If e.ToolStrip.Name <> "MenuStrip1" And e.ToolStrip.Name <> "MenuStrip2" Then
            Dim Bounds As Rectangle = e.AffectedBounds
            ' DrawRectangle covers one extra pixel in each direction, so shrinking by one keeps
            ' the frame inside the affected bounds.
            Bounds.Width -= 1 : Bounds.Height -= 1
            e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, Bounds)
        End If
    End Sub
    ''' <summary>
    ''' The circle has a fixed size of 17x17 at (6,2), inside the left margin band. Antialiasing
    ''' stays set on this Graphics for the rest of the paint.
    ''' </summary>
    Private Sub Draw_Circle_and_P(MyGraphics As Graphics, C_Color As Brush, P_Color As Color)
        Dim MyTextSize As Size
        Dim MyTextRect As Rectangle
        Dim Bounds As New Rectangle(6, 2, 17, 17)

        MyGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        MyGraphics.FillEllipse(C_Color, Bounds)
        Bounds.X += 1 : Bounds.Y += 1
        TextRenderer.DrawText(MyGraphics, "P", MyFont, Bounds, P_Color)

    End Sub

    Private Sub DrawProtected(e As ToolStripItemRenderEventArgs, selected As Boolean)
        ' Only unselected entries are badged here; selected ones get the interactive badge from
        ' DrawMyButton.
        If e.Item.Text.Contains(":") And Not e.Item.Selected Then
            Dim Preset_Nr As Byte = Main_Funktionen.GetPresetNr(e.Item.Text)
            Dim Protect As Boolean
            Dim Filename As String
            ' Protect stays False when the name matches neither source, so no badge is drawn.
            If Preset_Nr < 10 Then  'Preset 0 - 9
                If e.Item.Name.Contains("Preset") Then
                    Protect = Filterkurven.Preset(Preset_Nr).PresetProtected
                ElseIf e.Item.Name.Contains("RENBELIX") Then : Protect = File.Preset_Protected_from_RENBELIX(Preset_Nr)
                End If

                If Protect Then
                    Draw_Circle_and_P(e.Graphics, Brushes.DarkRed, Color.White)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The base background is not painted, so this method alone decides the item's background.
    ''' </summary>
    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)

        Dim bounds As New Rectangle(Point.Empty, e.Item.Size)
        Dim bounds1 As New Rectangle(Point.Empty, e.Item.Size)

        Dim MyBack As Color = IIf(e.Item.Enabled, IIf(e.Item.Selected, Color.Gainsboro, Color.White), Color.White)

        'Highlighting List 2

        bounds.X += 1
        ' Drop-down items get a gray band 25 px wide at the left. Top-level menu bar items do not.
        If Not TypeOf e.Item.GetCurrentParent() Is MenuStrip Then
            bounds.Width = 25
            bounds.Height += 1
            bounds.X += 1
            e.Graphics.FillRectangle(Brushes.Gainsboro, bounds)
        End If
        ' The highlight is inset 2 px from the left and stops 1 px short of the right edge.
        If e.Item.Selected And e.Item.Enabled Then
            bounds1.Width -= 3
            bounds1.X += 2
            Using MyBrush As New SolidBrush(MyBack)
                e.Graphics.FillRectangle(MyBrush, bounds1)
            End Using
        End If

        ' Badges are drawn after the fills so they sit on top of the margin band.
        If e.Item.Name.Contains(":Preset") Or e.Item.Name.Contains(":RENBELIX") Then
            DrawProtected(e, True)
        End If

        ' The protected state is refreshed only while a preset entry is selected; otherwise
        ' ItemProtected keeps its last value.
        If e.Item.Name.Contains(":Preset") And e.Item.Selected Then
            If Filterkurven.Preset(Main_Funktionen.GetPresetNr(e.Item.Name)).PresetProtected Then
                ItemProtected = True
            Else : ItemProtected = False
            End If
        End If

        If e.Item.Name.Contains(":RENBELIX") And e.Item.Selected Then
            If File.Preset_Protected_from_RENBELIX(Main_Funktionen.GetPresetNr(e.Item.Name)) Then
                ItemProtected = True
            Else : ItemProtected = False
            End If
        End If
    End Sub

    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
        Dim bounds As New Rectangle(Point.Empty, e.Item.Size)
        Dim MyPen As New Pen(Color.Gainsboro)
        MyPen.Width = 2
        ' A 2 px line at y=3 spans the full width. The margin band is then repainted over its left
        ' 25 px so the band stays unbroken.
        e.Graphics.DrawLine(MyPen, 0, 3, e.Item.Size.Width, 3)
        MyPen.Dispose()
        bounds.Width = 25

        e.Graphics.FillRectangle(Brushes.Gainsboro, bounds)

    End Sub

End Class


''' <summary>
''' Offered by the designer only on ToolStrip surfaces. The debugger steps over its members.
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)>
<DebuggerStepThrough()>
Public Class MyToolStripMenuItem
    Inherits ToolStripMenuItem

    Public Sub New()
    End Sub

    ''' <summary>
    ''' This declares its own member instead of overriding, so it reports True only when read
    ''' through a MyToolStripMenuItem reference.
    ''' </summary>
    Public ReadOnly Property HasDropDownItems As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The base call is left out, so the Click event is not raised from here.
    ''' </summary>
    Protected Overrides Sub OnClick(e As EventArgs)
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
    End Sub

    ''' <summary>
    ''' The base call is left out, so the DropDownHide event is not raised.
    ''' </summary>
    Protected Overrides Sub OnDropDownHide(e As EventArgs)
    End Sub
End Class
