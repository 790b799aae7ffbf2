' Plots machine axis values from a list of simulation points on three charts: the main chart
' Graph, a smaller ZoomGraph whose X cursor selection sets the range shown on the main chart, and
' GraphExtra, which shows one numeric point parameter picked in a combo box. Each axis i has a
' point-based series "A"+i, plotted against the 1-based point number, and a time-based series
' "T"+i, plotted against the point time; ZoomGraph holds "ZA"/"ZT" copies for axes 0 to 5 only.
' LoadChart fills the series and selects the time base. The radio-button handler then turns on the
' series of the chosen base and sets every X range, and the zoom mouse handlers move or resize the
' selection and copy it to the main and extra X axes. IsPointBased, AreaZoomWidth and ClicPosition
' are shared by all these paths. The Load handler must run before any limit line is shown or
' hidden, because it creates the strip lines that those routines then change.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class usrChartWithZoom

    Enum enumClicPosition
        NotDefined = 0
        SetStart = 1
        SetEnd = 2
        Drag = 3
    End Enum

    Enum enumDisplayType
        FastLine = 0
        FastPoint = 1
    End Enum

    Enum enumLimitType
        Min = 0
        Max = 1
    End Enum

    ''' <summary>
    ''' Width of the current zoom selection in X units. A Drag keeps this width while moving, and
    ''' UpdateZoomScale takes its percentages of it. It starts at 50 until LoadChart or the base
    ''' handler measures the real selection.
    ''' </summary>
    Private AreaZoomWidth As Integer = 50
    ''' <summary>
    ''' StripWidth is in Y-axis units, so a visible limit line is 0.4 axis units thick whatever the
    ''' scale.
    ''' </summary>
    Private AxisLimitLineWidth As Double = 0.4
    ''' <summary>
    ''' Half-width, in X units, of the band around each selection edge where a press grabs that edge
    ''' rather than the whole area. UpdateZoomScale recalculates it.
    ''' </summary>
    Private AreaPickTolerance As Integer = 5
    ''' <summary>
    ''' Smallest selection width that ZoomCursorVerifications lets the user leave behind; it is also
    ''' recalculated by UpdateZoomScale.
    ''' </summary>
    Private MinZoomAreaWidth As Integer = 20

    ''' <summary>
    ''' Set by MouseDown from where the press lands, read by MouseMove and ZoomCursorVerifications,
    ''' and cleared on MouseUp, so moves without a pressed edge or area do nothing.
    ''' </summary>
    Private ClicPosition As enumClicPosition = enumClicPosition.NotDefined

    ''' <summary>
    ''' Hover markers: a vertical and a horizontal line that follow the data point under the mouse,
    ''' one pair on Graph and one pair (Extra) on GraphExtra.
    ''' </summary>
    Private oXLinePosition As New StripLine
    Private oYLinePosition As New StripLine
    Private oXLineExtraPosition As New StripLine
    Private oYLineExtraPosition As New StripLine

    ''' <summary>
    ''' One Min/Max strip-line pair per axis 0 to 8 on the main Y axis. CreateAllaxesLimits creates
    ''' them and UpdateAxisLimitsDisplay shows or hides them by changing width and text. Pairs for
    ''' axes the machine does not have stay Nothing.
    ''' </summary>
    Private oA0Min As StripLine
    Private oA0Max As StripLine
    Private oA1Min As StripLine
    Private oA1Max As StripLine
    Private oA2Min As StripLine
    Private oA2Max As StripLine
    Private oA3Min As StripLine
    Private oA3Max As StripLine
    Private oA4Min As StripLine
    Private oA4Max As StripLine
    Private oA5Min As StripLine
    Private oA5Max As StripLine
    Private oA6Min As StripLine
    Private oA6Max As StripLine
    Private oA7Min As StripLine
    Private oA7Max As StripLine
    Private oA8Min As StripLine
    Private oA8Max As StripLine

    ''' <summary>
    ''' Right ends of the X range for the time base and the point base, set by LoadChart. A
    ''' GraphMaxPoints of 0 tells the base handler that nothing is loaded yet.
    ''' </summary>
    Private GraphMaxTime As Double = 0
    Private GraphMaxPoints As Double = 0

    ''' <summary>
    ''' Mirrors RadPointBasedMainGraph: it picks the series prefix (A or T) and decides whether X
    ''' values are point numbers or times.
    ''' </summary>
    Private IsPointBased As Boolean = True
    ''' <summary>
    ''' Left end of the point-based X range, and where the position marker is parked while no point
    ''' is current.
    ''' </summary>
    Private oStartIndex As Integer = 0
    ''' <summary>
    ''' True only after LoadExtraGraph has filled P0/T0 without a parse error. Every update of the
    ''' GraphExtra axes and marker is guarded by it.
    ''' </summary>
    Private IsGraphExtraLoaded As Boolean = False

    Private oParentChartArea As Chart = Nothing

