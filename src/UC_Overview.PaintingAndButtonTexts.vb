' Paints the overview's routing diagram and link-window highlight, and builds the text and colors
' of its setting buttons. The link window is shared state. DrawNewLinkWindow copies
' MyRectA/MyRectB into LinkWindowRT1/RT2, ChangeLinkWindowState shows or hides it and invalidates
' the old area, and Timer1 hides it once the mouse leaves. OnPaint draws everything into an
' off-screen buffer: the link-window fill first, then the lines and dots, and the link-window
' frame last so it sits on top. The text helpers call SetMyButtonColors to color each button by
' its on/off state. Overview_ChangeModel shifts or hides controls for 2- or 4-input/channel
' models.
Option Explicit On
Imports System.Globalization.CultureInfo
Imports LANREVIO.SeuerElemente
Imports LANREVIO.Main
Imports LANREVIO.UC_Overview_Controls
Imports LANREVIO.Communication
Partial Public Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Polls the mouse on each tick and closes the link window when the cursor is outside every
    ''' shown link rectangle and KeepLinkWindow_MouseInGraph is False.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If B_LinkFx.Checked Then
            If G_LinkFxChNrA > 0 Then
                ' Two rectangles are shown in this case, because DrawNewLinkWindow fills both RT1
                ' and RT2, so a cursor inside either one keeps the window open.
                If Not LinkWindowRT1.Contains(Me.PointToClient(Control.MousePosition)) And Not LinkWindowRT2.Contains(Me.PointToClient(Control.MousePosition)) And LinkWindowVisible And Not KeepLinkWindow_MouseInGraph Then
                    ChangeLinkWindowState(False)
                End If
            Else
                If Not LinkWindowRT1.Contains(Me.PointToClient(Control.MousePosition)) And LinkWindowVisible And Not KeepLinkWindow_MouseInGraph Then
                    ChangeLinkWindowState(False)
                End If
            End If
        Else
            If LinkWindowVisible Then
                If Not LinkWindowRT1.Contains(Me.PointToClient(Control.MousePosition)) And LinkWindowVisible And Not KeepLinkWindow_MouseInGraph Then
                    ChangeLinkWindowState(False)
                End If
            End If
        End If
    End Sub
#Region "Link Window - Overview"
    ''' <summary>
    ''' Takes the hovered rectangle(s) from MyRectA/MyRectB and sets LinkWindowVisible to False, so
    ''' a later ChangeLinkWindowState(True) sees a state change and invalidates the new area.
    ''' </summary>
    Private Sub DrawNewLinkWindow()

        If B_LinkFx.Checked And LinkWindow_TabType = eTabType.Channel Then
            If G_LinkFxChNrA > 0 Then
                ' In the two-rectangle case RT2 gets MyRectA and RT1 gets MyRectB, and both are
                ' replaced on every call, not only when they changed.
                LinkWindowRT2 = MyRectA
                LinkWindowRT1 = MyRectB
                LinkWindowVisible = False
            Else
                If Not MyRectA = LinkWindowRT1 Then
                    LinkWindowRT1 = MyRectA
                    LinkWindowVisible = False
                End If
            End If
        Else
            If Not MyRectA = LinkWindowRT1 Then              'always overlay a new window
                ' A rectangle that was never set has X = 0, so this skips invalidating it and only
                ' erases a highlight that was really drawn.
                If LinkWindowRT1.X > 0 Then
                    Me.Invalidate(LinkWindowRT1)    'delete old string
                End If
                LinkWindowRT1 = MyRectA
                LinkWindowVisible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passing False also clears the keep flag, RT2, OldChNr and OldFiNr, so the next hover starts
    ''' fresh. The area is only invalidated when the state actually changes, letting OnPaint redraw
    ''' it with or without the highlight.
    ''' </summary>
    Public Sub ChangeLinkWindowState(ByVal state As Boolean)

        Dim TestA, TestB As Integer
        If state = False Then
            KeepLinkWindow_MouseInGraph = False
            LinkWindowRT2 = Nothing
            OldChNr = 0
            OldFiNr = 0
        End If

        If Not state = LinkWindowVisible Then
            If B_LinkFx.Checked Then  'Link FX
                If G_LinkFxChNrA > 0 Then
                    ' With linked FX and G_LinkFxChNrA > 0, the area repainted is
                    ' LinkWindowFx_For_Invalidate rather than RT1/RT2, and only when its X is
                    ' above 0.
                    If LinkWindowFx_For_Invalidate.X > 0 Then
                        Me.Invalidate(LinkWindowFx_For_Invalidate)    'delete old string
                    Else
                        TestB = 1
                    End If

                Else
                    Me.Invalidate(LinkWindowRT1)    'delete old string
                End If
            Else
                If LinkWindowRT1.X > 0 Then
                    Me.Invalidate(LinkWindowRT1)    'delete old string
                Else
                    TestA = 1
                End If
            End If
        Else
            TestB = 1
        End If
        ' Stored on every call, even when unchanged. The crossover warning is hidden here and can
        ' only come back when DrawLinkwindow_Frame runs in the next paint.
        LinkWindowVisible = state   'toggle Linkwindow state
        L_XOVER_Warning.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the inside of each link rectangle with WhiteSmoke, inset by one pixel on each side.
    ''' For example, (100,40,50,20) becomes (101,41,48,18). With linked FX on the channel tab and
    ''' G_LinkFxChNrA = 0, nothing is filled; only the frame is drawn.
    ''' </summary>
    Public Sub DrawLinkWindow_Background(ByVal e As Graphics)
        Dim MyNewRT As System.Drawing.Rectangle

        If LinkWindowVisible Then
            If B_LinkFx.Checked And LinkWindow_TabType = eTabType.Channel Then

                If G_LinkFxChNrA > 0 Then
                    MyNewRT = LinkWindowRT1
                    MyNewRT.X = MyNewRT.X + 1
                    MyNewRT.Y = MyNewRT.Y + 1
                    MyNewRT.Width = MyNewRT.Width - 2
                    MyNewRT.Height = MyNewRT.Height - 2
                    e.FillRectangle(Brushes.WhiteSmoke, MyNewRT)
                    MyNewRT = LinkWindowRT2
                    MyNewRT.X = MyNewRT.X + 1
                    MyNewRT.Y = MyNewRT.Y + 1
                    MyNewRT.Width = MyNewRT.Width - 2
                    MyNewRT.Height = MyNewRT.Height - 2
                    e.FillRectangle(Brushes.WhiteSmoke, MyNewRT)
                End If
            Else
                MyNewRT = LinkWindowRT1
                MyNewRT.X = MyNewRT.X + 1
                MyNewRT.Y = MyNewRT.Y + 1
                MyNewRT.Width = MyNewRT.Width - 2
                MyNewRT.Height = MyNewRT.Height - 2
                e.FillRectangle(Brushes.WhiteSmoke, MyNewRT)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws the same inset rectangles with a 2 px purple pen. In the single-rectangle linked-FX
    ''' case it also decides whether the crossover warning label is shown. The pen is disposed at
    ''' the end.
    ''' </summary>
    Public Sub DrawLinkwindow_Frame(ByVal e As Graphics)
        Dim MyNewRT As System.Drawing.Rectangle

        Dim myPen As Pen = New Pen(Color.FromArgb(125, 55, 120))
        Dim HasNeighbour As Boolean = True
        myPen.Width = 2
        If LinkWindowVisible Then
            If B_LinkFx.Checked And LinkWindow_TabType = eTabType.Channel Then

                If G_LinkFxChNrA > 0 Then
                    MyNewRT = LinkWindowRT1
                    MyNewRT.X = MyNewRT.X + 1
                    MyNewRT.Y = MyNewRT.Y + 1
                    MyNewRT.Width = MyNewRT.Width - 2
                    MyNewRT.Height = MyNewRT.Height - 2
                    e.DrawRectangle(myPen, MyNewRT)
                    MyNewRT = LinkWindowRT2
                    MyNewRT.X = MyNewRT.X + 1
                    MyNewRT.Y = MyNewRT.Y + 1
                    MyNewRT.Width = MyNewRT.Width - 2
                    MyNewRT.Height = MyNewRT.Height - 2
                    e.DrawRectangle(myPen, MyNewRT)
                    L_XOVER_Warning.Visible = False
                Else
                    MyNewRT = LinkWindowRT1
                    MyNewRT.X = MyNewRT.X + 1
                    MyNewRT.Y = MyNewRT.Y + 1
                    MyNewRT.Width = MyNewRT.Width - 2
                    MyNewRT.Height = MyNewRT.Height - 2
                    e.DrawRectangle(myPen, MyNewRT)
                    ' OldFiNr 6 refers to the channel below and 7 to the channel above, so channel
                    ' 1 has no lower neighbour and channel 4 has no upper one, and no warning is
                    ' shown for them.
                    If GlobalChNr = 1 And OldFiNr = 6 Then
                        HasNeighbour = False
                    End If
                    If GlobalChNr = 4 And OldFiNr = 7 Then
                        HasNeighbour = False
                    End If
                    If HasNeighbour And (OldFiNr = 6 Or OldFiNr = 7) Then
                        Select Case OldFiNr
                            Case 6
                                ' Chr(64 + n) maps channels 1 to 4 onto A to D. With GlobalChNr 2
                                ' and OldFiNr 6 the text reads "Channel B and A on different
                                ' Input-Routing".
                                L_XOVER_Warning.Text = "Channel " & Chr(64 + GlobalChNr) & " and " & Chr(64 + GlobalChNr - 1) & " on different Input-Routing"
                            Case 7
                                L_XOVER_Warning.Text = "Channel " & Chr(64 + GlobalChNr) & " and " & Chr(64 + GlobalChNr + 1) & " on different Input-Routing"
                        End Select
                        L_XOVER_Warning.Visible = True
                    End If
                End If
            Else
                MyNewRT = LinkWindowRT1
                MyNewRT.X = MyNewRT.X + 1
                MyNewRT.Y = MyNewRT.Y + 1
                MyNewRT.Width = MyNewRT.Width - 2
                MyNewRT.Height = MyNewRT.Height - 2
                e.DrawRectangle(myPen, MyNewRT)
            End If
        End If
        myPen.Dispose()
    End Sub

