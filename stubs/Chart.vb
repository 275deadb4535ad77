' A small stand-in for the chart control of System.Windows.Forms.DataVisualization, which Mono
' ships unimplemented. It holds only what UC_Graph and Filterkurven use: chart areas with their
' axes, series of points and named images. Axes map values to pixels and back, and the chart
' paints the areas' back colour and image, grid, enabled series, markers, point and axis labels.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dot
        Solid
    End Enum

    ''' <summary>
    ''' The only alignment and wrap mode used: the back image is drawn unscaled in the middle of the
    ''' plot rectangle.
    ''' </summary>
    Public Enum ChartImageAlignmentStyle
        Center
    End Enum

    Public Enum ChartImageWrapMode
        Unscaled
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Number
    End Enum

    Public Enum MarkerStyle
        None
        Circle
    End Enum

    ''' <summary>
    ''' Line and Spline are both drawn as a polyline; Area is filled down to the zero line of its
    ''' Y axis (or the nearer axis end when zero is out of range).
    ''' </summary>
    Public Enum SeriesChartType
        Line
        Spline
        Area
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Images As New Collection(Of NamedImage)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function FindImage(ByVal Name As String) As Image
            Return Images.Where(Function(I) I.Name = Name).Select(Function(I) I.Image).FirstOrDefault()
        End Function

        Private Shared Function Dash(ByVal Style As ChartDashStyle) As DashStyle
            Return If(Style = ChartDashStyle.Dot, DashStyle.Dot, DashStyle.Solid)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim G As Graphics = e.Graphics
            For Each Area As ChartArea In ChartAreas
                Dim R As RectangleF = Area.InnerPlot()
                ' Pixels are kept within ±100000: GDI+ fails on far-off or infinite coordinates.
                Dim Px = Function(A As Axis, V As Double) CSng(Math.Max(-100000, Math.Min(100000, A.ToPixel(V, R))))
                Dim AreaSeries = Series.Where(Function(S) S.Enabled AndAlso
                    If(S.ChartArea = "", ChartAreas(0).Name, S.ChartArea) = Area.Name).ToList()

                Using B As New SolidBrush(Area.BackColor)
                    G.FillRectangle(B, R)
                End Using
                Dim BackImage As Image = FindImage(Area.BackImage)
                If BackImage IsNot Nothing Then G.DrawImage(BackImage, R.X + (R.Width - BackImage.Width) / 2,
                                                            R.Y + (R.Height - BackImage.Height) / 2, BackImage.Width, BackImage.Height)

                ' Grid and labels belong to the primary axes; the secondary ones only scale series. All
                ' minor lines go below the major ones.
                Dim Axes As Axis() = {Area.AxisX, Area.AxisY}.Where(Function(A) A.Enabled <> AxisEnabled.False).ToArray()
                For Each Major As Boolean In {False, True}
                    For Each Ax As Axis In Axes
                        Dim Lines As Grid = If(Major, Ax.MajorGrid, Ax.MinorGrid)
                        If Not Lines.Enabled Then Continue For
                        Using P As New Pen(Lines.LineColor)
                            For Each V As Double In Ax.Steps(Lines.Interval, 0, Not Major)
                                If Ax.Vertical Then G.DrawLine(P, R.Left, Px(Ax, V), R.Right, Px(Ax, V)) Else G.DrawLine(P, Px(Ax, V), R.Top, Px(Ax, V), R.Bottom)
                            Next
                        End Using
                    Next
                Next
                For Each Ax As Axis In Axes
                    For Each V As Double In Ax.Steps(Ax.LabelStyle.Interval, Ax.LabelStyle.IntervalOffset)
                        Dim Text As String = V.ToString(Ax.LabelStyle.Format)
                        Dim Size As Size = TextRenderer.MeasureText(Text, Ax.LabelStyle.Font)
                        If Ax.Vertical Then
                            TextRenderer.DrawText(G, Text, Ax.LabelStyle.Font, New Point(CInt(R.Left - Size.Width), CInt(Px(Ax, V) - Size.Height / 2)), Color.Black)
                        Else
                            TextRenderer.DrawText(G, Text, Ax.LabelStyle.Font, New Point(CInt(Px(Ax, V) - Size.Width / 2), CInt(R.Bottom)), Color.Black)
                        End If
                    Next
                Next

                G.SetClip(R)
                For Each S As Series In AreaSeries
                    Dim YAxis As Axis = If(S.YAxisType = AxisType.Secondary, Area.AxisY2, Area.AxisY)
                    Dim Points As PointF() = S.Points.Select(Function(P) New PointF(Px(Area.AxisX, P.XValue), Px(YAxis, P.YValue))).ToArray()
                    If Points.Length < 2 Then Continue For
                    If S.ChartType = SeriesChartType.Area Then
                        Dim Zero As Single = Px(YAxis, Math.Min(Math.Max(0, YAxis.Minimum), YAxis.Maximum))
                        Using B As New SolidBrush(S.Color)
                            G.FillPolygon(B, Points.Concat({New PointF(Points.Last.X, Zero), New PointF(Points(0).X, Zero)}).ToArray())
                        End Using
                    End If
                    ' An area's outline is its BorderColor, a line's is its Color.
                    Using P As New Pen(If(S.ChartType = SeriesChartType.Area, S.BorderColor, S.Color), S.BorderWidth) With {.DashStyle = Dash(S.BorderDashStyle)}
                        G.DrawLines(P, Points)
                    End Using
                Next
                G.ResetClip()

                ' Markers and point labels go on top of all curves.
                For Each S As Series In AreaSeries
                    Dim YAxis As Axis = If(S.YAxisType = AxisType.Secondary, Area.AxisY2, Area.AxisY)
                    For Each P As DataPoint In S.Points
                        Dim X As Single = Px(Area.AxisX, P.XValue), Y As Single = Px(YAxis, P.YValue)
                        Dim Marker As Image = FindImage(P.MarkerImage)
                        If Marker IsNot Nothing Then
                            G.DrawImage(Marker, X - Marker.Width / 2.0F, Y - Marker.Height / 2.0F, Marker.Width, Marker.Height)
                        ElseIf P.MarkerStyle = MarkerStyle.Circle Then
                            Using B As New SolidBrush(P.MarkerColor)
                                G.FillEllipse(B, X - P.MarkerSize / 2.0F, Y - P.MarkerSize / 2.0F, P.MarkerSize, P.MarkerSize)
                            End Using
                        End If
                        If P.Label <> "" Then
                            Dim Font As Font = If(P.Font, Me.Font)
                            Dim Size As SizeF = G.MeasureString(P.Label, Font)
                            Dim Box As New RectangleF(X - Size.Width / 2, Y - P.MarkerSize / 2.0F - Size.Height - 2, Size.Width, Size.Height)
                            Using B As New SolidBrush(P.LabelBackColor), F As New SolidBrush(P.LabelForeColor)
                                G.FillRectangle(B, Box)
                                G.DrawString(P.Label, Font, F, Box.Location)
                            End Using
                        End If
                    Next
                Next

                If Area.BorderDashStyle <> ChartDashStyle.NotSet And Area.BorderWidth > 0 Then
                    Using P As New Pen(Area.BorderColor, Area.BorderWidth) With {.DashStyle = Dash(Area.BorderDashStyle)}
                        G.DrawRectangle(P, R.X, R.Y, R.Width, R.Height)
                    End Using
                End If
            Next
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)
        Private ReadOnly Chart As Chart

        Friend Sub New(ByVal Chart As Chart)
            Me.Chart = Chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As ChartArea
            Get
                Return Me.First(Function(A) A.Name = Name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal Index As Integer, ByVal Item As ChartArea)
            Item.Chart = Chart
            MyBase.InsertItem(Index, Item)
        End Sub
    End Class

    ''' <summary>
    ''' A lookup by name marks the chart for repainting, since callers look a series up to change
    ''' it or its points; the paint itself does not look up by name.
    ''' </summary>
    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly Chart As Chart

        Friend Sub New(ByVal Chart As Chart)
            Me.Chart = Chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As Series
            Get
                Chart.Invalidate()
                Return Me.First(Function(S) S.Name = Name)
            End Get
        End Property

        Public Overloads Function Add(ByVal Name As String) As Series
            Dim NewSeries As New Series With {.Name = Name}
            Add(NewSeries)
            Return NewSeries
        End Function

        Protected Overrides Sub InsertItem(ByVal Index As Integer, ByVal Item As Series)
            Chart.Invalidate()
            MyBase.InsertItem(Index, Item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal Index As Integer)
            Chart.Invalidate()
            MyBase.RemoveItem(Index)
        End Sub
    End Class

    Public Class ChartArea
        Friend Chart As Chart
        Private _BackImage As String = ""

        Public ReadOnly Property AxisX As New Axis(Me, False)
        Public ReadOnly Property AxisX2 As New Axis(Me, False)
        Public ReadOnly Property AxisY As New Axis(Me, True)
        Public ReadOnly Property AxisY2 As New Axis(Me, True)
        Public Property BackColor As Color
        Public Property BackImageAlignment As ChartImageAlignmentStyle
        Public Property BackImageWrapMode As ChartImageWrapMode
        Public Property BorderColor As Color
        Public Property BorderDashStyle As ChartDashStyle
        Public Property BorderWidth As Integer = 1
        Public Property Name As String = ""
        Public ReadOnly Property Position As New ElementPosition

        ''' <summary>
        ''' Name of an image of the chart's Images, or "" for none.
        ''' </summary>
        Public Property BackImage As String
            Get
                Return _BackImage
            End Get
            Set(ByVal Value As String)
                _BackImage = Value
                Chart?.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The plot rectangle in pixels of the chart: the area's share of the control (Position in
        ''' percent from the top left corner, or all of it when Auto), less room for the labels of
        ''' the primary axes, Y on the left and X below.
        ''' </summary>
        Friend Function InnerPlot() As RectangleF
            Dim W As Single = Chart.Width, H As Single = Chart.Height
            If Not Position.Auto Then
                W *= Position.Width / 100
                H *= Position.Height / 100
            End If
            Dim Y As Size = AxisY.LabelSize(), X As Size = AxisX.LabelSize()
            Return RectangleF.FromLTRB(Y.Width, Y.Height / 2, W - X.Width / 2, H - Math.Max(Y.Height / 2, X.Height))
        End Function
    End Class

    ''' <summary>
    ''' Width and Height in percent of the chart; Auto uses the whole chart.
    ''' </summary>
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property Width As Single = 100
        Public Property Height As Single = 100
    End Class

    ''' <summary>
    ''' A grid or tick mark of an axis. Interval 0 draws no lines on a linear axis.
    ''' </summary>
    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LabelStyle
        Public Property Font As Font = Control.DefaultFont
        Public Property Format As String = ""
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
    End Class

    Public Class Axis
        Private ReadOnly Area As ChartArea
        Friend ReadOnly Vertical As Boolean
        Private _Minimum, _Maximum As Double

        Friend Sub New(ByVal Area As ChartArea, ByVal Vertical As Boolean)
            Me.Area = Area
            Me.Vertical = Vertical
        End Sub

        Public Property Enabled As AxisEnabled
        Public Property IsLabelAutoFit As Boolean = True
        Public Property IsLogarithmic As Boolean
        Public Property IsStartedFromZero As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public Property LineDashStyle As ChartDashStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New Grid
        Public ReadOnly Property MinorGrid As New Grid With {.Enabled = False}
        Public Property TitleFont As Font

        Public Property Minimum As Double
            Get
                Return _Minimum
            End Get
            Set(ByVal Value As Double)
                _Minimum = Value
                Area.Chart?.Invalidate()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return _Maximum
            End Get
            Set(ByVal Value As Double)
                _Maximum = Value
                Area.Chart?.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' A logarithmic axis is linear in log10 of its values.
        ''' </summary>
        Private Function Scale(ByVal Value As Double) As Double
            Return If(IsLogarithmic, Math.Log10(Value), Value)
        End Function

        ''' <summary>
        ''' Pixel of Value within the plot rectangle R: Minimum at the left or bottom edge, Maximum
        ''' at the right or top edge.
        ''' </summary>
        Friend Function ToPixel(ByVal Value As Double, ByVal R As RectangleF) As Double
            Dim Part As Double = (Scale(Value) - Scale(Minimum)) / (Scale(Maximum) - Scale(Minimum))
            Return If(Vertical, R.Bottom - Part * R.Height, R.Left + Part * R.Width)
        End Function

        Public Function ValueToPixelPosition(ByVal Value As Double) As Double
            Return ToPixel(Value, Area.InnerPlot())
        End Function

        Public Function PixelPositionToValue(ByVal Position As Double) As Double
            Dim R As RectangleF = Area.InnerPlot()
            Dim Part As Double = If(Vertical, (R.Bottom - Position) / R.Height, (Position - R.Left) / R.Width)
            Dim Value As Double = Scale(Minimum) + Part * (Scale(Maximum) - Scale(Minimum))
            Return If(IsLogarithmic, 10 ^ Value, Value)
        End Function

        ''' <summary>
        ''' The values of grid lines or labels within Minimum to Maximum: every Interval from Minimum
        ''' plus Offset; on a logarithmic axis every decade, and with Fine the 2 to 9 times of each
        ''' decade in between.
        ''' </summary>
        Friend Function Steps(ByVal Interval As Double, ByVal Offset As Double, Optional ByVal Fine As Boolean = False) As List(Of Double)
            Dim Values As New List(Of Double)
            If IsLogarithmic Then
                For Decade As Double = Math.Floor(Math.Log10(Minimum)) To Math.Log10(Maximum)
                    For Factor As Integer = If(Fine, 2, 1) To If(Fine, 9, 1)
                        Dim V As Double = Factor * 10 ^ Decade
                        If V >= Minimum And V <= Maximum Then Values.Add(V)
                    Next
                Next
            ElseIf Interval > 0 Then
                For V As Double = Minimum + Offset To Maximum + Interval / 1000 Step Interval
                    Values.Add(V)
                Next
            End If
            Return Values
        End Function

        ''' <summary>
        ''' Size of the larger of the first and last label (the widest on these axes), or nothing
        ''' when the axis is off or its labels are empty.
        ''' </summary>
        Friend Function LabelSize() As Size
            Dim Result As Size
            If Enabled = AxisEnabled.False Then Return Result
            Dim Values As List(Of Double) = Steps(LabelStyle.Interval, LabelStyle.IntervalOffset)
            For Each V As Double In Values.Take(1).Concat(Values.Skip(1).Reverse().Take(1))
                Dim Text As String = V.ToString(LabelStyle.Format)
                If Text = "" Then Continue For
                Dim Size As Size = TextRenderer.MeasureText(Text, LabelStyle.Font)
                Result = New Size(Math.Max(Result.Width, Size.Width), Math.Max(Result.Height, Size.Height))
            Next
            Return Result
        End Function
    End Class

    Public Class Series
        Public Property BorderColor As Color
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderWidth As Integer = 1
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public Property Enabled As Boolean = True
        Public Property Name As String = ""
        Public ReadOnly Property Points As New DataPointCollection
        Public Property YAxisType As AxisType
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>
        ''' Replaces the points by one per X value, with the Y value of the same position.
        ''' </summary>
        Public Sub DataBindXY(ByVal XValues As IEnumerable, ByVal YValues As IEnumerable)
            Dim Y As Object() = YValues.Cast(Of Object)().ToArray()
            Dim I As Integer = 0
            Clear()
            For Each X As Object In XValues
                Add(New DataPoint(CDbl(X), CDbl(Y(I))))
                I += 1
            Next
        End Sub
    End Class

    Public Class DataPoint
        Friend ReadOnly XValue, YValue As Double

        Public Sub New(ByVal XValue As Double, ByVal YValue As Double)
            Me.XValue = XValue
            Me.YValue = YValue
        End Sub

        ''' <summary>
        ''' Font of the label; Nothing uses the chart's font.
        ''' </summary>
        Public Property Font As Font
        Public Property Label As String = ""
        Public Property LabelBackColor As Color
        Public Property LabelForeColor As Color = Color.Black
        Public Property MarkerColor As Color
        ''' <summary>
        ''' Name of an image of the chart's Images, drawn instead of MarkerStyle; "" for none.
        ''' </summary>
        Public Property MarkerImage As String = ""
        Public Property MarkerSize As Integer = 5
        Public Property MarkerStyle As MarkerStyle
    End Class

    Public Class NamedImage
        Public Sub New(ByVal Name As String, ByVal Image As Image)
            Me.Name = Name
            Me.Image = Image
        End Sub

        Public Property Name As String
        Public Property Image As Image
    End Class

End Namespace
