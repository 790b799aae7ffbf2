''' <summary>
''' Draws a zoomed window of simulation points around a chosen position as up to nine per-axis
''' charts, plotted either against point order or against time. UpdateDetailGraphs does all the
''' drawing: it fetches the neighbouring points through GetLocalPointList, refills the chart series,
''' fits each chart's ranges and moves a marker line to the chosen position. The last position and
''' the window half-width are kept in fields, so the radio-button and slider handlers can redraw
''' without being given a position. Drawing is skipped while VarPublic.IsGraphLoading is set, and at
''' load chart areas beyond the machine's axis count are hidden.
''' </summary>
Public Class usrChartDetails
    ''' <summary>
    ''' Last position passed to UpdateDetailGraphs, reused by the option handlers to redraw the same
    ''' spot.
    ''' </summary>
    Dim iCurrentPosition As Integer
    ''' <summary>
    ''' Half-width of the window asked of GetLocalPointList; the point-based X range is 2*value+1
    ''' wide, so the default 10 gives 1..21. The resolution slider replaces it.
    ''' </summary>
    Dim DetailGraphTolerance As Integer = 10

    Public Sub UpdateDetailGraphs(ByVal oCurrentPosition As Integer)
        ' Titles A0..A8 get the address of the matching machine axis; a machine with more than
        ' nine axes is labelled only for its first nine.
        If Not VarPublic.IsGraphLoading Then
            If VarPublic.oMachine.Machine.Axis.Count > 0 Then
                Graph.Titles("A0").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(0).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 1 Then
                Graph.Titles("A1").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(1).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 2 Then
                Graph.Titles("A2").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(2).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 3 Then
                Graph.Titles("A3").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(3).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 4 Then
                Graph.Titles("A4").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(4).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 5 Then
                Graph.Titles("A5").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(5).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 6 Then
                Graph.Titles("A6").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(6).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 7 Then
                Graph.Titles("A7").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(7).Address
            End If
            If VarPublic.oMachine.Machine.Axis.Count > 8 Then
                Graph.Titles("A8").Text = Translate("Axis") & " " & VarPublic.oMachine.Machine(8).Address
            End If


            iCurrentPosition = oCurrentPosition
            Dim PointsBased As Boolean
            PointsBased = RadPointsBased.Checked
            ' Only series for existing axes, capped at nine, are cleared, while the fill below
            ' writes to all nine of each kind.
            For i As Integer = 0 To VarPublic.oMachine.Machine.Axis.Count - 1
                If i > 8 Then Exit For
                Graph.Series("A" & i).Points.Clear()
                Graph.Series("T" & i).Points.Clear()
            Next
            Dim oLocalPointList As PowerMILLSimuPointList
            oLocalPointList = GetLocalPointList(oCurrentPosition, DetailGraphTolerance)
            If oLocalPointList IsNot Nothing Then
                If PointsBased Then
                    ' X counts 1, 2, 3... in window order, so this mode ignores how time is spaced
                    ' between points.
                    Dim sPoint As Integer = 1
                    For Each oPoint As PowerMILLSimuPoint In oLocalPointList.Points
                        Graph.Series("A0").Points.AddXY(sPoint, oPoint.A0)
                        Graph.Series("A1").Points.AddXY(sPoint, oPoint.A1)
                        Graph.Series("A2").Points.AddXY(sPoint, oPoint.A2)
                        Graph.Series("A3").Points.AddXY(sPoint, oPoint.A3)
                        Graph.Series("A4").Points.AddXY(sPoint, oPoint.A4)
                        Graph.Series("A5").Points.AddXY(sPoint, oPoint.A5)
                        ' Series 6 to 8 carry E0..E2 rather than further A values.
                        Graph.Series("A6").Points.AddXY(sPoint, oPoint.E0)
                        Graph.Series("A7").Points.AddXY(sPoint, oPoint.E1)
                        Graph.Series("A8").Points.AddXY(sPoint, oPoint.E2)
                        sPoint = sPoint + 1
                    Next
                Else
                    For Each oPoint As PowerMILLSimuPoint In oLocalPointList.Points
                        ' Each point's own Time is the X value, so uneven time steps show as
                        ' uneven spacing.
                        Graph.Series("T0").Points.AddXY(oPoint.Time, oPoint.A0)
                        Graph.Series("T1").Points.AddXY(oPoint.Time, oPoint.A1)
                        Graph.Series("T2").Points.AddXY(oPoint.Time, oPoint.A2)
                        Graph.Series("T3").Points.AddXY(oPoint.Time, oPoint.A3)
                        Graph.Series("T4").Points.AddXY(oPoint.Time, oPoint.A4)
                        Graph.Series("T5").Points.AddXY(oPoint.Time, oPoint.A5)
                        Graph.Series("T6").Points.AddXY(oPoint.Time, oPoint.E0)
                        Graph.Series("T7").Points.AddXY(oPoint.Time, oPoint.E1)
                        Graph.Series("T8").Points.AddXY(oPoint.Time, oPoint.E2)
                    Next
                End If
                If PointsBased Then
                    For i As Integer = 0 To VarPublic.oMachine.Machine.Axis.Count - 1
                        If i > 8 Then Exit For
                        ' The X range is fixed to the full requested window, even when fewer
                        ' points come back.
                        Graph.ChartAreas(i).AxisX.Minimum = 1
                        Graph.ChartAreas(i).AxisX.Maximum = (2 * DetailGraphTolerance) + 1
                        ' Y limits are the extremes rounded to one decimal, widened by 0.1; values
                        ' 12.34..12.36 give 12.3-0.1 = 12.2 and 12.4+0.1 = 12.5, keeping flat
                        ' traces off the chart edges.
                        Graph.ChartAreas(i).AxisY.Minimum = System.Math.Round(Graph.Series("A" & i).Points.FindMinByValue("Y1").YValues(0), 1) - 0.1
                        Graph.ChartAreas(i).AxisY.Maximum = System.Math.Round(Graph.Series("A" & i).Points.FindMaxByValue("Y1").YValues(0), 1) + 0.1
                    Next
                Else
                    For i As Integer = 0 To VarPublic.oMachine.Machine.Axis.Count - 1
                        If i > 8 Then Exit For
                        ' In time mode the X range is fitted to the earliest and latest times
                        ' actually found.
                        Graph.ChartAreas(i).AxisX.Minimum = Graph.Series("T" & i).Points.FindMinByValue("X").XValue
                        Graph.ChartAreas(i).AxisX.Maximum = Graph.Series("T" & i).Points.FindMaxByValue("X").XValue
                        Graph.ChartAreas(i).AxisY.Minimum = System.Math.Round(Graph.Series("T" & i).Points.FindMinByValue("Y1").YValues(0), 1) - 0.1
                        Graph.ChartAreas(i).AxisY.Maximum = System.Math.Round(Graph.Series("T" & i).Points.FindMaxByValue("Y1").YValues(0), 1) + 0.1
                    Next
                End If

                ' All nine areas get the marker update, hidden ones included.
                For i As Integer = 0 To 8
                    ' A strip this narrow draws as a thin vertical line at IntervalOffset, marking
                    ' the current position.
                    Graph.ChartAreas(i).AxisX.StripLines(0).StripWidth = 0.001
                    Graph.ChartAreas(i).AxisX.StripLines(0).BackColor = System.Drawing.Color.CornflowerBlue
                    If PointsBased Then
                        ' Offset is the middle point's index: 21 points give (21-1)/2+1 = 11. "/"
                        ' divides as floating point, so 20 points give 10.5, between two points.
                        Graph.ChartAreas(i).AxisX.StripLines(0).IntervalOffset = (oLocalPointList.Points.Count - 1) / 2 + 1
                    Else
                        ' In time mode the marker sits at the time of the current position.
                        Graph.ChartAreas(i).AxisX.StripLines(0).IntervalOffset = GetTimefromPoint(oCurrentPosition)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves both style radio buttons and sets both series kinds of each axis together, so the
    ''' chosen style holds after a change of X mode.
    ''' </summary>
    Private Sub RadLinesDetail_CheckedChanged(sender As Object, e As EventArgs) Handles RadPointsDetail.CheckedChanged, RadLinesDetail.CheckedChanged
        If Not VarPublic.IsGraphLoading Then
            For i As Integer = 0 To VarPublic.oMachine.Machine.Axis.Count - 1
                If i > 8 Then Exit For
                If RadLinesDetail.Checked Then
                    Graph.Series("A" & i).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Graph.Series("T" & i).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                Else
                    Graph.Series("A" & i).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                    Graph.Series("T" & i).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Both mode radio buttons raise CheckedChanged when the choice switches, so UpdateDetailGraphs
    ''' runs once per event from the stored position.
    ''' </summary>
    Private Sub RadTimeBased_CheckedChanged(sender As Object, e As EventArgs) Handles RadTimeBased.CheckedChanged, RadPointsBased.CheckedChanged
        If Not VarPublic.IsGraphLoading Then
            UpdateDetailGraphs(iCurrentPosition)
        End If
    End Sub

    Private Sub TrackPointResolution_ValueChanged(sender As Object, e As EventArgs) Handles TrackPointResolution.ValueChanged
        ' The tooltip shows the doubled value, the total count of neighbours around the current
        ' point.
        DetailGraphTolerance = TrackPointResolution.Value
        ToolTipDetails.SetToolTip(TrackPointResolution, Translate("Resolution") & " " & DetailGraphTolerance * 2)
        ' No loading check here; UpdateDetailGraphs makes its own.
        UpdateDetailGraphs(iCurrentPosition)
    End Sub

    Private Sub usrChartDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .RadPointsDetail.Text = Translate("Points")
            .RadLinesDetail.Text = Translate("Lines")
            .RadTimeBased.Text = Translate("Time based")
            .RadPointsBased.Text = Translate("Point based")
            ' Visibility is set only when a machine exists; otherwise the areas keep their
            ' designer state.
            If VarPublic.oMachine IsNot Nothing Then
                For i As Integer = 0 To 8
                    If VarPublic.oMachine.Machine.Axis.Count > i Then
                        Me.Graph.ChartAreas(i).Visible = True
                    Else
                        Me.Graph.ChartAreas(i).Visible = False
                    End If
                Next
            End If
        End With
    End Sub

    Private Sub ChartAxesDetail_Click(sender As Object, e As EventArgs) Handles Graph.Click
    End Sub
End Class