#Region "Properties"

    ''' <summary>
    ''' Falls back to the main chart while oParentChartArea is Nothing.
    ''' </summary>
    ReadOnly Property ParentChartArea As Chart
        Get
            If oParentChartArea Is Nothing Then
                Return Graph
            Else
                Return oParentChartArea
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each chart uses only its first chart area; these two properties name them for the zoom and
    ''' main charts.
    ''' </summary>
    ReadOnly Property ChartAreaZoom As ChartArea
        Get
            Return ZoomGraph.ChartAreas(0)
        End Get
    End Property

    ReadOnly Property ChartAreaGraph As ChartArea
        Get
            Return Graph.ChartAreas(0)
        End Get
    End Property
    ''' <summary>
    ''' Whether the points carry times. When False, the T, ZT and T0 series are neither filled nor
    ''' toggled by DisplayAxis.
    ''' </summary>
    Private oIsTimeBasedCompatible As Boolean = True
    ''' <summary>
    ''' Backing flags for the DisplayAxis indexer, one per axis 0 to 8.
    ''' </summary>
    Private IsAxisDisplay0 As Boolean
    Private IsAxisDisplay1 As Boolean
    Private IsAxisDisplay2 As Boolean
    Private IsAxisDisplay3 As Boolean
    Private IsAxisDisplay4 As Boolean
    Private IsAxisDisplay5 As Boolean
    Private IsAxisDisplay6 As Boolean
    Private IsAxisDisplay7 As Boolean
    Private IsAxisDisplay8 As Boolean

    ''' <summary>
    ''' Checking the point radio button before hiding the time one raises its CheckedChanged, which
    ''' moves the charts to the point base; the hidden button then cannot be chosen.
    ''' </summary>
    WriteOnly Property IsTimeBasedCompatible As Boolean
        Set(value As Boolean)
            oIsTimeBasedCompatible = value
            If oIsTimeBasedCompatible = False Then
                RadPointBasedMainGraph.Checked = True
            End If
            RadTimeBasedMainGraph.Visible = oIsTimeBasedCompatible
        End Set
    End Property

    ''' <summary>
    ''' Default indexer over axes 0 to 8. Any other number returns Nothing, which for a Boolean is
    ''' False.
    ''' </summary>
    Default Property DisplayAxis(AxisNumber As Integer) As Boolean
        Get
            Select Case AxisNumber
                Case 0
                    Return IsAxisDisplay0

                Case 1
                    Return IsAxisDisplay1

                Case 2
                    Return IsAxisDisplay2

                Case 3
                    Return IsAxisDisplay3

                Case 4
                    Return IsAxisDisplay4

                Case 5
                    Return IsAxisDisplay5

                Case 6
                    Return IsAxisDisplay6

                Case 7
                    Return IsAxisDisplay7

                Case 8
                    Return IsAxisDisplay8

                Case Else
                    Return Nothing
            End Select
        End Get
        Set(value As Boolean)

            ' While VarPublic.IsGraphLoading is True, the setter changes neither the series nor
            ' the stored flag.
            If Not VarPublic.IsGraphLoading Then

                ' Showing an axis enables only the series of the current base. For example, axis 2
                ' in the time base disables A2 and ZA2 and enables T2 and ZT2. The zoom series
                ' exist only for axes 0 to 5, hence the test on AxisNumber.
                If value Then
                    Graph.Series("A" & AxisNumber).Enabled = IsPointBased
                    If AxisNumber < 6 Then ZoomGraph.Series("ZA" & AxisNumber).Enabled = IsPointBased
                    If oIsTimeBasedCompatible Then
                        Graph.Series("T" & AxisNumber).Enabled = Not IsPointBased
                        If AxisNumber < 6 Then ZoomGraph.Series("ZT" & AxisNumber).Enabled = Not IsPointBased
                    End If
                Else
                    ' Hiding an axis disables its series in both bases.
                    Graph.Series("A" & AxisNumber).Enabled = value
                    If AxisNumber < 6 Then ZoomGraph.Series("ZA" & AxisNumber).Enabled = value
                    If oIsTimeBasedCompatible Then
                        Graph.Series("T" & AxisNumber).Enabled = value
                        If AxisNumber < 6 Then ZoomGraph.Series("ZT" & AxisNumber).Enabled = value
                    End If

                End If

                ' The flag is stored after the series change, and the two calls below read it: the
                ' limit lines use DisplayAxis(i), and the Y scale uses the enabled series.
                Select Case AxisNumber
                    Case 0
                        IsAxisDisplay0 = value
                    Case 1
                        IsAxisDisplay1 = value
                    Case 2
                        IsAxisDisplay2 = value
                    Case 3
                        IsAxisDisplay3 = value
                    Case 4
                        IsAxisDisplay4 = value
                    Case 5
                        IsAxisDisplay5 = value
                    Case 6
                        IsAxisDisplay6 = value
                    Case 7
                        IsAxisDisplay7 = value
                    Case 8
                        IsAxisDisplay8 = value
                End Select

                ' Recomputes limit-line visibility first, so that the rescale sees the final state
                ' of the checkbox and series.
                UpdateAxisLimitsDisplay(ChkDisplayLimits.Checked)
                RecalculateAxesScaleForMainGraphs()

            End If
        End Set
    End Property

    ''' <summary>
    ''' 1-based number of the current point. It is stored as Integer, so the getter always returns a
    ''' whole number.
    ''' </summary>
    Private oCurrentPointNumber As Integer

    ''' <summary>
    ''' Takes a point number and places the first X strip line of the main, extra and zoom charts
    ''' there. In the time base the number becomes that point's time, e.g. 10 gives the offset
    ''' Points(9).Time. Assigning the property to itself re-applies the marker after a change of
    ''' base or after the extra chart loads.
    ''' </summary>
    Property CurrentPointPosition As Double
        Get
            Return oCurrentPointNumber
        End Get
        Set(value As Double)

            ' CInt rounds halves to even, so 2.5 is stored as 2.
            oCurrentPointNumber = CInt(value)

            ' Zero or a negative value hides the marker with zero width and parks it at
            ' oStartIndex.
            If value <= 0 Then
                ChartAreaGraph.AxisX.StripLines(0).StripWidth = 0
                ChartAreaGraph.AxisX.StripLines(0).IntervalOffset = oStartIndex
                If IsGraphExtraLoaded And GraphExtra.ChartAreas.Count > 0 Then
                    GraphExtra.ChartAreas(0).AxisX.StripLines(0).StripWidth = 0
                    GraphExtra.ChartAreas(0).AxisX.StripLines(0).IntervalOffset = oStartIndex
                End If
            Else

                ' A width of 0.05 X units draws a thin vertical line at the offset.
                ChartAreaGraph.AxisX.StripLines(0).StripWidth = 0.05
                If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.StripLines(0).StripWidth = 0.05
                If IsPointBased Then
                    ChartAreaGraph.AxisX.StripLines(0).IntervalOffset = value
                    If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.StripLines(0).IntervalOffset = value
                Else
                    ChartAreaGraph.AxisX.StripLines(0).IntervalOffset = GetTimefromPoint(CInt(value))
                    If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.StripLines(0).IntervalOffset = GetTimefromPoint(CInt(value))
                End If


            End If

            ' The zoom chart copies the main chart's marker, including the hidden case, so both
            ' always show the same position.
            ChartAreaZoom.AxisX.StripLines(0).StripWidth = ChartAreaGraph.AxisX.StripLines(0).StripWidth
            ChartAreaZoom.AxisX.StripLines(0).IntervalOffset = ChartAreaGraph.AxisX.StripLines(0).IntervalOffset

            ' Redraws the control and its charts so the moved marker appears at once.
            Refresh()

        End Set
    End Property

    ''' <summary>
    ''' Uses the first Y strip line of the main chart. A width of 0.01 makes it a visible line with
    ''' a "0°" label at its far end, and zero width hides it. When the checkbox is on,
    ''' RecalculateAxesScaleForMainGraphs later widens it to a fraction of the Y range.
    ''' </summary>
    WriteOnly Property Display0DegLine As Boolean

        Set(value As Boolean)

            If value Then
                ChartAreaGraph.AxisY.StripLines(0).StripWidth = 0.01
                ChartAreaGraph.AxisY.StripLines(0).TextAlignment = StringAlignment.Far
                ChartAreaGraph.AxisY.StripLines(0).TextLineAlignment = StringAlignment.Far
                ChartAreaGraph.AxisY.StripLines(0).Text = "0°"
            Else
                ChartAreaGraph.AxisY.StripLines(0).StripWidth = 0
                ChartAreaGraph.AxisY.StripLines(0).Text = ""
            End If

        End Set

    End Property

    ''' <summary>
    ''' Applies line or point drawing to the main A/T series of each machine axis, capped at
    ''' VarPublic.MaxNumberOfAxes. For example, 7 machine axes with a cap of 8 gives indices 0 to 6.
    ''' The zoom series keep their type.
    ''' </summary>
    WriteOnly Property DisplayType As enumDisplayType
        Set(value As enumDisplayType)

            Dim ChartType As SeriesChartType = SeriesChartType.FastLine

            If value = enumDisplayType.FastPoint Then
                ChartType = SeriesChartType.FastPoint
            End If

            Dim MaxAxes As Integer = VarPublic.oMachine.Machine.Axis.Count - 1

            If MaxAxes > VarPublic.MaxNumberOfAxes Then MaxAxes = VarPublic.MaxNumberOfAxes

            For i = 0 To MaxAxes
                Graph.Series("A" & i).ChartType = ChartType
                ' T series are touched only when time data exists.
                If oIsTimeBasedCompatible = True Then Graph.Series("T" & i).ChartType = ChartType

            Next

            ' The extra chart follows the same type. Any exception from its series is ignored, so
            ' a failure here never blocks the main change.
            If IsGraphExtraLoaded Then
                Try
                    GraphExtra.Series("P0").ChartType = ChartType
                    GraphExtra.Series("T0").ChartType = ChartType
                Catch ex As Exception

                End Try
            End If

        End Set
    End Property