#End Region
    Public Sub Overview_Link_Invalidate()
    End Sub
    Public Sub Overview_Routing_Invalidate()
        ' Covers x 326 to 751 and y 39 to 225. This holds the input dots at x 326 and the routing
        ' lines drawn by DrawRouting between x 329 and 425.
        Dim Rct_Connections As New System.Drawing.Rectangle(326, 39, 425, 186)
        Me.Invalidate(Rct_Connections)
    End Sub

    ''' <summary>
    ''' Draws one line per routed input, from the input end at x 329 to the channel start at x 425.
    ''' Channels are numbered from 1, while Line_Y_Ch is indexed from 0, hence MyDrawChNr - 1.
    ''' </summary>
    Private Sub DrawRouting(ByVal e As Graphics)

        Dim myPen As Pen = New Pen(Color.DarkGray)
        Dim MyDrawChNr As Integer
        myPen.DashStyle = Drawing2D.DashStyle.Solid
        myPen.Width = 3

        For MyDrawChNr = 1 To Filterkurven.NrOfAvailableChannels
            If Not IsNothing(Filterkurven.Preset(0).Channel) Then

                ' Here Input_Routing is a bit mask: bit B set means input B feeds the channel. For
                ' example, Routing 5 (binary 0101) draws lines from inputs 0 and 2. In the other
                ' branch the value is used directly as the input index into Line_Y_In_MonoInput.
                If Main.NewFunctionForTeldaRio_InputRouting Then   'change routing
                    Dim Routing As Byte = Filterkurven.Preset(0).Channel(MyDrawChNr).Input_Routing
                    For B As Integer = 0 To 3
                        If (Routing And (1 << B)) Then
                            ' The input's Y gets the same InOffset2To4 shift as the input lines
                            ' drawn in OnPaint, so the routing lines meet them.
                            e.DrawLine(myPen, 329, Line_Y_In_MonoInput(B) + InOffset2To4, 425, Line_Y_Ch(MyDrawChNr - 1))
                        End If
                    Next
                Else
                    e.DrawLine(myPen, 329, Line_Y_In_MonoInput(Filterkurven.Preset(0).Channel(MyDrawChNr).Input_Routing) + InOffset2To4, 425, Line_Y_Ch(MyDrawChNr - 1))

                End If
            End If
        Next
        myPen.Dispose()
    End Sub
    ''' <summary>
    ''' Paints into a BufferedGraphics the size of DisplayRectangle and renders it to the screen in
    ''' one step. The order is: white clear, link fill, channel and input lines, antialiased
    ''' routing, input dots, then the frame without smoothing.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        Dim myPen As Pen = New Pen(Color.DarkGray)
        Dim BlackBrush As New SolidBrush(Color.DarkGray)
        myPen.DashStyle = Drawing2D.DashStyle.Solid
        myPen.Width = 3

        ' Get graphics context and buffer
        Dim context As BufferedGraphicsContext = BufferedGraphicsManager.Current
        Dim buffer As BufferedGraphics = context.Allocate(e.Graphics, Me.DisplayRectangle)
        Dim g As Graphics = buffer.Graphics
        g.Clear(Color.White)

        Me.DrawLinkWindow_Background(g)


        g.DrawLine(myPen, 425, 51, 1107, 51)  '47 Ch1 Start
        g.DrawLine(myPen, 425, 95, 1107, 95)  '91 Ch2 Start
        If Filterkurven.NrOfAvailableChannels = 4 Then
            g.DrawLine(myPen, 425, 139, 1107, 139)
            g.DrawLine(myPen, 425, 183, 1107, 183)
        End If
        ' Inputs 1 and 2 move down by InOffset2To4 (0 or 44). On a model with 2 inputs and 4
        ' channels they sit at y 95 and 139, in the middle of the four channel lines.
        g.DrawLine(myPen, 70, 51 + InOffset2To4, 329, 51 + InOffset2To4)  '47 In1                             +44 then not render InCh 3+4
        g.DrawLine(myPen, 70, 95 + InOffset2To4, 329, 95 + InOffset2To4)  '91 In2                             +44 then not render InCh 3+4
        If Filterkurven.NrOfAvailableInputs = 4 Then
            g.DrawLine(myPen, 70, 139, 329, 139)
            g.DrawLine(myPen, 70, 183, 329, 183)
        End If
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        myPen.Width = 3
        DrawRouting(g)

        ' Each 8 px dot starts 4 px above its input line, so it is centered on the line where the
        ' routing lines leave it.
        g.FillEllipse(BlackBrush, 326, 47 + InOffset2To4, 8, 8)
        g.FillEllipse(BlackBrush, 326, 91 + InOffset2To4, 8, 8)
        If Filterkurven.NrOfAvailableInputs = 4 Then
            g.FillEllipse(BlackBrush, 326, 135, 8, 8)
            g.FillEllipse(BlackBrush, 326, 179, 8, 8)
        End If

        ' Smoothing is switched off again so the frame rectangle is drawn without antialiasing,
        ' over everything drawn before.
        g.SmoothingMode = Drawing2D.SmoothingMode.None
        DrawLinkwindow_Frame(g)

        buffer.Render(e.Graphics)   'render to the screen
        buffer.Dispose()
        myPen.Dispose()
        BlackBrush.Dispose()
    End Sub

    '=========================================================================================================================================
    '   INIT Functions 
    '=========================================================================================================================================
    Private Sub SetMyButtonColors(ByVal MyButton As Object, ByVal state As Boolean)
        ' MyButton is an Object, so these properties are resolved at run time. MyEnabled carries
        ' the on/off state, while Enabled is always set True so the button stays enabled even when
        ' it shows "off".
        If state = True Then
            MyButton.ForeColor = Color.White
            MyButton.BackColor = Color.DarkGray
        Else
            MyButton.ForeColor = Color.Black
            MyButton.BackColor = Color.White
        End If
        MyButton.MyEnabled = state
        MyButton.enabled = True
    End Sub
    Public Sub Set_OnOff_Text_And_Check(ByVal CB As MyCheckBox, ByVal Value As Boolean)
        CB.MyText = GetOnOff_Text(Value)
        CB.Checked = Value
        If CB.Name.ToString.Contains("Mute") Then
            If Value Then
                CB.ForeColor = Color.White
            Else
                CB.ForeColor = Color.Black
            End If
        End If
        ' The final foreground color comes from this check: white when the text is "On", black for
        ' any other text.
        If CB.MyText = "On" Then
            CB.ForeColor = Color.White
        Else
            CB.ForeColor = Color.Black
        End If
    End Sub
    Public Sub Set_OnOff_Text(ByVal CB As MyCheckBox, ByVal Value As Boolean)
        CB.MyText = GetOnOff_Text(Value)
    End Sub
    Public Function GetOnOff_Text(ByVal value As Boolean) As String
        If value Then
            Return "On"
        Else
            Return "Off"
        End If
    End Function

    Public Sub SetDelayText(ByVal MyButton As MyButton, ByVal Delay As Class_Delay)
        MyButton.MyText = GetDelayText(MyButton, Delay)
    End Sub
    ''' <summary>
    ''' Colors the button from DelayOnOffChecked and returns Class_Delay's short-style text.
    ''' </summary>
    Public Function GetDelayText(ByVal MyButton As MyButton, ByVal Delay As Class_Delay) As String
        SetMyButtonColors(MyButton, Delay.DelayOnOffChecked)
        Return Delay.Get_Actual_CB_Text(Class_Delay.eCB_Text_Style.eshort)
    End Function
    ''' <summary>
    ''' InChNr indexes the input arrays or the channel arrays depending on InOrCh. Any other InOrCh
    ''' value changes nothing.
    ''' </summary>
    Public Sub SetDelayText_when_Unit_has_changed_from_PU_Delay_window(ByVal InChNr As Integer, ByVal InOrCh As Class_Delay.eInputOrChannel)
        Select Case InOrCh
            Case Class_Delay.eInputOrChannel.eInput
                SetDelayText(In_DelayMs(InChNr), ArrayInputDelay(InChNr))
            Case Class_Delay.eInputOrChannel.eChannel
                SetDelayText(Ch_DelayMs(InChNr), ArrayChannelDelay(InChNr))
        End Select
    End Sub

    Public Sub Set_FilterNameAndFc_Text(ByVal MyButton As MyButton, ByVal FilterSet As Class_Filter)
        MyButton.MyText = Get_FilterNameAndFc_Text(MyButton, FilterSet)
    End Sub
    Public Function Get_FilterNameAndFc_Text(ByVal MyButton As MyButton, ByVal FilterSet As Class_Filter) As String
        ' Puts the type and slope on the first line and the cutoff on the second, for example "BW
        ' " plus the slope name, then "2.5 kHz".
        Return Get_FilterName_Text(MyButton, FilterSet) & vbCrLf & Get_FilterFc_Text(MyButton, FilterSet)
    End Function
    Public Function Get_FilterName_Text(ByVal MyButton As MyButton, ByVal FilterSet As Class_Filter) As String

        Dim MyText As String = ""
        Dim MyFilterType As Byte = FilterSet.FilterTypeIndex
        Dim MyFilterSlope As Long = FilterSet.FilterSlopeIndex

        SetMyButtonColors(MyButton, FilterSet.EQOnOffChecked)
        ' A filter type other than these three leaves the prefix empty, so the text is only the
        ' slope name.
        Select Case MyFilterType
            Case FilterRoutines.eFilter2Char.Butterworth
                MyText = "BW "
            Case FilterRoutines.eFilter2Char.Linkwitz
                MyText = "LW "
            Case FilterRoutines.eFilter2Char.Bessel
                MyText = "BS "
        End Select
        MyText = MyText & Slope_Name(MyFilterSlope)
        Return MyText
    End Function

    Public Function Get_FilterFc_Text(ByVal MyButton As MyButton, ByVal FilterSet As Class_Filter) As String
        Dim Fc As Double
        Fc = Convert.ToDouble(FilterSet.FcValue)
        SetMyButtonColors(MyButton, FilterSet.EQOnOffChecked)
        ' 850 gives "850 Hz". For 1000 and above, the comma in "#,.0" divides by 1000, so 2500
        ' gives "2.5 kHz". The current culture's decimal separator is used.
        Select Case Fc
            Case Is < 1000
                Return Fc.ToString("0") & " Hz"
            Case Else
                Return Fc.ToString("#,.0") & " kHz"
        End Select
    End Function

    Public Sub Set_LimiterThresh_Text(ByVal MyButton As MyButton, ByVal Limiter As Class_Limiter)
        MyButton.MyText = Get_LimiterThresh_Text(MyButton, Limiter)
    End Sub
    Public Function Get_LimiterThresh_Text(ByVal MyButton As MyButton, ByVal Limiter As Class_Limiter) As String
        Dim Thresh As Double

        Thresh = Limiter.Threshold_dB
        SetMyButtonColors(MyButton, Limiter.LimiterOnOffChecked)
        ' Values below 10, which includes every negative value, get one decimal and an explicit
        ' sign: -6 gives "-6.0 dB" and 0 gives "0.0 dB". From 10 upward whole numbers are used, so
        ' 12 gives "+12 dB".
        Select Case Thresh
            Case Is < 10
                Return Thresh.ToString("+0.0;-0.0;0.0") & " dB"
            Case Else
                Return Thresh.ToString("+0;-0;0") & " dB"
        End Select
    End Function
    '================================================================================================
    Public Sub Overview_ChangeModel()
        ' The result is 44 only with 2 inputs and a channel count other than 2; every other
        ' combination gives 0. 44 is the spacing between channel lines, so the inputs move down
        ' one row, matching OnPaint and DrawRouting.
        InOffset2To4 = IIf(Filterkurven.NrOfAvailableInputs = 2, IIf(Filterkurven.NrOfAvailableChannels = 2, 0, 44), 0)   'nur bei In2-Ch4 d.h 44 verschieben !!
        For i = 1 To 2
            ' Rows 1 and 2 start from MyY(i), and the input label sits 1 px lower than the buttons
            ' in its row.
            In_Input(i).Location = New Point(In_Input(i).Location.X, MyY(i) + 1 + InOffset2To4)
            In_DelayOnOff(i).Location = New Point(In_DelayOnOff(i).Location.X, MyY(i) + InOffset2To4)
            In_DelayMs(i).Location = New Point(In_DelayMs(i).Location.X, MyY(i) + InOffset2To4)
            In_EQOnOff(i).Location = New Point(In_EQOnOff(i).Location.X, MyY(i) + InOffset2To4)
            In_EQ(i).Location = New Point(In_EQ(i).Location.X, MyY(i) + InOffset2To4)
        Next
        ' The Mono and Link buttons for inputs 1 and 2 get the same shift, so they stay beside
        ' their inputs.
        CB_Mono12.Location = New Point(CB_Mono12.Location.X, 38 + InOffset2To4)   'y = 83
        B_Link12.Location = New Point(B_Link12.Location.X, 63 + InOffset2To4)

        Dim ShowInputs3And4 As Boolean
        ' Inputs 3 and 4 are hidden only when exactly 2 inputs are reported; any other count shows
        ' them.
        ShowInputs3And4 = IIf(Filterkurven.NrOfAvailableInputs = 2, False, True)
        For i = 3 To 4
            In_DelayOnOff(i).Visible = ShowInputs3And4
            In_EQOnOff(i).Visible = ShowInputs3And4
            In_DelayMs(i).Visible = ShowInputs3And4
            In_EQ(i).Visible = ShowInputs3And4
            In_Input(i).Visible = ShowInputs3And4
        Next
        CB_Mono34.Visible = ShowInputs3And4
        B_Link34.Visible = ShowInputs3And4
        B_Link14.Visible = ShowInputs3And4

        Dim ShowChannels3And4 As Boolean
        ' The same rule applies to channels: only a count of exactly 2 hides channels 3 and 4 and
        ' their link buttons.
        ShowChannels3And4 = IIf(Filterkurven.NrOfAvailableChannels = 2, False, True)
        For i = 3 To 4
            Ch_MuteOnOff(i).Visible = ShowChannels3And4
            Ch_EQOnOff(i).Visible = ShowChannels3And4
            Ch_LimitOnOff(i).Visible = ShowChannels3And4
            Ch_DelayOnOff(i).Visible = ShowChannels3And4
            Ch_GainDB(i).Visible = ShowChannels3And4
            Ch_LPF(i).Visible = ShowChannels3And4
            Ch_HPF(i).Visible = ShowChannels3And4
            Ch_Limit(i).Visible = ShowChannels3And4
            Ch_DelayMs(i).Visible = ShowChannels3And4
            Ch_Channel(i).Visible = ShowChannels3And4
            Ch_EQ(i).Visible = ShowChannels3And4
            Ch_LPFOnOff(i).Visible = ShowChannels3And4
            Ch_HPFOnOff(i).Visible = ShowChannels3And4
            Ch_Routing(i).Visible = ShowChannels3And4
        Next
        B_LinkCD.Visible = ShowChannels3And4
        B_LinkAD.Visible = ShowChannels3And4

        ' After the layout changes, links are reset and the link window is closed. This also
        ' clears OldChNr and OldFiNr, so no highlight from the old layout remains.
        Link_Reset_All()
        ChangeLinkWindowState(False)
    End Sub  ' Overview_ChangeModel

End Class
