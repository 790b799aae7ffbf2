' Stand-in for System.Windows.Forms.DataVisualization.Charting (not the real library): Mono's copy
' is a shell whose members throw. It holds the members the project calls: charts with chart
' areas, axes (fixed or automatic ranges, grid, labels), strip lines, cursors with a selection,
' titles and series of X/Y points drawn as fast lines or points with GDI+, pixel/value conversion
' and hit testing of the drawn points.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        FastLine = 0
        FastPoint = 1
        Line = 2
        Point = 3
    End Enum

    <Flags()>
    Public Enum LabelAutoFitStyles
        None = 0
        IncreaseFont = 1
        DecreaseFont = 2
        LabelsAngleStep30 = 4
        LabelsAngleStep45 = 8
        LabelsAngleStep90 = 16
    End Enum

    Public Enum AxisEnabled
        Auto = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum GradientStyle
        None = 0
        LeftRight = 1
        VerticalCenter = 2
    End Enum

    Public Enum ChartDashStyle
        NotSet = 0
        Dash = 1
        Solid = 2
    End Enum

    Public Enum ChartElementType
        [Nothing] = 0
        DataPoint = 1
    End Enum

    ''' <summary>Elements looked up by name in their collections.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Property Owner As Chart
    End Class

    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Implements IEnumerable(Of T)

        Protected ReadOnly Items As New List(Of T)
        Private ReadOnly oChart As Chart

        Friend Sub New(ByVal Chart As Chart)
            oChart = Chart
        End Sub

        ''' <summary>
        ''' This Add accepts a name that is already in the collection, and a lookup by that name
        ''' then returns the first match; the library throws ArgumentException for a duplicate name.
        ''' </summary>
        Public Sub Add(ByVal Item As T)
            Item.Owner = oChart
            Items.Add(Item)
            oChart?.Invalidate()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                Return Items(Index)
            End Get
        End Property

        ''' <summary>By name; an unknown name throws ArgumentException, as a lookup that fails.</summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As T
            Get
                Dim found As T = FindByName(Name)
                If found Is Nothing Then Throw New ArgumentException("No element named '" & Name & "'")
                Return found
            End Get
        End Property

        Private Function FindByName(ByVal Name As String) As T
            Return Items.FirstOrDefault(Function(i) i.Name = Name)
        End Function

        Friend Function IndexOf(ByVal Name As String) As Integer
            Return Items.FindIndex(Function(i) i.Name = Name)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ChartAreaCollection : Inherits ChartNamedElementCollection(Of ChartArea)
        Friend Sub New(ByVal Chart As Chart)
            MyBase.New(Chart)
        End Sub
    End Class

    Public Class SeriesCollection : Inherits ChartNamedElementCollection(Of Series)
        Friend Sub New(ByVal Chart As Chart)
            MyBase.New(Chart)
        End Sub
    End Class

    Public Class TitleCollection : Inherits ChartNamedElementCollection(Of Title)
        Friend Sub New(ByVal Chart As Chart)
            MyBase.New(Chart)
        End Sub
    End Class

    ''' <summary>A position in percent of the containing element.</summary>
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class TickMark
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class AxisScaleBreakStyle
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class StripLine
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property StripWidth As Double
        Public Property BackColor As Color = Color.Empty
        Public Property Text As String = ""
        Public Property TextAlignment As StringAlignment = StringAlignment.Far
        Public Property TextLineAlignment As StringAlignment = StringAlignment.Near
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property ForeColor As Color = Color.Black
        Public Property Tag As Object
    End Class

    Public Class StripLinesCollection
        Inherits List(Of StripLine)
    End Class

    Public Class Cursor
        Public Property SelectionStart As Double = Double.NaN
        Public Property SelectionEnd As Double = Double.NaN
        Public Property SelectionColor As Color = Color.LightGray
    End Class

    Public Class Axis
        Friend Area As ChartArea
        Friend ReadOnly IsX As Boolean
        Private oRoundValues As Boolean

        Friend Sub New(ByVal Area As ChartArea, ByVal IsX As Boolean)
            Me.Area = Area
            Me.IsX = IsX
        End Sub

        ''' <summary>NaN: computed from the data.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        ''' <summary>0: computed from the range.</summary>
        Public Property Interval As Double
        Public Property Title As String = ""
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property LabelStyle As New LabelStyle
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
        ''' <summary>
        ''' Tick marks, major and minor, are stored here but never drawn, while the library draws
        ''' major tick marks by default.
        ''' </summary>
        Public Property MajorTickMark As New TickMark
        Public Property MinorTickMark As New TickMark With {.Enabled = False}
        Public Property LineColor As Color = Color.Black
        Public Property InterlacedColor As Color = Color.Empty
        Public Property LabelAutoFitStyle As LabelAutoFitStyles = LabelAutoFitStyles.IncreaseFont Or LabelAutoFitStyles.DecreaseFont
        Public Property ScaleBreakStyle As New AxisScaleBreakStyle
        Public ReadOnly Property StripLines As New StripLinesCollection

        ''' <summary>Rounds the automatic range outward to whole intervals.</summary>
        Public Sub RoundAxisValues()
            oRoundValues = True
        End Sub

        ''' <summary>The range in use: the fixed bounds, else those of the enabled series' points.</summary>
        Friend Sub GetRange(ByRef Min As Double, ByRef Max As Double)
            Dim dataMin As Double = Double.MaxValue, dataMax As Double = Double.MinValue
            If Double.IsNaN(Minimum) OrElse Double.IsNaN(Maximum) Then
                For Each s As Series In Area.SeriesOfArea()
                    For Each p As DataPoint In s.Points
                        Dim v As Double = If(IsX, p.XValue, p.YValues(0))
                        If v < dataMin Then dataMin = v
                        If v > dataMax Then dataMax = v
                    Next
                Next
                If dataMin > dataMax Then
                    dataMin = 0
                    dataMax = 1
                ElseIf dataMin = dataMax Then
                    dataMin -= 1
                    dataMax += 1
                End If
                If oRoundValues OrElse Not IsX Then
                    Dim stepValue As Double = NiceInterval(dataMax - dataMin)
                    dataMin = Math.Floor(dataMin / stepValue) * stepValue
                    dataMax = Math.Ceiling(dataMax / stepValue) * stepValue
                End If
            End If
            Min = If(Double.IsNaN(Minimum), dataMin, Minimum)
            Max = If(Double.IsNaN(Maximum), dataMax, Maximum)
            If Max <= Min Then Max = Min + 1
        End Sub

        Friend Function IntervalFor(ByVal Min As Double, ByVal Max As Double) As Double
            If Interval > 0 Then Return Interval
            Return NiceInterval(Max - Min)
        End Function

        Friend Shared Function NiceInterval(ByVal Range As Double) As Double
            If Range <= 0 Then Return 1
            Dim raw As Double = Range / 5
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim n As Double = raw / mag
            Return If(n < 1.5, 1, If(n < 3, 2, If(n < 7, 5, 10))) * mag
        End Function

        Friend ReadOnly Property IsShown As Boolean
            Get
                Return Enabled <> AxisEnabled.False
            End Get
        End Property

        ''' <summary>The axis value at a pixel of the chart (X for the X axis, Y for the Y axis).</summary>
        Public Function PixelPositionToValue(ByVal Position As Double) As Double
            Dim min As Double, max As Double
            GetRange(min, max)
            Return PixelPositionToValue(Position, Area.PlotRectangle(), min, max)
        End Function

        Public Function ValueToPixelPosition(ByVal Value As Double) As Double
            Dim min As Double, max As Double
            GetRange(min, max)
            Return ValueToPixelPosition(Value, Area.PlotRectangle(), min, max)
        End Function

        ''' <summary>The same mappings with the plot rectangle and range the caller holds.</summary>
        Friend Function PixelPositionToValue(ByVal Position As Double, ByVal R As RectangleF, ByVal Min As Double, ByVal Max As Double) As Double
            If IsX Then Return Min + (Position - R.Left) / R.Width * (Max - Min)
            Return Min + (R.Bottom - Position) / R.Height * (Max - Min)
        End Function

        Friend Function ValueToPixelPosition(ByVal Value As Double, ByVal R As RectangleF, ByVal Min As Double, ByVal Max As Double) As Double
            If IsX Then Return R.Left + (Value - Min) / (Max - Min) * R.Width
            Return R.Bottom - (Value - Min) / (Max - Min) * R.Height
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Sub New()
            AxisX = New Axis(Me, True)
            AxisY = New Axis(Me, False)
            ' The secondary axes start disabled, and nothing here draws them or places a series on
            ' them; in the library they default to Auto and appear once a series uses them.
            AxisX2 = New Axis(Me, True) With {.Enabled = AxisEnabled.False}
            AxisY2 = New Axis(Me, False) With {.Enabled = AxisEnabled.False}
        End Sub

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        ''' <summary>The secondary axes: kept, not drawn.</summary>
        Public ReadOnly Property AxisX2 As Axis
        Public ReadOnly Property AxisY2 As Axis
        Public Property CursorX As New Cursor
        ''' <summary>
        ''' Only CursorX's selection is shaded when drawing, so a selection set on CursorY is kept
        ''' but not shown, whereas the library shades both.
        ''' </summary>
        Public Property CursorY As New Cursor
        Public Property InnerPlotPosition As New ElementPosition
        Public Property BackColor As Color = Color.Empty
        ''' <summary>
        ''' Drawing and layout never read BackGradientStyle, ShadowColor, BorderDashStyle,
        ''' AlignWithChartArea or IsSameFontSizeForAllAxes here, though the library applies each of
        ''' them.
        ''' </summary>
        Public Property BackGradientStyle As GradientStyle = GradientStyle.None
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.NotSet
        Public Property ShadowColor As Color = Color.Empty
        Public Property AlignWithChartArea As String = ""
        Public Property IsSameFontSizeForAllAxes As Boolean
        Public Property Visible As Boolean = True

        Friend Function SeriesOfArea() As IEnumerable(Of Series)
            If Owner Is Nothing Then Return New Series() {}
            Dim first As Boolean = Owner.ChartAreas.Count > 0 AndAlso Owner.ChartAreas(0) Is Me
            Return Owner.Series.Where(Function(s) s.Enabled AndAlso (s.ChartArea = Name OrElse (s.ChartArea = "" AndAlso first)))
        End Function

        ''' <summary>This area's rectangle in the chart: a share of a column of the visible areas.</summary>
        Friend Function AreaRectangle() As RectangleF
            If Owner Is Nothing Then Return RectangleF.Empty
            Dim size As Size = Owner.ClientSize
            Dim visible As List(Of ChartArea) = Owner.ChartAreas.Where(Function(a) a.Visible).ToList()
            Dim index As Integer = visible.IndexOf(Me)
            If index < 0 Then Return RectangleF.Empty
            ' Visible areas are stacked in equal rows over the full client width, so three areas
            ' in a 300-pixel-high chart get 100 pixels each; the library's automatic layout and
            ' its area Position setting are not imitated.
            Dim h As Single = CSng(size.Height) / visible.Count
            Return New RectangleF(0, index * h, size.Width, h)
        End Function

        ''' <summary>Where the points are drawn: the InnerPlotPosition, else room left for labels.</summary>
        Friend Function PlotRectangle() As RectangleF
            Dim a As RectangleF = AreaRectangle()
            If Not InnerPlotPosition.Auto Then
                Return New RectangleF(a.X + InnerPlotPosition.X * a.Width / 100.0F, a.Y + InnerPlotPosition.Y * a.Height / 100.0F,
                                      Math.Max(1.0F, InnerPlotPosition.Width * a.Width / 100.0F), Math.Max(1.0F, InnerPlotPosition.Height * a.Height / 100.0F))
            End If
            Dim left As Single = If(AxisY.IsShown AndAlso AxisY.LabelStyle.Enabled, 45.0F, 5.0F) + If(AxisY.Title <> "", 14.0F, 0.0F)
            Dim bottom As Single = If(AxisX.IsShown AndAlso AxisX.LabelStyle.Enabled, 18.0F, 5.0F)
            Dim top As Single = 5.0F + Owner.Titles.Where(Function(t) t.DockedToChartArea = Name).Count() * 14.0F
            Return New RectangleF(a.X + left, a.Y + top, Math.Max(1.0F, a.Width - left - 10), Math.Max(1.0F, a.Height - top - bottom))
        End Function
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property DockedToChartArea As String = ""
        Public Property DockingOffset As Integer
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
    End Class

    Public Class DataPoint
        Public Sub New(ByVal X As Double, ByVal Y As Double)
            XValue = X
            YValues = New Double() {Y}
        End Sub

        Public Property XValue As Double
        Public Property YValues As Double() = New Double() {0}
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        Friend Owner As Series

        Public Function AddXY(ByVal XValue As Object, ByVal YValue As Object) As Integer
            Add(New DataPoint(Convert.ToDouble(XValue), Convert.ToDouble(YValue)))
            Owner?.Changed()
            Return Count - 1
        End Function

        Public Overloads Sub Clear()
            MyBase.Clear()
            Owner?.Changed()
        End Sub

        ''' <summary>The point with the least value: "Y" or "Y1" the first Y value, "X" the X value.
        ''' Nothing when there are no points.</summary>
        Public Function FindMinByValue(Optional ByVal ValueName As String = "Y") As DataPoint
            Return Find(ValueName, -1)
        End Function

        Public Function FindMaxByValue(Optional ByVal ValueName As String = "Y") As DataPoint
            Return Find(ValueName, 1)
        End Function

        Private Overloads Function Find(ByVal ValueName As String, ByVal Sign As Integer) As DataPoint
            Dim best As DataPoint = Nothing
            ' Any name other than "X" reads the first Y value, so "Y2" gives the same point as
            ' "Y", whereas the library compares the second Y value for "Y2".
            Dim useX As Boolean = ValueName.Trim().ToUpperInvariant() = "X"
            For Each p As DataPoint In Me
                If best Is Nothing Then
                    best = p
                ElseIf Sign * (If(useX, p.XValue, p.YValues(0)) - If(useX, best.XValue, best.YValues(0))) > 0 Then
                    best = p
                End If
            Next
            Return best
        End Function
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Sub New()
            Points.Owner = Me
        End Sub

        Public ReadOnly Property Points As New DataPointCollection
        Public Property ChartArea As String = ""
        ''' <summary>
        ''' The default chart type here is FastLine; in the library a new series defaults to Column.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.FastLine
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' Nothing in this stub draws a legend, so this flag has no visible effect, unlike the
        ''' library, where it keeps the series out of the legend.
        ''' </summary>
        Public Property IsVisibleInLegend As Boolean = True

        Friend Sub Changed()
            Owner?.Invalidate()
        End Sub
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.[Nothing]
        Public Property Series As Series
        Public Property PointIndex As Integer = -1
        Public Property ChartArea As ChartArea
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' A series without its own colour cycles through this fixed list by its index, so the 11th
        ''' series gets RoyalBlue again; the library takes these colours from its Palette setting,
        ''' which this stub lacks.
        ''' </summary>
        Private Shared ReadOnly DefaultPalette As Color() = {Color.RoyalBlue, Color.Orange, Color.Firebrick, Color.SeaGreen,
            Color.MediumPurple, Color.SaddleBrown, Color.DeepPink, Color.Gray, Color.Olive, Color.Teal}

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            Titles = New TitleCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Titles As TitleCollection
        Public Property PaletteCustomColors As Color() = New Color() {}

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>The colour a series is drawn with: its own, else the palette's by its index.</summary>
        Friend Function SeriesColor(ByVal S As Series) As Color
            If Not S.Color.IsEmpty Then Return S.Color
            Dim i As Integer = Math.Max(0, Series.IndexOf(S.Name))
            ' Custom colours win here whenever the array has entries; in the library they are used
            ' only when Palette is set to None.
            If PaletteCustomColors IsNot Nothing AndAlso PaletteCustomColors.Length > 0 Then Return PaletteCustomColors(i Mod PaletteCustomColors.Length)
            Return DefaultPalette(i Mod DefaultPalette.Length)
        End Function

        ''' <summary>The drawn point nearest to (X, Y), within 6 pixels; else PointIndex -1.</summary>
        Public Function HitTest(ByVal X As Integer, ByVal Y As Integer) As HitTestResult
            ' Only data points are reported: a click inside a plot away from any point leaves the
            ' type Nothing with ChartArea set, and axes, titles and strip lines are never hit,
            ' whereas the library reports such elements, for example PlottingArea.
            Dim result As New HitTestResult
            Dim best As Double = 36
            For Each a As ChartArea In ChartAreas
                If Not a.Visible Then Continue For
                Dim r As RectangleF = a.PlotRectangle()
                If Not r.Contains(X, Y) Then Continue For
                result.ChartArea = a
                Dim xMin As Double, xMax As Double, yMin As Double, yMax As Double
                a.AxisX.GetRange(xMin, xMax)
                a.AxisY.GetRange(yMin, yMax)
                For Each s As Series In a.SeriesOfArea()
                    For i As Integer = 0 To s.Points.Count - 1
                        Dim p As DataPoint = s.Points(i)
                        Dim px As Double = a.AxisX.ValueToPixelPosition(p.XValue, r, xMin, xMax)
                        Dim py As Double = a.AxisY.ValueToPixelPosition(p.YValues(0), r, yMin, yMax)
                        Dim d As Double = (px - X) ^ 2 + (py - Y) ^ 2
                        If d < best Then
                            best = d
                            result.Series = s
                            result.PointIndex = i
                            result.ChartElementType = ChartElementType.DataPoint
                        End If
                    Next
                Next
            Next
            Return result
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            For Each a As ChartArea In ChartAreas
                If a.Visible Then DrawArea(g, a)
            Next
        End Sub

        Private Sub DrawArea(ByVal g As Graphics, ByVal a As ChartArea)
            Dim r As RectangleF = a.PlotRectangle()
            If r.Width < 2 OrElse r.Height < 2 Then Return
            Dim ar As RectangleF = a.AreaRectangle()
            Dim xMin As Double, xMax As Double, yMin As Double, yMax As Double
            a.AxisX.GetRange(xMin, xMax)
            a.AxisY.GetRange(yMin, yMax)
            Dim toX As Func(Of Double, Single) = Function(v) CSng(a.AxisX.ValueToPixelPosition(v, r, xMin, xMax))
            Dim toY As Func(Of Double, Single) = Function(v) CSng(a.AxisY.ValueToPixelPosition(v, r, yMin, yMax))

            If Not a.BackColor.IsEmpty Then
                Using b As New SolidBrush(a.BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If

            ' Titles docked to this area, above its plot.
            Dim ty As Single = ar.Top + 2
            For Each t As Title In Titles
                ' Only titles docked to this area are drawn, so a title with an empty
                ' DockedToChartArea appears nowhere, where the library draws it at the top of the
                ' chart; Alignment and DockingOffset are ignored.
                If t.DockedToChartArea <> a.Name OrElse t.Text = "" Then Continue For
                Using b As New SolidBrush(Color.Black)
                    g.DrawString(t.Text, t.Font, b, r.Left, ty)
                End Using
                ty += 14
            Next

            ' Grid and labels.
            Using gridPen As New Pen(a.AxisX.MajorGrid.LineColor), gridPenY As New Pen(a.AxisY.MajorGrid.LineColor), labelBrush As New SolidBrush(ForeColor), labelFont As New Font("Microsoft Sans Serif", 7)
                ' Only the Y grid gets a dash style, so X grid lines stay solid even when their
                ' LineDashStyle is Dash, although the library applies it on both axes.
                gridPenY.DashStyle = ToDash(a.AxisY.MajorGrid.LineDashStyle)
                Dim ix As Double = a.AxisX.IntervalFor(xMin, xMax)
                If (xMax - xMin) / ix < 200 Then
                    Dim v As Double = Math.Ceiling(xMin / ix) * ix
                    While v <= xMax + ix * 0.000001
                        Dim px As Single = toX(v)
                        If a.AxisX.MajorGrid.Enabled Then g.DrawLine(gridPen, px, r.Top, px, r.Bottom)
                        If a.AxisX.IsShown AndAlso a.AxisX.LabelStyle.Enabled Then g.DrawString(Math.Round(v, 6).ToString(), labelFont, labelBrush, px - 8, r.Bottom + 2)
                        v += ix
                    End While
                End If
                Dim iy As Double = a.AxisY.IntervalFor(yMin, yMax)
                If (yMax - yMin) / iy < 200 Then
                    Dim v As Double = Math.Ceiling(yMin / iy) * iy
                    While v <= yMax + iy * 0.000001
                        Dim py As Single = toY(v)
                        If a.AxisY.MajorGrid.Enabled Then g.DrawLine(gridPenY, r.Left, py, r.Right, py)
                        If a.AxisY.IsShown AndAlso a.AxisY.LabelStyle.Enabled Then g.DrawString(Math.Round(v, 6).ToString(), labelFont, labelBrush, ar.Left + If(a.AxisY.Title <> "", 14, 0), py - 6)
                        v += iy
                    End While
                End If
                ' Only the Y axis title is drawn; an X axis Title and any TitleAlignment are
                ' stored but never used, unlike the library.
                If a.AxisY.Title <> "" Then
                    Dim state As Drawing2D.GraphicsState = g.Save()
                    g.TranslateTransform(ar.Left + 1, r.Top + r.Height / 2 + 30)
                    g.RotateTransform(-90)
                    g.DrawString(a.AxisY.Title, labelFont, labelBrush, 0, 0)
                    g.Restore(state)
                End If
            End Using

            Dim oldClip As Region = g.Clip
            g.SetClip(r)

            ' Strip lines: one strip at IntervalOffset (Interval 0) or repeated every Interval.
            For Each axisItem As Axis In New Axis() {a.AxisX, a.AxisY}
                For Each s As StripLine In axisItem.StripLines
                    If s.StripWidth <= 0 OrElse s.BackColor.IsEmpty OrElse s.BackColor.A = 0 Then Continue For
                    Dim starts As New List(Of Double)
                    If s.Interval > 0 Then
                        Dim lo As Double = If(axisItem.IsX, xMin, yMin), hi As Double = If(axisItem.IsX, xMax, yMax)
                        If (hi - lo) / s.Interval < 500 Then
                            Dim v As Double = s.IntervalOffset + Math.Floor((lo - s.IntervalOffset) / s.Interval) * s.Interval
                            While v <= hi
                                starts.Add(v)
                                v += s.Interval
                            End While
                        End If
                    Else
                        starts.Add(s.IntervalOffset)
                    End If
                    Using b As New SolidBrush(s.BackColor)
                        For Each v As Double In starts
                            If axisItem.IsX Then
                                Dim x1 As Single = toX(v), x2 As Single = toX(v + s.StripWidth)
                                g.FillRectangle(b, Math.Min(x1, x2), r.Top, Math.Max(1.0F, Math.Abs(x2 - x1)), r.Height)
                            Else
                                Dim y1 As Single = toY(v), y2 As Single = toY(v + s.StripWidth)
                                g.FillRectangle(b, r.Left, Math.Min(y1, y2), r.Width, Math.Max(1.0F, Math.Abs(y2 - y1)))
                            End If
                        Next
                    End Using
                    If s.Text <> "" AndAlso starts.Count > 0 Then
                        Using b As New SolidBrush(s.ForeColor)
                            If axisItem.IsX Then
                                g.DrawString(s.Text, s.Font, b, toX(starts(0)) + 2, r.Top + 2)
                            Else
                                Dim tx As Single = If(s.TextAlignment = StringAlignment.Near, r.Left + 2, r.Right - g.MeasureString(s.Text, s.Font).Width - 2)
                                g.DrawString(s.Text, s.Font, b, tx, toY(starts(0)) - s.Font.Height)
                            End If
                        End Using
                    End If
                Next
            Next

            ' The cursor's selection.
            If Not Double.IsNaN(a.CursorX.SelectionStart) AndAlso Not Double.IsNaN(a.CursorX.SelectionEnd) AndAlso a.CursorX.SelectionStart <> a.CursorX.SelectionEnd Then
                Dim x1 As Single = toX(Math.Min(a.CursorX.SelectionStart, a.CursorX.SelectionEnd)), x2 As Single = toX(Math.Max(a.CursorX.SelectionStart, a.CursorX.SelectionEnd))
                Using b As New SolidBrush(Color.FromArgb(120, a.CursorX.SelectionColor))
                    g.FillRectangle(b, x1, r.Top, x2 - x1, r.Height)
                End Using
            End If

            ' The series.
            For Each s As Series In a.SeriesOfArea()
                If s.Points.Count = 0 Then Continue For
                Dim c As Color = SeriesColor(s)
                If s.ChartType = SeriesChartType.FastPoint OrElse s.ChartType = SeriesChartType.Point Then
                    Using b As New SolidBrush(c)
                        ' Point series are drawn as fixed 3-pixel squares with no marker size or
                        ' style, and BorderWidth affects lines only; the library sizes markers by
                        ' MarkerSize, 5 by default.
                        Dim m As Single = 3
                        For Each p As DataPoint In s.Points
                            If p.XValue < xMin OrElse p.XValue > xMax Then Continue For
                            g.FillRectangle(b, toX(p.XValue) - m / 2, toY(p.YValues(0)) - m / 2, m, m)
                        Next
                    End Using
                Else
                    Dim pts As New List(Of PointF)
                    For Each p As DataPoint In s.Points
                        pts.Add(New PointF(toX(p.XValue), Math.Max(-100000.0F, Math.Min(100000.0F, toY(p.YValues(0))))))
                    Next
                    Using pen As New Pen(c, Math.Max(1, s.BorderWidth))
                        If pts.Count = 1 Then
                            Using b As New SolidBrush(c)
                                g.FillRectangle(b, pts(0).X - 1, pts(0).Y - 1, 2, 2)
                            End Using
                        Else
                            g.DrawLines(pen, pts.ToArray())
                        End If
                    End Using
                End If
            Next

            g.Clip = oldClip
            ' The border is drawn whenever BorderColor is set, whatever BorderDashStyle holds; in
            ' the library the default NotSet style draws no border.
            If Not a.BorderColor.IsEmpty Then
                Using p As New Pen(a.BorderColor)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
            If a.AxisX.IsShown Then
                Using p As New Pen(a.AxisX.LineColor)
                    g.DrawLine(p, r.Left, r.Bottom, r.Right, r.Bottom)
                End Using
            End If
            If a.AxisY.IsShown Then
                Using p As New Pen(a.AxisY.LineColor)
                    g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom)
                End Using
            End If
        End Sub

        Private Shared Function ToDash(ByVal Style As ChartDashStyle) As DashStyle
            Return If(Style = ChartDashStyle.Dash, DashStyle.Dash, DashStyle.Solid)
        End Function
    End Class

End Namespace