#End Region

    ''' <summary>
    ''' Called once from the Load handler. It creates a Min/Max line pair for each machine axis up
    ''' to axis 8, placed at the machine MIN and MAX values, and does nothing when
    ''' VarPublic.oMachine is Nothing at that time. Indices above 8 match no Case and get no lines.
    ''' </summary>
    Private Sub CreateAllaxesLimits()

        If Not VarPublic.oMachine Is Nothing Then
            For i = 0 To VarPublic.oMachine.Machine.Axis.Count - 1
                Select Case i

                    Case 0
                        oA0Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA0Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 1
                        oA1Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA1Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 2
                        oA2Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA2Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 3
                        oA3Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA3Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 4
                        oA4Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA4Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 5
                        oA5Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA5Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 6
                        oA6Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA6Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 7
                        oA7Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA7Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)
                    Case 8
                        oA8Min = AddAxisLimitLine(enumLimitType.Min, VarPublic.oMachine.Machine(i).MIN, "A" & i)
                        oA8Max = AddAxisLimitLine(enumLimitType.Max, VarPublic.oMachine.Machine(i).MAX, "A" & i)

                End Select
            Next

        End If
    End Sub

    ''' <summary>
    ''' Builds one horizontal strip line at Value on the main Y axis, in the colour of the point
    ''' series named AxisName. Value is an Integer, so the limit sits on a whole number. The line
    ''' starts 0.01 units wide, and UpdateAxisLimitsDisplay later sets its real width and label.
    ''' </summary>
    Private Function AddAxisLimitLine(LimitType As enumLimitType, Value As Integer, AxisName As String) As StripLine

        Dim oStripLine As New StripLine

        With oStripLine
            .IntervalOffset = Value
            ' Gives e.g. "A3 MIN" for the Min line of axis 3. Tag keeps this first text after the
            ' label is replaced by the address-based one.
            .Text = AxisName & " " & LimitType.ToString.ToUpper
            .Tag = .Text
            .BackColor = Graph.Series(AxisName).Color
            .StripWidth = 0.01
            .Font = New Font("Microsoft Sans Serif", 7)
            .ForeColor = .BackColor
            .TextAlignment = StringAlignment.Near

            ' Min and Max labels use opposite line alignments, so the two labels of a pair sit on
            ' different sides of their lines.
            Select Case LimitType
                Case enumLimitType.Min
                    .TextLineAlignment = StringAlignment.Far
                Case enumLimitType.Max
                    .TextLineAlignment = StringAlignment.Near
            End Select

        End With

        ' Added only to the main chart; the zoom and extra charts never show limits.
        ChartAreaGraph.AxisY.StripLines.Add(oStripLine)

        Return oStripLine

    End Function

    ''' <summary>
    ''' Switches each axis's limit pair between visible (AxisLimitLineWidth wide, labelled with the
    ''' machine axis Address plus " Min"/" Max") and hidden (zero width, empty text). It does
    ''' nothing while VarPublic.IsGraphLoading is True.
    ''' </summary>
    Private Sub UpdateAxisLimitsDisplay(Display As Boolean)

        If Not VarPublic.IsGraphLoading Then

            ' Loops over the machine axes, so the indices match those CreateAllaxesLimits used
            ' when it made the pairs.
            For i = 0 To VarPublic.oMachine.Machine.Axis.Count - 1

                ' A pair is shown only when three things hold: limits display is requested, the
                ' machine axis has limits set, and the axis itself is displayed.
                If Display Then

                    'Check if axis limits values are loaded and display is enabled for the axis
                    If VarPublic.oMachine.Machine(i).IsAxisLimitSet AndAlso DisplayAxis(i) Then

                        Select Case i
                            Case 0

                                ' Width and text are changed together, so a hidden line also
                                ' leaves no stray label.
                                oA0Min.StripWidth = AxisLimitLineWidth
                                oA0Max.StripWidth = AxisLimitLineWidth

                                oA0Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA0Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 1

                                oA1Min.StripWidth = AxisLimitLineWidth
                                oA1Max.StripWidth = AxisLimitLineWidth

                                oA1Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA1Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 2

                                oA2Min.StripWidth = AxisLimitLineWidth
                                oA2Max.StripWidth = AxisLimitLineWidth

                                oA2Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA2Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 3

                                oA3Min.StripWidth = AxisLimitLineWidth
                                oA3Max.StripWidth = AxisLimitLineWidth

                                oA3Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA3Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 4

                                oA4Min.StripWidth = AxisLimitLineWidth
                                oA4Max.StripWidth = AxisLimitLineWidth

                                oA4Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA4Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 5

                                oA5Min.StripWidth = AxisLimitLineWidth
                                oA5Max.StripWidth = AxisLimitLineWidth

                                oA5Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA5Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 6

                                oA6Min.StripWidth = AxisLimitLineWidth
                                oA6Max.StripWidth = AxisLimitLineWidth

                                oA6Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA6Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 7

                                oA7Min.StripWidth = AxisLimitLineWidth
                                oA7Max.StripWidth = AxisLimitLineWidth

                                oA7Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA7Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"

                            Case 8

                                oA8Min.StripWidth = AxisLimitLineWidth
                                oA8Max.StripWidth = AxisLimitLineWidth

                                oA8Min.Text = VarPublic.oMachine.Machine(i).Address & " Min"
                                oA8Max.Text = VarPublic.oMachine.Machine(i).Address & " Max"
                        End Select
                    Else

                        'Unload axis limit
                        Select Case i
                            Case 0
                                oA0Min.StripWidth = 0
                                oA0Max.StripWidth = 0

                                oA0Min.Text = ""
                                oA0Max.Text = ""

                            Case 1
                                oA1Min.StripWidth = 0
                                oA1Max.StripWidth = 0

                                oA1Min.Text = ""
                                oA1Max.Text = ""

                            Case 2
                                oA2Min.StripWidth = 0
                                oA2Max.StripWidth = 0

                                oA2Min.Text = ""
                                oA2Max.Text = ""

                            Case 3
                                oA3Min.StripWidth = 0
                                oA3Max.StripWidth = 0

                                oA3Min.Text = ""
                                oA3Max.Text = ""

                            Case 4
                                oA4Min.StripWidth = 0
                                oA4Max.StripWidth = 0

                                oA4Min.Text = ""
                                oA4Max.Text = ""

                            Case 5
                                oA5Min.StripWidth = 0
                                oA5Max.StripWidth = 0

                                oA5Min.Text = ""
                                oA5Max.Text = ""

                            Case 6
                                oA6Min.StripWidth = 0
                                oA6Max.StripWidth = 0

                                oA6Min.Text = ""
                                oA6Max.Text = ""

                            Case 7
                                oA7Min.StripWidth = 0
                                oA7Max.StripWidth = 0

                                oA7Min.Text = ""
                                oA7Max.Text = ""

                            Case 8
                                oA8Min.StripWidth = 0
                                oA8Max.StripWidth = 0

                                oA8Min.Text = ""
                                oA8Max.Text = ""
                        End Select
                    End If
                Else
                    ' With limits display off, every pair is hidden whatever the axis state.
                    Select Case i
                        Case 0
                            oA0Min.StripWidth = 0
                            oA0Max.StripWidth = 0

                            oA0Min.Text = ""
                            oA0Max.Text = ""

                        Case 1
                            oA1Min.StripWidth = 0
                            oA1Max.StripWidth = 0

                            oA1Min.Text = ""
                            oA1Max.Text = ""

                        Case 2
                            oA2Min.StripWidth = 0
                            oA2Max.StripWidth = 0

                            oA2Min.Text = ""
                            oA2Max.Text = ""

                        Case 3
                            oA3Min.StripWidth = 0
                            oA3Max.StripWidth = 0

                            oA3Min.Text = ""
                            oA3Max.Text = ""

                        Case 4
                            oA4Min.StripWidth = 0
                            oA4Max.StripWidth = 0

                            oA4Min.Text = ""
                            oA4Max.Text = ""

                        Case 5
                            oA5Min.StripWidth = 0
                            oA5Max.StripWidth = 0

                            oA5Min.Text = ""
                            oA5Max.Text = ""

                        Case 6
                            oA6Min.StripWidth = 0
                            oA6Max.StripWidth = 0

                            oA6Min.Text = ""
                            oA6Max.Text = ""

                        Case 7
                            oA7Min.StripWidth = 0
                            oA7Max.StripWidth = 0

                            oA7Min.Text = ""
                            oA7Max.Text = ""

                        Case 8
                            oA8Min.StripWidth = 0
                            oA8Max.StripWidth = 0

                            oA8Min.Text = ""
                            oA8Max.Text = ""
                    End Select

                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Sets the Y range of the main and zoom charts from the lowest and highest Y of the enabled
    ''' series of the current base, widened to include machine limits and zero when those are shown.
    ''' Trace with data from -30 to 80 and no options: Diff = 111, capped to 100; Minimum =
    ''' trunc(-30 - 10) - 1 = -41; Maximum = trunc(80 + 10) + 1 = 91.
    ''' </summary>
    Private Sub RecalculateAxesScaleForMainGraphs()
        ' Sentinels: any real series value replaces them at once.
        Dim MinLow As Double = 9999999999
        Dim MaxTop As Double = -9999999999

        Dim LowVal As Double
        Dim HighVal As Double

        Dim IsUpdateScale As Boolean = False

        ' Any exception in the search or in the axis updates is swallowed. Y settings already
        ' assigned before it stay, and the rest of the rescale is skipped.
        Try 'To find Min and Max limits
            For i = 0 To VarPublic.oMachine.Machine.Axis.Count - 1


                Dim LowLimit As Double = VarPublic.oMachine.Machine(i).MIN
                Dim HighLimit As Double = VarPublic.oMachine.Machine(i).MAX

                'Check if series are loaded
                Dim SeriePrefix As String = ""
                If IsPointBased Then
                    SeriePrefix = "A"
                Else
                    SeriePrefix = "T"
                End If

                ' Only enabled series count, so hidden axes and the other base never stretch the
                ' range.
                If Graph.Series(SeriePrefix & i).Enabled Then
                    IsUpdateScale = True
                    LowVal = Graph.Series(SeriePrefix & i).Points.FindMinByValue.YValues(0)

                    HighVal = Graph.Series(SeriePrefix & i).Points.FindMaxByValue.YValues(0)

                    If LowVal < MinLow Then MinLow = LowVal
                    If HighVal > MaxTop Then MaxTop = HighVal

                    ' Machine limits widen the range only for axes whose series is shown.
                    If ChkDisplayLimits.Checked Then

                        If LowLimit < MinLow Then MinLow = LowLimit
                        If HighLimit > MaxTop Then MaxTop = HighLimit

                    End If

                End If
            Next

            'If no axis data loaded, then load some generic values
            If IsUpdateScale = False Then
                MinLow = -1
                MaxTop = 1
            End If

            ' The zero line forces the range to include 0, e.g. data from 20 to 80 becomes 0 to
            ' 80.
            If ChkDisplayY0Line.Checked Then
                If MinLow > 0 Then MinLow = 0
                If MaxTop < 0 Then MaxTop = 0
            End If

            ' The margin is 10% of the range width, rounded down plus one, and capped at 100, so
            ' it never exceeds 10 units.
            Dim Diff As Double = Math.Truncate(MaxTop - MinLow) + 1

            If Diff > 100 Then Diff = 100


            ' With limits or the zero line shown, each end is moved a further 5% of its own value,
            ' e.g. -40 becomes -42 and 80 becomes 84.
            If ChkDisplayLimits.Checked OrElse ChkDisplayY0Line.Checked Then
                MinLow += (0.05) * MinLow
                MaxTop += (0.05) * MaxTop
            End If

            ' Negative lower ends get one extra unit below, and non-negative upper ends one extra
            ' unit above, after truncation toward zero.
            If MinLow < 0 Then
                ChartAreaGraph.AxisY.Minimum = Math.Truncate(MinLow - (0.1 * Diff)) - 1
            Else
                ChartAreaGraph.AxisY.Minimum = Math.Truncate(MinLow - (0.1 * Diff))
            End If

            If MaxTop < 0 Then
                ChartAreaGraph.AxisY.Maximum = Math.Truncate(MaxTop + (0.1 * Diff))
            Else
                ChartAreaGraph.AxisY.Maximum = Math.Truncate(MaxTop + (0.1 * Diff)) + 1
            End If

            ' The zoom chart takes the same Y range so its curves line up with the main chart.
            ChartAreaZoom.AxisY.Minimum = ChartAreaGraph.AxisY.Minimum
            ChartAreaZoom.AxisY.Maximum = ChartAreaGraph.AxisY.Maximum

            ' Keeps the zero line's thickness at 0.5% of the Y range, e.g. 0.66 for -41..91, so it
            ' stays visible at any scale.
            If ChkDisplayY0Line.Checked Then ChartAreaGraph.AxisY.StripLines(0).StripWidth = 0.005 * (ChartAreaGraph.AxisY.Maximum - ChartAreaGraph.AxisY.Minimum)

            ' The grid intervals depend on the new Y range, so they are recomputed last.
            ResetAxisIntervals()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Aims for about 20 X grid intervals and 10 Y intervals, never under 1. For example, X 0..1000
    ''' gives 50 and Y -41..91 gives 13, while an X range under 40 falls to the floor of 1.
    ''' </summary>
    Private Sub ResetAxisIntervals()

        ChartAreaGraph.AxisX.Interval = Math.Truncate(0.05 * (ChartAreaGraph.AxisX.Maximum - ChartAreaGraph.AxisX.Minimum))
        ChartAreaGraph.AxisY.Interval = Math.Truncate(0.1 * (ChartAreaGraph.AxisY.Maximum - ChartAreaGraph.AxisY.Minimum))

        If ChartAreaGraph.AxisX.Interval <= 1 Then
            ChartAreaGraph.AxisX.Interval = 1
        End If

        If ChartAreaGraph.AxisY.Interval <= 1 Then
            ChartAreaGraph.AxisY.Interval = 1
        End If

        ChartAreaGraph.AxisX.RoundAxisValues()
        ChartAreaGraph.AxisY.RoundAxisValues()

        ' The extra chart shares the main X interval so their vertical grids match.
        GraphExtra.ChartAreas(0).AxisX.Interval = ChartAreaGraph.AxisX.Interval

        ChartAreaGraph.AxisX.RoundAxisValues()

    End Sub

    ''' <summary>
    ''' Fills the extra chart with one numeric point parameter, or hides its panel when there is no
    ''' list or the name is empty. Y minimum and maximum are set to NaN so the chart picks them
    ''' automatically for the new data. Each value has commas turned into dots and is parsed with
    ''' VarPublic._nfi. An empty value repeats the previous one (0 at the start): "1,5", "", "2"
    ''' gives 1.5, 1.5, 2.
    ''' </summary>
    Public Sub LoadExtraGraph(ListOfPowerMILLPoints As PowerMILLSimuPointList, ParameterToDisplay As String)

        GraphExtra.Series("P0").Points.Clear()
        GraphExtra.Series("T0").Points.Clear()
        GraphExtra.ChartAreas(0).AxisY.Title = ""

        GraphExtra.ChartAreas(0).AxisY.Minimum = Double.NaN
        GraphExtra.ChartAreas(0).AxisY.Maximum = Double.NaN

        If ListOfPowerMILLPoints Is Nothing OrElse ParameterToDisplay = "" Then
            IsGraphExtraLoaded = False
            SplitContainerGraphs.Panel2Collapsed = True

            Exit Sub
        End If

        Dim NewValue As Double = 0
        Dim OldStr As String = ""
        Dim OldPointNumber As Integer = 1


        For Each oPowermillPoint As PowerMILLSimuPoint In ListOfPowerMILLPoints.Points

            ' The point's indexer returns the parameter's text; an empty string keeps NewValue
            ' unchanged.
            OldStr = oPowermillPoint(ParameterToDisplay)

            If Not OldStr = "" Then

                Try
                    NewValue = Convert.ToDouble(OldStr.Replace(",", "."), VarPublic._nfi)
                Catch ex As Exception
                    ' On the first non-numeric value, all points added so far are removed and the
                    ' user is warned. Selecting the empty combo entry then raises
                    ' SelectedIndexChanged whenever the index actually changes.
                    GraphExtra.Series("P0").Points.Clear()
                    GraphExtra.Series("T0").Points.Clear()

                    MessageBox.Show(Translate("Only numerical values can be displayed!") & ControlChars.NewLine & ControlChars.NewLine & ParameterToDisplay & " = " & oPowermillPoint(ParameterToDisplay), Translate("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CboExtraPointData.SelectedIndex = 0

                    IsGraphExtraLoaded = False
                    SplitContainerGraphs.Panel2Collapsed = True
                    Exit Sub
                End Try
            End If

            ' P0 uses the same 1-based X as the A series and T0 the point time, so the extra chart
            ' lines up with the main chart in either base.
            GraphExtra.Series("P0").Points.AddXY(OldPointNumber, NewValue)
            If oIsTimeBasedCompatible Then GraphExtra.Series("T0").Points.AddXY(oPowermillPoint.Time, NewValue)

            OldPointNumber += 1


        Next

        ' The Y title is the combo text, i.e. the parameter being shown.
        GraphExtra.ChartAreas(0).AxisY.Title = CboExtraPointData.Text

        SplitContainerGraphs.Panel2Collapsed = False
        IsGraphExtraLoaded = True

        ' Re-applies the marker now that IsGraphExtraLoaded is True, so the extra chart's strip
        ' line is placed too.
        CurrentPointPosition = CurrentPointPosition

        ' A Nothing sender makes the handler run whatever the radio state. It enables P0 or T0 and
        ' gives the extra chart the main X range, which also resets the zoom selection to the full
        ' range.
        RadTimePointBasedMainGraph_CheckedChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Clears every series, then adds one X/Y pair per point. X is the 1-based index for the A/ZA
    ''' series and the point time for T/ZT, and Y comes from the point's A0 to A5 and E0 to E2
    ''' accessors, with E0 to E2 feeding axes 6 to 8. Afterwards it sets the ranges, selects the
    ''' time base, rescales, and refills the parameter combo.
    ''' </summary>
    Public Sub LoadChart(ListOfPowerMILLPoints As PowerMILLSimuPointList)

        ' Puts the marker on the first point before the new data is added.
        CurrentPointPosition = 1

        Graph.Series("A0").Points.Clear()
        Graph.Series("A1").Points.Clear()
        Graph.Series("A2").Points.Clear()
        Graph.Series("A3").Points.Clear()
        Graph.Series("A4").Points.Clear()
        Graph.Series("A5").Points.Clear()
        Graph.Series("A6").Points.Clear()
        Graph.Series("A7").Points.Clear()
        Graph.Series("A8").Points.Clear()

        Graph.Series("T0").Points.Clear()
        Graph.Series("T1").Points.Clear()
        Graph.Series("T2").Points.Clear()
        Graph.Series("T3").Points.Clear()
        Graph.Series("T4").Points.Clear()
        Graph.Series("T5").Points.Clear()
        Graph.Series("T6").Points.Clear()
        Graph.Series("T7").Points.Clear()
        Graph.Series("T8").Points.Clear()

        ZoomGraph.Series("ZA0").Points.Clear()
        ZoomGraph.Series("ZA1").Points.Clear()
        ZoomGraph.Series("ZA2").Points.Clear()
        ZoomGraph.Series("ZA3").Points.Clear()
        ZoomGraph.Series("ZA4").Points.Clear()
        ZoomGraph.Series("ZA5").Points.Clear()

        ZoomGraph.Series("ZT0").Points.Clear()
        ZoomGraph.Series("ZT1").Points.Clear()
        ZoomGraph.Series("ZT2").Points.Clear()
        ZoomGraph.Series("ZT3").Points.Clear()
        ZoomGraph.Series("ZT4").Points.Clear()
        ZoomGraph.Series("ZT5").Points.Clear()

        ' Forces a full garbage collection after the old points are cleared.
        GC.Collect()

        Dim i As Integer = 1


        For Each pt As PowerMILLSimuPoint In ListOfPowerMILLPoints.Points
            Graph.Series("A0").Points.AddXY(i, pt.A0(True))
            Graph.Series("A1").Points.AddXY(i, pt.A1(True))
            Graph.Series("A2").Points.AddXY(i, pt.A2(True))
            Graph.Series("A3").Points.AddXY(i, pt.A3(True))
            Graph.Series("A4").Points.AddXY(i, pt.A4(True))
            Graph.Series("A5").Points.AddXY(i, pt.A5(True))
            Graph.Series("A6").Points.AddXY(i, pt.E0(True))
            Graph.Series("A7").Points.AddXY(i, pt.E1(True))
            ' The zoom chart gets only axes 0 to 5; axes 6 to 8 appear only on the main chart.
            Graph.Series("A8").Points.AddXY(i, pt.E2(True))

            ZoomGraph.Series("ZA0").Points.AddXY(i, pt.A0(True))
            ZoomGraph.Series("ZA1").Points.AddXY(i, pt.A1(True))
            ZoomGraph.Series("ZA2").Points.AddXY(i, pt.A2(True))
            ZoomGraph.Series("ZA3").Points.AddXY(i, pt.A3(True))
            ZoomGraph.Series("ZA4").Points.AddXY(i, pt.A4(True))
            ZoomGraph.Series("ZA5").Points.AddXY(i, pt.A5(True))

            If oIsTimeBasedCompatible = True Then
                Graph.Series("T0").Points.AddXY(pt.Time, pt.A0(True))
                Graph.Series("T1").Points.AddXY(pt.Time, pt.A1(True))
                Graph.Series("T2").Points.AddXY(pt.Time, pt.A2(True))
                Graph.Series("T3").Points.AddXY(pt.Time, pt.A3(True))
                Graph.Series("T4").Points.AddXY(pt.Time, pt.A4(True))
                Graph.Series("T5").Points.AddXY(pt.Time, pt.A5(True))
                Graph.Series("T6").Points.AddXY(pt.Time, pt.E0(True))
                Graph.Series("T7").Points.AddXY(pt.Time, pt.E1(True))
                Graph.Series("T8").Points.AddXY(pt.Time, pt.E2(True))

                ZoomGraph.Series("ZT0").Points.AddXY(pt.Time, pt.A0(True))
                ZoomGraph.Series("ZT1").Points.AddXY(pt.Time, pt.A1(True))
                ZoomGraph.Series("ZT2").Points.AddXY(pt.Time, pt.A2(True))
                ZoomGraph.Series("ZT3").Points.AddXY(pt.Time, pt.A3(True))
                ZoomGraph.Series("ZT4").Points.AddXY(pt.Time, pt.A4(True))
                ZoomGraph.Series("ZT5").Points.AddXY(pt.Time, pt.A5(True))
            End If

            i += 1

        Next

        ' The time range end is read through GetTimefromPoint, i.e. from the last point of
        ' VarPublic.oMemory rather than from the list passed in.
        GraphMaxPoints = ListOfPowerMILLPoints.Points.Count
        GraphMaxTime = GetTimefromPoint(ListOfPowerMILLPoints.Points.Count)


        ' The selection covers everything from oStartIndex to the last point, and the tolerances
        ' are recalculated from that width.
        ChartAreaZoom.CursorX.SelectionStart = oStartIndex

        ChartAreaZoom.CursorX.SelectionEnd = ListOfPowerMILLPoints.Points.Count
        AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart

        UpdateZoomScale()

        ' Raises the base handler only if the time button was not already checked. Without time
        ' data, the handler switches back to the point base.
        RadTimeBasedMainGraph.Checked = True

        RecalculateAxesScaleForMainGraphs()

        CboExtraPointData.Items.Clear()

        ' The first entry is empty and means no extra chart. Selecting it below raises
        ' SelectedIndexChanged if the index changes, which hides the extra panel.
        CboExtraPointData.Items.Add("")
        For Each item As String In VarPublic.oMemory.PointParametersNameHashSet(True, True)
            CboExtraPointData.Items.Add(item)
        Next

        CboExtraPointData.SelectedIndex = 0
    End Sub


#Region "Cursor Gestion"


    ''' <summary>
    ''' Recalculates the grab tolerance and minimum width as configured percentages of the current
    ''' selection width, so both shrink as the user zooms in. If reading the configuration throws,
    ''' 1% and 4% are used. The Integer fields round the results, e.g. a width of 1000 gives 10 and
    ''' 40.
    ''' </summary>
    Private Sub UpdateZoomScale()

        Try
            AreaPickTolerance = ((VarPublic.oAppConfig.Zoom_AreaPickTolerancePercentage / 100) * AreaZoomWidth)

            MinZoomAreaWidth = ((VarPublic.oAppConfig.Zoom_MinZoomAreaWidthPercentage / 100) * AreaZoomWidth)
        Catch ex As Exception
            AreaPickTolerance = 0.01 * AreaZoomWidth
            MinZoomAreaWidth = 0.04 * AreaZoomWidth
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same bands as MouseDown. For example, with start 100, end 400 and tolerance 10,
    ''' values strictly between 90 and 110 or 390 and 410 show the resize cursor, 110 to 390 shows
    ''' the hand, and anything else the default.
    ''' </summary>
    Private Sub SetMouseCursor(oVal As Double)

        If oVal > ChartAreaZoom.CursorX.SelectionStart - AreaPickTolerance And oVal < ChartAreaZoom.CursorX.SelectionStart + AreaPickTolerance Then
            Cursor = Cursors.SizeWE
        ElseIf oVal > ChartAreaZoom.CursorX.SelectionEnd - AreaPickTolerance And oVal < ChartAreaZoom.CursorX.SelectionEnd + AreaPickTolerance Then
            Cursor = Cursors.SizeWE
        ElseIf oVal >= ChartAreaZoom.CursorX.SelectionStart + AreaPickTolerance And oVal <= ChartAreaZoom.CursorX.SelectionEnd - AreaPickTolerance Then
            Cursor = Cursors.Hand
        Else
            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Keeps the selection valid after each change. It enforces the minimum width, keeps the
    ''' selection inside 0 and the zoom axis maximum, clamps the main X range, and refreshes
    ''' AreaZoomWidth. It does nothing until VarPublic.oMemory is set.
    ''' </summary>
    Private Sub ZoomCursorVerifications()


        If Not VarPublic.oMemory Is Nothing Then

            AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart

            ' Only the edge that was not grabbed moves. For example, with start 100, end 110 and a
            ' minimum of 40, grabbing the end moves the start to 70, while grabbing the start
            ' moves the end to 140.
            If AreaZoomWidth < MinZoomAreaWidth Then
                If ClicPosition = enumClicPosition.SetStart Then
                    ChartAreaZoom.CursorX.SelectionEnd = ChartAreaZoom.CursorX.SelectionStart + MinZoomAreaWidth
                Else
                    ChartAreaZoom.CursorX.SelectionStart = ChartAreaZoom.CursorX.SelectionEnd - MinZoomAreaWidth
                End If
                AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart
            End If

            ' After clamping the start to 0, the end is pushed out if the width would fall below
            ' the minimum.
            If ChartAreaZoom.CursorX.SelectionStart < 0 Then

                ChartAreaZoom.CursorX.SelectionStart = 0
                AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart
                If AreaZoomWidth < MinZoomAreaWidth Then ChartAreaZoom.CursorX.SelectionEnd = MinZoomAreaWidth

            End If

            ' The same clamp on the right, against the zoom axis maximum, pulls the start back
            ' when needed.
            If ChartAreaZoom.CursorX.SelectionEnd > ChartAreaZoom.AxisX.Maximum Then

                ChartAreaZoom.CursorX.SelectionEnd = ChartAreaZoom.AxisX.Maximum
                AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart
                If AreaZoomWidth < MinZoomAreaWidth Then ChartAreaZoom.CursorX.SelectionStart = ChartAreaZoom.CursorX.SelectionEnd - MinZoomAreaWidth

            End If

            ' The main chart's X range never starts below 0.
            If ChartAreaGraph.AxisX.Minimum < 0 Then
                ChartAreaGraph.AxisX.Minimum = 0
                ChartAreaZoom.CursorX.SelectionStart = 0
            End If

            ' In the point base, the main range and the selection are capped at the number of
            ' points in VarPublic.oMemory.
            If IsPointBased Then
                If ChartAreaGraph.AxisX.Maximum > VarPublic.oMemory.Points.Count Then
                    ChartAreaGraph.AxisX.Maximum = VarPublic.oMemory.Points.Count
                    ChartAreaZoom.CursorX.SelectionEnd = VarPublic.oMemory.Points.Count
                End If
            End If

            Dim MinPoint As Double = ChartAreaZoom.CursorX.SelectionStart
            Dim MaxPoint As Double = ChartAreaZoom.CursorX.SelectionEnd

            AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart

        End If

    End Sub

    Private Sub ZoomGraph_MouseHover(sender As Object, e As EventArgs) Handles ZoomGraph.MouseHover

    End Sub

    ''' <summary>
    ''' Restores the normal cursor that SetMouseCursor may have changed.
    ''' </summary>
    Private Sub ZoomGraph_MouseLeave(sender As Object, e As EventArgs) Handles ZoomGraph.MouseLeave
        Cursor = Cursors.Default
    End Sub

#Region "Zoom Mouse and Click Events"

    ''' <summary>
    ''' On release, rounds both selection edges to whole X values, validates them, and applies them
    ''' as the X range of the main and extra charts. Edge drags reach the main chart only here,
    ''' because MouseMove updates the main range only for Drag.
    ''' </summary>
    Private Sub ZoomGraph_MouseUp(sender As Object, e As MouseEventArgs) Handles ZoomGraph.MouseUp

        If Not Graph Is Nothing Then

            If e.Button = Windows.Forms.MouseButtons.Left Then

                ' Cleared first, so ZoomCursorVerifications below adjusts the start edge when it
                ' enforces the minimum width.
                ClicPosition = enumClicPosition.NotDefined

                ChartAreaZoom.CursorX.SelectionStart = Math.Round(ChartAreaZoom.CursorX.SelectionStart, 0)
                ChartAreaZoom.CursorX.SelectionEnd = Math.Round(ChartAreaZoom.CursorX.SelectionEnd, 0)

                ZoomCursorVerifications()

                ChartAreaGraph.AxisX.Minimum = ChartAreaZoom.CursorX.SelectionStart
                ChartAreaGraph.AxisX.Maximum = ChartAreaZoom.CursorX.SelectionEnd

                If IsGraphExtraLoaded Then
                    GraphExtra.ChartAreas(0).AxisX.Minimum = ChartAreaZoom.CursorX.SelectionStart
                End If

                If IsGraphExtraLoaded Then
                    GraphExtra.ChartAreas(0).AxisX.Maximum = ChartAreaZoom.CursorX.SelectionEnd
                End If

                AreaZoomWidth = ChartAreaZoom.CursorX.SelectionEnd - ChartAreaZoom.CursorX.SelectionStart

                ResetAxisIntervals()

            End If
        End If

    End Sub

    ''' <summary>
    ''' A double click inside the selection restores the full range on all charts; a double click
    ''' outside it changes nothing.
    ''' </summary>
    Private Sub ChartZoomGraph_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ZoomGraph.MouseDoubleClick

        If e.Button = Windows.Forms.MouseButtons.Left Then


            Dim MousePositionValue As Double = Math.Round(ChartAreaZoom.AxisX.PixelPositionToValue(e.X), 0)

            If MousePositionValue > ChartAreaZoom.CursorX.SelectionStart And MousePositionValue < ChartAreaZoom.CursorX.SelectionEnd Then
                ChartAreaZoom.CursorX.SelectionStart = oStartIndex
                ChartAreaZoom.CursorX.SelectionEnd = ChartAreaZoom.AxisX.Maximum

                ChartAreaGraph.AxisX.Minimum = oStartIndex
                ChartAreaGraph.AxisX.Maximum = ChartAreaZoom.AxisX.Maximum

                If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.Minimum = oStartIndex
                If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.Maximum = ChartAreaZoom.AxisX.Maximum
            End If
        End If

    End Sub

    ''' <summary>
    ''' Decides what the coming drag does from where the press lands. The start band is tested
    ''' first, so when the selection is narrower than twice the tolerance, a press near both edges
    ''' grabs the start. Presses outside all bands give NotDefined.
    ''' </summary>
    Private Sub ChartRobot_MouseDown(sender As Object, e As MouseEventArgs) Handles ZoomGraph.MouseDown

        If Not Graph Is Nothing Then

            If e.Button = Windows.Forms.MouseButtons.Left Then

                Dim MousePositionValue As Double = Math.Round(ChartAreaZoom.AxisX.PixelPositionToValue(e.X), 0)

                If MousePositionValue > ChartAreaZoom.CursorX.SelectionStart - AreaPickTolerance And MousePositionValue < ChartAreaZoom.CursorX.SelectionStart + AreaPickTolerance Then
                    ClicPosition = enumClicPosition.SetStart
                ElseIf MousePositionValue > ChartAreaZoom.CursorX.SelectionEnd - AreaPickTolerance And MousePositionValue < ChartAreaZoom.CursorX.SelectionEnd + AreaPickTolerance Then
                    ClicPosition = enumClicPosition.SetEnd
                ElseIf MousePositionValue >= ChartAreaZoom.CursorX.SelectionStart + AreaPickTolerance And MousePositionValue <= ChartAreaZoom.CursorX.SelectionEnd - AreaPickTolerance Then
                    ClicPosition = enumClicPosition.Drag
                Else
                    ClicPosition = enumClicPosition.NotDefined
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' First updates the cursor shape, then, while the left button is held, applies the action
    ''' chosen at MouseDown. If the pixel cannot be converted to an X value, the drag is cancelled.
    ''' </summary>
    Private Sub ChartRobot_MouseMove(sender As Object, e As MouseEventArgs) Handles ZoomGraph.MouseMove

        If Not Graph Is Nothing Then

            Dim CurrentMousePositionValue As Double = 0

            Try
                CurrentMousePositionValue = Math.Round(ChartAreaZoom.AxisX.PixelPositionToValue(e.X), 0)
            Catch ex As Exception
                ClicPosition = enumClicPosition.NotDefined
                Exit Sub
            End Try

            SetMouseCursor(CurrentMousePositionValue)

            If e.Button = Windows.Forms.MouseButtons.Left Then

                Select Case ClicPosition

                    Case enumClicPosition.NotDefined

                        Exit Sub

                    Case enumClicPosition.SetStart

                        ' The tooltip shows the position only inside the axis range. The edge is
                        ' set anyway, and the ZoomCursorVerifications call after the Select clamps
                        ' it.
                        If CurrentMousePositionValue >= oStartIndex And CurrentMousePositionValue <= ChartAreaZoom.AxisX.Maximum Then
                            ToolTipZoom.SetToolTip(ZoomGraph, CurrentMousePositionValue)
                        End If

                        ChartAreaZoom.CursorX.SelectionStart = CurrentMousePositionValue


                    Case enumClicPosition.SetEnd
                        If CurrentMousePositionValue >= oStartIndex And CurrentMousePositionValue <= ChartAreaZoom.AxisX.Maximum Then
                            ToolTipZoom.SetToolTip(ZoomGraph, CurrentMousePositionValue)
                        End If

                        ChartAreaZoom.CursorX.SelectionEnd = CurrentMousePositionValue

                    ' Recentres the selection on the mouse and keeps its width, e.g. a width of
                    ' 200 with the mouse at 500 gives 400..600. The main and extra charts follow
                    ' immediately.
                    Case enumClicPosition.Drag

                        ChartAreaZoom.CursorX.SelectionStart = Math.Round(CurrentMousePositionValue - (AreaZoomWidth / 2), 0)
                        ChartAreaZoom.CursorX.SelectionEnd = Math.Round(CurrentMousePositionValue + (AreaZoomWidth / 2), 0)

                        ZoomCursorVerifications()

                        ChartAreaGraph.AxisX.Minimum = ChartAreaZoom.CursorX.SelectionStart
                        ChartAreaGraph.AxisX.Maximum = ChartAreaZoom.CursorX.SelectionEnd


                        If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.Minimum = ChartAreaZoom.CursorX.SelectionStart
                        If IsGraphExtraLoaded Then GraphExtra.ChartAreas(0).AxisX.Maximum = ChartAreaZoom.CursorX.SelectionEnd

                End Select

                ' Runs after every case, so edge drags are clamped while the mouse moves, not only
                ' on release.
                ZoomCursorVerifications()

                If Not ClicPosition = enumClicPosition.NotDefined Then

                    ' Grid intervals follow the new main range while the drag is active.
                    ResetAxisIntervals()

                    LoadLocalArea(ChartAreaZoom.CursorX.SelectionStart, ChartAreaZoom.CursorX.SelectionEnd)

                End If

                ' Explicit refreshes redraw the main and extra charts during the drag.
                Graph.Refresh()

                If IsGraphExtraLoaded Then GraphExtra.Refresh()

            End If

        End If

    End Sub

#End Region

#End Region

    Private Sub LoadLocalArea(StartPos As Integer, EndPos As Integer)


    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so it runs for the one being unchecked and for the
    ''' one being checked; each run applies the type from RadLines. It does nothing until a machine
    ''' is loaded.
    ''' </summary>
    Private Sub RadPointsLines_CheckedChanged(sender As Object, e As EventArgs) Handles RadLines.CheckedChanged, RadPoints.CheckedChanged

        If Not VarPublic.oMachine Is Nothing Then

            If RadLines.Checked Then
                DisplayType = enumDisplayType.FastLine
            Else
                DisplayType = enumDisplayType.FastPoint
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the zero line, then rescales; the rescale includes 0 and widens the line to
    ''' match the new range.
    ''' </summary>
    Private Sub ChkDisplayY0Line_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDisplayY0Line.CheckedChanged

        Display0DegLine = ChkDisplayY0Line.Checked

        RecalculateAxesScaleForMainGraphs()

    End Sub

    ''' <summary>
    ''' Shows the point series (A, ZA, P0) or the time series (T, ZT, T0) of the displayed axes,
    ''' over the whole range: the points from oStartIndex, or the seconds from 0. Both radio
    ''' buttons raise it when the choice changes; only the checked one acts. LoadExtraGraph calls
    ''' it with no sender. Nothing is drawn before LoadChart has filled the series. Without
    ''' times (IsTimeBasedCompatible False) it keeps to the point base.
    ''' </summary>
    Private Sub RadTimePointBasedMainGraph_CheckedChanged(sender As Object, e As EventArgs) Handles RadPointBasedMainGraph.CheckedChanged, RadTimeBasedMainGraph.CheckedChanged

        If sender IsNot Nothing AndAlso Not CType(sender, RadioButton).Checked Then Exit Sub

        ' Points without times have no time series: the point base is shown (this runs again).
        If Not oIsTimeBasedCompatible AndAlso RadTimeBasedMainGraph.Checked Then
            RadPointBasedMainGraph.Checked = True
            Exit Sub
        End If

        IsPointBased = RadPointBasedMainGraph.Checked

        ' The base flag is stored before this check, so a choice made before any data loads still
        ' takes effect at the next run.
        If VarPublic.oMachine Is Nothing OrElse GraphMaxPoints = 0 Then Exit Sub

        Dim MaxAxes As Integer = VarPublic.oMachine.Machine.Axis.Count - 1
        If MaxAxes > VarPublic.MaxNumberOfAxes Then MaxAxes = VarPublic.MaxNumberOfAxes

        ' Enables each axis's series only for the active base and only when DisplayAxis says it is
        ' shown. For example, axis 3 shown in the point base turns on A3 and ZA3 and turns off T3
        ' and ZT3.
        For i = 0 To MaxAxes
            Graph.Series("A" & i).Enabled = DisplayAxis(i) AndAlso IsPointBased
            Graph.Series("T" & i).Enabled = DisplayAxis(i) AndAlso Not IsPointBased
            If i < 6 Then
                ZoomGraph.Series("ZA" & i).Enabled = DisplayAxis(i) AndAlso IsPointBased
                ZoomGraph.Series("ZT" & i).Enabled = DisplayAxis(i) AndAlso Not IsPointBased
            End If
        Next
        GraphExtra.Series("P0").Enabled = IsPointBased
        GraphExtra.Series("T0").Enabled = Not IsPointBased

        Dim XMin As Double = oStartIndex
        Dim XMax As Double = GraphMaxPoints
        If Not IsPointBased Then
            XMin = 0
            XMax = GraphMaxTime
        End If

        ChartAreaZoom.AxisX.Minimum = XMin
        ChartAreaZoom.AxisX.Maximum = XMax
        ChartAreaGraph.AxisX.Minimum = XMin
        ChartAreaGraph.AxisX.Maximum = XMax
        GraphExtra.ChartAreas(0).AxisX.Minimum = XMin
        GraphExtra.ChartAreas(0).AxisX.Maximum = XMax

        ' The selection spans the whole new range, and the width and tolerances are recalculated
        ' from it.
        ChartAreaZoom.CursorX.SelectionStart = XMin
        ChartAreaZoom.CursorX.SelectionEnd = XMax
        AreaZoomWidth = XMax - XMin

        UpdateZoomScale()

        ' Re-applies the marker at the current point, in points or in seconds.
        CurrentPointPosition = CurrentPointPosition

        ' The set of enabled series has just changed, so limit lines and the Y scale are
        ' recomputed from it.
        UpdateAxisLimitsDisplay(ChkDisplayLimits.Checked)
        RecalculateAxesScaleForMainGraphs()

    End Sub

    ''' <summary>
    ''' Setting Checked raises the base handler only when the button was not already checked.
    ''' </summary>
    Public Sub SwitchToPointBase()
        RadPointBasedMainGraph.Checked = True
    End Sub

    Public Sub SwitchToTimeBase()
        RadTimeBasedMainGraph.Checked = True
    End Sub

    ''' <summary>
    ''' Sets the visible texts of the control through Translate.
    ''' </summary>
    Private Sub TranslateForm()
        'UC translations

        Graph.ChartAreas(0).AxisY.Title = Translate("Axis value")

        RadPoints.Text = Translate("Points")
        RadLines.Text = Translate("Lines")
        RadTimeBasedMainGraph.Text = Translate("Time based")
        RadPointBasedMainGraph.Text = Translate("Point based")

        ChkDisplayY0Line.Text = Translate("Display 0 degree line")
        ChkDisplayLimits.Text = Translate("Display axis limits")

        LabParameter.Text = Translate("Parameter to display")

    End Sub

    ''' <summary>
    ''' Prepares the charts before any data arrives. It collapses the extra panel, translates
    ''' labels, adds the four hover strip lines, hides the zero line, creates the limit lines, and
    ''' disables every main series until a base is chosen.
    ''' </summary>
    Private Sub ChartWithZoom_Load(sender As Object, e As EventArgs) Handles Me.Load

        BackColor = Color.White

        SplitContainerGraphs.Panel2Collapsed = True

        TranslateForm()


        ' Interval 0 makes the strip line a single line at IntervalOffset instead of repeating it
        ' along the axis, and 0.001 keeps it hair-thin.
        oXLinePosition.IntervalOffset = 0
        oXLinePosition.Interval = 0
        oXLinePosition.StripWidth = 0.001

        Graph.ChartAreas(0).AxisX.StripLines.Add(oXLinePosition)

        oXLineExtraPosition.IntervalOffset = 0
        oXLineExtraPosition.Interval = 0
        oXLineExtraPosition.StripWidth = 0.001

        GraphExtra.ChartAreas(0).AxisX.StripLines.Add(oXLineExtraPosition)

        ' The horizontal hover lines carry the hovered Y value as a small label at the near, far
        ' corner.
        oYLinePosition.IntervalOffset = 0
        oYLinePosition.Interval = 0
        oYLinePosition.StripWidth = 0.001
        oYLinePosition.TextAlignment = StringAlignment.Near
        oYLinePosition.TextLineAlignment = StringAlignment.Far
        oYLinePosition.Font = New Font("Microsoft Sans Serif", 7)

        Graph.ChartAreas(0).AxisY.StripLines.Add(oYLinePosition)

        oYLineExtraPosition.IntervalOffset = 0
        oYLineExtraPosition.Interval = 0
        oYLineExtraPosition.StripWidth = 0.001
        oYLineExtraPosition.TextAlignment = StringAlignment.Near
        oYLineExtraPosition.TextLineAlignment = StringAlignment.Far
        oYLineExtraPosition.Font = New Font("Microsoft Sans Serif", 7)

        GraphExtra.ChartAreas(0).AxisY.StripLines.Add(oYLineExtraPosition)


        ChartAreaZoom.CursorX.SelectionStart = 0

        Display0DegLine = False

        CreateAllaxesLimits()

        ' Series stay hidden until the base handler or DisplayAxis enables them.
        For Each serie As Series In Graph.Series
            serie.Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Point numbers are 1-based and the list is 0-based, so point 1 reads Points(0).Time. Times
    ''' always come from VarPublic.oMemory.
    ''' </summary>
    Private Function GetTimefromPoint(PointNumber As Integer) As Double
        Return VarPublic.oMemory.Points(PointNumber - 1).Time
    End Function

    Private Sub Graph_MouseLeave(sender As Object, e As EventArgs) Handles Graph.MouseLeave
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows a cross cursor inside the plotted X and Y ranges. It hit-tests the data point under
    ''' the mouse and moves the hover lines there in the series colour, writing the value and its
    ''' position to labPointInfo. It does nothing while loading or playing.
    ''' </summary>
    Private Sub Graph_MouseMove(sender As Object, e As MouseEventArgs) Handles Graph.MouseMove

        If VarPublic.IsGraphLoading Then Exit Sub

        If VarPublic.IsPlaying Then Exit Sub

        Dim IsGraphComparison = False

        Dim oValue As Double

        Dim oValuey As Double

        Try
            ' PixelPositionToValue can throw, e.g. before the chart has been laid out; the cursor
            ' then stays default and nothing else runs.
            oValue = Math.Round(Graph.ChartAreas(0).AxisX.PixelPositionToValue(e.X), 3)
        Catch ex As Exception
            Cursor = Cursors.Default
            Exit Sub
        End Try

        If oValue >= 0 And oValue <= Graph.ChartAreas(0).AxisX.Maximum Then

            Try
                oValuey = Math.Round(Graph.ChartAreas(0).AxisY.PixelPositionToValue(e.Y), 3)
                If oValuey >= Graph.ChartAreas(0).AxisY.Minimum And oValuey <= Graph.ChartAreas(0).AxisY.Maximum Then
                    Cursor = Cursors.Cross
                Else
                    Cursor = Cursors.Default
                End If
            Catch ex As Exception
                Cursor = Cursors.Default
            End Try


        Else
            Cursor = Cursors.Default
        End If

        Dim result As HitTestResult = Graph.HitTest(e.X, e.Y)

        ' When the mouse is not over a data point, the markers become transparent and lose their
        ' text instead of being removed, so they can be reused on the next hit.
        If result.PointIndex < 0 Then
            oXLinePosition.Text = ""
            oYLinePosition.Text = ""
            labPointInfo.Text = "..."
            oXLinePosition.BackColor = Color.Transparent
            oYLinePosition.BackColor = Color.Transparent
            Exit Sub
        End If

        Dim oSerieName As String = result.Series.Name
        Dim oPoint As DataPoint = Graph.Series(oSerieName).Points(result.PointIndex)

        oXLinePosition.BackColor = Graph.Series(oSerieName).Color
        oYLinePosition.BackColor = Graph.Series(oSerieName).Color
        oYLinePosition.Text = oPoint.YValues(0)

        Dim oCursorValue As String

        ' The position reads as value (X / total). In the point base it is the point number over
        ' the point count; in the time base it is the formatted time over the last point's time.
        If IsPointBased Then
            oCursorValue = oPoint.YValues(0) & "  (" & oPoint.XValue & " / " & VarPublic.oMemory.Points.Count & ")"
        Else
            oCursorValue = oPoint.YValues(0) & "  (" & GetTimeFromSeconds(oPoint.XValue) & " / " & GetTimeFromSeconds(VarPublic.oMemory.Points(VarPublic.oMemory.Points.Count - 1).Time) & ")"
        End If

        labPointInfo.Text = oCursorValue
        If IsGraphComparison Then
            oYLinePosition.Text = oPoint.YValues(0) & "°"
            oXLinePosition.Text = oCursorValue
        End If

        ' The lines move to the exact coordinates of the hit point, not to the mouse position.
        oXLinePosition.IntervalOffset = oPoint.XValue
        oYLinePosition.IntervalOffset = oPoint.YValues(0)

    End Sub

    ''' <summary>
    ''' The limit pairs are updated before the rescale, so the new Y range includes or drops the
    ''' machine limits.
    ''' </summary>
    Private Sub ChkDisplayLimits_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDisplayLimits.CheckedChanged

        UpdateAxisLimitsDisplay(ChkDisplayLimits.Checked)

        RecalculateAxesScaleForMainGraphs()

    End Sub

    Private Sub Graph_Click(sender As Object, e As EventArgs) Handles Graph.Click

    End Sub

    ''' <summary>
    ''' Reloads the extra chart from VarPublic.oMemory with the chosen parameter; the empty entry
    ''' hides the chart.
    ''' </summary>
    Private Sub CboExtraPointData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboExtraPointData.SelectedIndexChanged

        LoadExtraGraph(VarPublic.oMemory, CboExtraPointData.Text)

    End Sub

    Private Sub GraphExtra_MouseLeave(sender As Object, e As EventArgs) Handles GraphExtra.MouseLeave
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Works like the main chart's hover, on the extra chart's own markers, but prefixes the label
    ''' with the parameter name and takes its totals from VarPublic.oMemory.
    ''' </summary>
    Private Sub GraphExtra_MouseMove(sender As Object, e As MouseEventArgs) Handles GraphExtra.MouseMove

        If VarPublic.IsGraphLoading Then Exit Sub

        If VarPublic.IsPlaying Then Exit Sub

        Dim oValue As Double
        Dim oValuey As Double
        Try
            oValue = Math.Round(GraphExtra.ChartAreas(0).AxisX.PixelPositionToValue(e.X), 3)
        Catch ex As Exception
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The X test uses the extra chart's own range, which the zoom selection keeps equal to the
        ' main one.
        If oValue >= 0 And oValue <= GraphExtra.ChartAreas(0).AxisX.Maximum Then

            Try
                oValuey = Math.Round(GraphExtra.ChartAreas(0).AxisY.PixelPositionToValue(e.Y), 3)
                If oValuey >= GraphExtra.ChartAreas(0).AxisY.Minimum And oValuey <= GraphExtra.ChartAreas(0).AxisY.Maximum Then
                    Cursor = Cursors.Cross
                Else
                    Cursor = Cursors.Default
                End If
            Catch ex As Exception
                Cursor = Cursors.Default
            End Try


        Else
            Cursor = Cursors.Default
        End If

        Dim result As HitTestResult = GraphExtra.HitTest(e.X, e.Y)

        ' Without a hit, the extra markers and the shared info label are cleared.
        If result.PointIndex < 0 Then
            oXLineExtraPosition.Text = ""
            oYLineExtraPosition.Text = ""
            labPointInfo.Text = "..."
            oXLineExtraPosition.BackColor = Color.Transparent
            oYLineExtraPosition.BackColor = Color.Transparent
            Exit Sub
        End If

        Dim oSerieName As String = result.Series.Name
        Dim oPoint As DataPoint = GraphExtra.Series(oSerieName).Points(result.PointIndex)

        oXLineExtraPosition.BackColor = GraphExtra.Series(oSerieName).Color

        oYLineExtraPosition.BackColor = GraphExtra.Series(oSerieName).Color
        oYLineExtraPosition.Text = oPoint.YValues(0)

        Dim oCursorValue As String

        If IsPointBased Then
            oCursorValue = CboExtraPointData.Text & " = " & oPoint.YValues(0) & "  (" & oPoint.XValue & " / " & VarPublic.oMemory.Points.Count & ")"
        Else
            oCursorValue = CboExtraPointData.Text & " = " & oPoint.YValues(0) & "  (" & GetTimeFromSeconds(oPoint.XValue) & " / " & GetTimeFromSeconds(VarPublic.oMemory.Points(VarPublic.oMemory.Points.Count - 1).Time) & ")"
        End If

        labPointInfo.Text = oCursorValue

        oXLineExtraPosition.IntervalOffset = oPoint.XValue
        oYLineExtraPosition.IntervalOffset = oPoint.YValues(0)

    End Sub

    Private Sub GraphExtra_Click(sender As Object, e As EventArgs) Handles GraphExtra.Click

    End Sub

    Private Sub ZoomGraph_Click(sender As Object, e As EventArgs) Handles ZoomGraph.Click

    End Sub
End Class
