''' <summary>
''' A user control for stepping through a list of simulation points with a slider tied to a zoomable
''' chart and a collapsible detail chart. LoadChart sets the slider range to the point count, passes
''' the list to ChartWithZoom, shows the minimum time between points, and rebuilds the axis-limit
''' marker bars by scanning oMemory.Points against the machine's axis limits. Each slider change
''' moves the PicSlide marker, sets the chart's one-based current point, refreshes the details when
''' shown, can jog PowerMILL and rewrites the status text. The Play loop advances the slider on the
''' UI thread until Stop or the end. Marker bars stay in ListOfPicsToDelete so that resizing can
''' reposition them and the next load can dispose them.
''' </summary>
Public Class usrGraphPane
    ''' <summary>
    ''' Set by the Stop button and checked once per step by the Play loop; Play resets it to False
    ''' before it starts looping.
    ''' </summary>
    Private bStop As Boolean = False
    ''' <summary>
    ''' Holds every marker bar made by DisplayNewAxisLimitReach, so that TrackSimulation_Resize can
    ''' reposition them and DeleteAxislimits can dispose them before the next scan.
    ''' </summary>
    Private ListOfPicsToDelete As New List(Of usrSimulationToolBarPictureBox)
    ''' <summary>
    ''' Modifier flags set by KeyDown and cleared by KeyUp; they stay True for as long as the key is
    ''' held, which lets the arrow-key branches combine with them.
    ''' </summary>
    Private IsCtrlPressed As Boolean = False
    Private IsShiftPressed As Boolean = False

#Region " Public Properties "
    ''' <summary>
    ''' Get reads the chart's position directly. Set also refreshes the detail graphs, even when
    ''' they are collapsed, and it does not move TrackSimulation.
    ''' </summary>
    Public Property CurrentPointPosition() As Integer
        Get
            Return ChartWithZoom.CurrentPointPosition
        End Get
        Set(ByVal value As Integer)
            ChartWithZoom.CurrentPointPosition = value
            ChartDetails.UpdateDetailGraphs(value)
        End Set
    End Property
#End Region

#Region " Public Function "

    ''' <summary>
    ''' Maps a trackbar value to an x coordinate in the trackbar's parent by spreading the value
    ''' range over the usable track width, which leaves out 16 px at the left and 11 px at the
    ''' right. Example: Left 10, Width 227, Minimum 0, Maximum 100, Value 50 gives xWidth 200 and
    ''' vWidth 100, so the result is 100 + 0 + 10 + 16 = 126.
    ''' </summary>
    Public Function GetRangePos(ByVal oTrackBar As TrackBar, ByVal Value As Double) As Double

        Dim marge As Double
        Dim rebord As Double
        Dim range As Double

        marge = 16
        rebord = 11

        range = oTrackBar.Maximum - oTrackBar.Minimum

        ' A zero range would divide by zero below, so the left end of the usable track is returned
        ' instead.
        If range = 0 Then
            GetRangePos = marge + oTrackBar.Left
            Exit Function
        End If

        Dim xWidth As Double
        Dim vWidth As Double
        Dim xMin As Double

        xWidth = oTrackBar.Width - marge - rebord

        vWidth = Value * xWidth / range

        ' Together with vWidth this equals (Value - Minimum) * xWidth / range. Example: Minimum
        ' -10, Maximum 90, Value 0 gives xMin = 10 * 200 / 100 = 20.
        xMin = (0 - oTrackBar.Minimum) * xWidth / range

        GetRangePos = vWidth + xMin + oTrackBar.Left + marge

    End Function

    Public Sub LoadChart(ByVal ListOfPowerMILLPoints As PowerMILLSimuPointList)

        ' A null or empty list returns early and leaves the slider, the chart and the markers as
        ' they were.
        If ListOfPowerMILLPoints Is Nothing Then Exit Sub
        If ListOfPowerMILLPoints.Points.Count < 1 Then Exit Sub
        ' The slider value is a zero-based point index, so the slider goes back to the start
        ' before its range is set for the new list.
        TrackSimulation.Value = TrackSimulation.Minimum
        ' Example: 250 points give a range of 0 to 249.
        TrackSimulation.Maximum = ListOfPowerMILLPoints.Points.Count - 1
        ' The Double result is converted to Integer by rounding, so 249 / 10 = 24.9 becomes 25. A
        ' single point gives Maximum 0 and tick frequency 0.
        TrackSimulation.TickFrequency = TrackSimulation.Maximum / 10

        ' Set before LoadChart so the flag is already in place while the chart loads the points.
        ChartWithZoom.IsTimeBasedCompatible = ListOfPowerMILLPoints.IsTimeBasedCompatible
        ChartWithZoom.LoadChart(ListOfPowerMILLPoints)

        'Calculate And display the minimum time between two points
        Dim dMinTimeBetweenPoints As Double = Functions.GetMinTimeBetweenPoints()

        ' -1 is the value that means no minimum is available, and it is shown as a dash.
        If dMinTimeBetweenPoints = -1 Then
            TxtMinTimeBetweenPoints.Text = "-"
        Else
            ' The Double is converted to text implicitly, so it is formatted with the current
            ' culture.
            TxtMinTimeBetweenPoints.Text = dMinTimeBetweenPoints
        End If

        ' The marker scan reads the global oMemory.Points and the oMachine axes, not the list
        ' passed in here.
        DisplayAxisLimits()

    End Sub

#End Region

#Region " Private Function "

    ''' <summary>
    ''' Marks a stretch of points where an axis is at its limit: a bar over the slider from
    ''' StartPoint to EndPoint, styled after the hidden PicAxisLimitReachedModel, whose tooltip
    ''' names the axis. DeleteAxislimits disposes it on the next load.
    ''' </summary>
    Private Sub DisplayNewAxisLimitReach(ByVal StartPoint As Double, ByVal EndPoint As Double, ByVal Axis As String)
        Dim oPic As New usrSimulationToolBarPictureBox(Me, TrackSimulation)
        oPic.BackColor = PicAxisLimitReachedModel.BackColor
        oPic.Top = PicAxisLimitReachedModel.Top
        oPic.Height = PicAxisLimitReachedModel.Height
        oPic(usrSimulationToolBarPictureBox.enumType.AxisLimitReached) = Axis
        ' The bar is parented to Panel2 and brought in front of the trackbar there. StartPoint and
        ' EndPoint are assigned only after the bar has a parent.
        SplitContainerMain.Panel2.Controls.Add(oPic)
        oPic.BringToFront()
        oPic.StartPoint = StartPoint
        oPic.EndPoint = EndPoint
        ListOfPicsToDelete.Add(oPic)
    End Sub

    ''' <summary>
    ''' Disposing each bar also removes it from Panel2's controls. Clearing the list stops later
    ''' resizes from touching disposed bars.
    ''' </summary>
    Private Sub DeleteAxislimits()
        For Each oPic As usrSimulationToolBarPictureBox In ListOfPicsToDelete
            oPic.Dispose()
        Next
        ListOfPicsToDelete.Clear()
    End Sub

    ''' <summary>
    ''' Finds runs of consecutive points where any axis with limits set lies within tolerance of its
    ''' configured MIN or MAX, and draws one marker bar per run. The status icon then shows whether
    ''' any run was found.
    ''' </summary>
    Private Sub DisplayAxisLimits()

        Dim AxesAtLimit As String = ""
        DeleteAxislimits()

        ' Configured limits, followed by the observed value ranges, for up to nine axes in machine
        ' order, where index 0 to 8 maps to X, Y, Z, A, B, C, E, F, G. Axes past the ninth are
        ' never checked.
        Dim minX As Double, minY As Double, minZ As Double, minA As Double, minB As Double, minC As Double, minE As Double, minF As Double, minG As Double
        Dim maxX As Double, maxY As Double, maxZ As Double, maxA As Double, maxB As Double, maxC As Double, maxE As Double, maxF As Double, maxG As Double
        Dim minMachineX As Double, minMachineY As Double, minMachineZ As Double, minMachineA As Double, minMachineB As Double, minMachineC As Double, minMachineE As Double, minMachineF As Double, minMachineG As Double
        Dim maxMachineX As Double, maxMachineY As Double, maxMachineZ As Double, maxMachineA As Double, maxMachineB As Double, maxMachineC As Double, maxMachineE As Double, maxMachineF As Double, maxMachineG As Double

        ' Each block runs only if the machine has that many axes, so the values of missing axes
        ' stay at 0 and are never tested.
        If oMachine.Machine.Axis.Count > 0 Then
            minX = oMachine.Machine(0).MIN
            maxX = oMachine.Machine(0).MAX
            ' The observed minimum and maximum start at the first point's value, so the running
            ' extrema below are measured from real data rather than from 0.
            minMachineX = oMemory.Points(0).AxisValue(oMachine.Machine(0).Address)
            maxMachineX = oMemory.Points(0).AxisValue(oMachine.Machine(0).Address)
        End If
        If oMachine.Machine.Axis.Count > 1 Then
            minY = oMachine.Machine(1).MIN
            maxY = oMachine.Machine(1).MAX
            minMachineY = oMemory.Points(0).AxisValue(oMachine.Machine(1).Address)
            maxMachineY = oMemory.Points(0).AxisValue(oMachine.Machine(1).Address)
        End If
        If oMachine.Machine.Axis.Count > 2 Then
            minZ = oMachine.Machine(2).MIN
            maxZ = oMachine.Machine(2).MAX
            minMachineZ = oMemory.Points(0).AxisValue(oMachine.Machine(2).Address)
            maxMachineZ = oMemory.Points(0).AxisValue(oMachine.Machine(2).Address)
        End If
        If oMachine.Machine.Axis.Count > 3 Then
            minA = oMachine.Machine(3).MIN
            maxA = oMachine.Machine(3).MAX
            minMachineA = oMemory.Points(0).AxisValue(oMachine.Machine(3).Address)
            maxMachineA = oMemory.Points(0).AxisValue(oMachine.Machine(3).Address)
        End If
        If oMachine.Machine.Axis.Count > 4 Then
            minB = oMachine.Machine(4).MIN
            maxB = oMachine.Machine(4).MAX
            minMachineB = oMemory.Points(0).AxisValue(oMachine.Machine(4).Address)
            maxMachineB = oMemory.Points(0).AxisValue(oMachine.Machine(4).Address)
        End If
        If oMachine.Machine.Axis.Count > 5 Then
            minC = oMachine.Machine(5).MIN
            maxC = oMachine.Machine(5).MAX
            minMachineC = oMemory.Points(0).AxisValue(oMachine.Machine(5).Address)
            maxMachineC = oMemory.Points(0).AxisValue(oMachine.Machine(5).Address)
        End If
        If oMachine.Machine.Axis.Count > 6 Then
            minE = oMachine.Machine(6).MIN
            maxE = oMachine.Machine(6).MAX
            minMachineE = oMemory.Points(0).AxisValue(oMachine.Machine(6).Address)
            maxMachineE = oMemory.Points(0).AxisValue(oMachine.Machine(6).Address)
        End If
        If oMachine.Machine.Axis.Count > 7 Then
            minF = oMachine.Machine(7).MIN
            maxF = oMachine.Machine(7).MAX
            minMachineF = oMemory.Points(0).AxisValue(oMachine.Machine(7).Address)
            maxMachineF = oMemory.Points(0).AxisValue(oMachine.Machine(7).Address)
        End If
        If oMachine.Machine.Axis.Count > 8 Then
            minG = oMachine.Machine(8).MIN
            maxG = oMachine.Machine(8).MAX
            minMachineG = oMemory.Points(0).AxisValue(oMachine.Machine(8).Address)
            maxMachineG = oMemory.Points(0).AxisValue(oMachine.Machine(8).Address)
        End If

        Dim IsStartLimit As Boolean = False
        Dim IsEndingLimit As Boolean = False
        Dim IsLimitAtCurrentPoint As Boolean = False
        Dim StartPoint As Double = 0

        ' One pass in point order. Each point tests all configured axes, then updates the run
        ' state shared across iterations.
        For iPointNumber As Integer = 0 To oMemory.Points.Count - 1
            Dim oPowerMillPoint As PowerMILLSimuPoint = oMemory.Points(iPointNumber)
            ' Reset for each point, so a point counts as at limit only if at least one of its own
            ' axis values is near a limit.
            IsLimitAtCurrentPoint = False
            If oMachine.Machine.Axis.Count > 0 Then
                ' Axes without limits set are skipped entirely. They are neither tested nor added
                ' to the observed range.
                If oMachine.Machine(0).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(0).Address)
                    Dim dTolerance As Double
                    ' Linear axes use the linear tolerance, and every other axis type uses the
                    ' angular tolerance.
                    If oMachine.Machine(0).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    ' Tests a band at each end of the range. Example: MIN -100, MAX 100, tolerance
                    ' 0.5. A value of -99.6 is at or below -99.5, so it is at limit. A value of
                    ' 99.4 is below 99.5, so it is not.
                    If dValue <= minX + dTolerance Or dValue >= maxX - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        ' Overwritten by each later axis found at limit. AxesAtLimit is not reset
                        ' per point, so a bar's tooltip names the highest-index axis at limit on
                        ' the last limited point of the run.
                        AxesAtLimit = oMachine.Machine(0).Address
                    End If
                    If dValue < minMachineX Then minMachineX = dValue
                    If dValue > maxMachineX Then maxMachineX = dValue
                End If
            End If
            If oMachine.Machine.Axis.Count > 1 Then
                If oMachine.Machine(1).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(1).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(1).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minY + dTolerance Or dValue >= maxY - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(1).Address
                    End If
                    If dValue < minMachineY Then minMachineY = dValue
                    If dValue > maxMachineY Then maxMachineY = dValue
                End If
            End If
            If oMachine.Machine.Axis.Count > 2 Then
                If oMachine.Machine(2).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(2).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(2).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minZ + dTolerance Or dValue >= maxZ - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(2).Address
                    End If
                    If dValue < minMachineZ Then minMachineZ = dValue
                    If dValue > maxMachineZ Then maxMachineZ = dValue
                End If
            End If
            If oMachine.Machine.Axis.Count > 3 Then
                If oMachine.Machine(3).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(3).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(3).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minA + dTolerance Or dValue >= maxA - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(3).Address
                    End If
                    If dValue < minMachineA Then minMachineA = dValue
                    If dValue > maxMachineA Then maxMachineA = dValue
                End If
            End If
            If oMachine.Machine.Axis.Count > 4 Then
                If oMachine.Machine(4).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(4).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(4).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minB + dTolerance Or dValue >= maxB - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(4).Address
                    End If
                    If dValue < minMachineB Then minMachineB = dValue
                    If dValue > maxMachineB Then maxMachineB = dValue
                End If
            End If
            If oMachine.Machine.Axis.Count > 5 Then
                If oMachine.Machine(5).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(5).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(5).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minC + dTolerance Or dValue >= maxC - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(5).Address
                    End If
                    If dValue < minMachineC Then minMachineC = dValue
                    If dValue > maxMachineC Then maxMachineC = dValue
                End If
            End If
            If oMachine.Machine.Axis.Count > 6 Then
                If oMachine.Machine(6).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(6).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(6).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minE + dTolerance Or dValue >= maxE - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(6).Address
                    End If
                    If dValue < minMachineE Then minMachineE = dValue
                    If dValue > maxMachineE Then maxMachineE = dValue

                End If
            End If
            If oMachine.Machine.Axis.Count > 7 Then
                If oMachine.Machine(7).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(7).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(7).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minF + dTolerance Or dValue >= maxF - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(7).Address
                    End If
                    If dValue < minMachineF Then minMachineF = dValue
                    If dValue > maxMachineF Then maxMachineF = dValue

                End If
            End If
            If oMachine.Machine.Axis.Count > 8 Then
                If oMachine.Machine(8).IsAxisLimitSet Then
                    Dim dValue As Double = oPowerMillPoint.AxisValue(oMachine.Machine(8).Address)
                    Dim dTolerance As Double
                    If oMachine.Machine(8).AxisType = MachineToolDefinition.enumAxisType.Linear Then
                        dTolerance = oAppConfig.AxesLimitsLinearTolerance
                    Else
                        dTolerance = oAppConfig.AxesLimitsAngleTolerance
                    End If
                    If dValue <= minG + dTolerance Or dValue >= maxG - dTolerance Then
                        IsLimitAtCurrentPoint = True
                        AxesAtLimit = oMachine.Machine(8).Address
                    End If
                    If dValue < minMachineG Then minMachineG = dValue
                    If dValue > maxMachineG Then maxMachineG = dValue


                End If
            End If
            ' A run starts on a switch from not limited to limited, and StartPoint stores that
            ' index.
            If Not IsStartLimit And IsLimitAtCurrentPoint Then
                StartPoint = iPointNumber
            End If
            ' A run closes on the first clear point after a limited one, and that clear point
            ' becomes EndPoint. A run also closes at the last point while still limited. Example
            ' with 10 points: limits at 3 to 5 give a bar from 3 to 6, and limits at 8 and 9 give
            ' a bar from 8 to 9.
            If (IsStartLimit And Not IsLimitAtCurrentPoint) Or (IsLimitAtCurrentPoint And (iPointNumber = oMemory.Points.Count - 1)) Then
                Dim DisplayNewAxisLimitReachAxeAtLimit As String = AxesAtLimit
                DisplayNewAxisLimitReach(StartPoint, iPointNumber, DisplayNewAxisLimitReachAxeAtLimit)
                ' Records that at least one bar was drawn, which selects the warning icon below.
                IsEndingLimit = True
            End If
            ' Carries this point's state to the next iteration, which uses it to detect the start
            ' and end of a run.
            IsStartLimit = IsLimitAtCurrentPoint
        Next

        If IsEndingLimit Then
            PicStatusLimit.Image = My.Resources.Icons.Warning16
        Else
            PicStatusLimit.Image = My.Resources.Icons.Valid16
        End If

    End Sub
#End Region

#Region " Private Event Functions "

#Region " Track Simulation Event Functions "


    ''' <summary>
    ''' Ctrl with an arrow key moves 10 points and Shift with an arrow key moves 50, clamped to the
    ''' slider range. Ctrl is tested first, so Ctrl+Shift moves 10. Example: value 245, Maximum 249,
    ''' Ctrl+Right gives 255, which is clamped to 249. Plain arrows fall through to the trackbar's
    ''' own one-step handling.
    ''' </summary>
    Private Sub TrackSimulation_KeyDown(sender As Object, e As KeyEventArgs) Handles TrackSimulation.KeyDown
        If e.KeyCode = Keys.ControlKey Then
            IsCtrlPressed = True
        ElseIf e.KeyCode = Keys.ShiftKey Then
            IsShiftPressed = True
        ElseIf e.KeyCode = Keys.Right AndAlso IsCtrlPressed Then
            Dim iNewValCtrlRight As Integer = TrackSimulation.Value + 10
            If iNewValCtrlRight >= TrackSimulation.Maximum Then
                TrackSimulation.Value = TrackSimulation.Maximum
            Else
                TrackSimulation.Value = iNewValCtrlRight
            End If
            ' Marks the key as handled so the trackbar's own arrow step is not added on top of the
            ' jump.
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Right AndAlso IsShiftPressed Then
            Dim iNewValCtrlRight As Integer = TrackSimulation.Value + 50
            If iNewValCtrlRight >= TrackSimulation.Maximum Then
                TrackSimulation.Value = TrackSimulation.Maximum
            Else
                TrackSimulation.Value = iNewValCtrlRight
            End If
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Left AndAlso IsCtrlPressed Then
            Dim iNewValCtrlRight As Integer = TrackSimulation.Value - 10
            If iNewValCtrlRight <= TrackSimulation.Minimum Then
                TrackSimulation.Value = TrackSimulation.Minimum
            Else
                TrackSimulation.Value = iNewValCtrlRight
            End If
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Left AndAlso IsShiftPressed Then
            Dim iNewValCtrlRight As Integer = TrackSimulation.Value - 50
            If iNewValCtrlRight <= TrackSimulation.Minimum Then
                TrackSimulation.Value = TrackSimulation.Minimum
            Else
                TrackSimulation.Value = iNewValCtrlRight
            End If
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub TrackSimulation_KeyUp(sender As Object, e As KeyEventArgs) Handles TrackSimulation.KeyUp
        If e.KeyCode = Keys.ControlKey Then
            IsCtrlPressed = False
        ElseIf e.KeyCode = Keys.ShiftKey Then
            IsShiftPressed = False
        End If
    End Sub


    ''' <summary>
    ''' A new trackbar width changes every pixel position, so the marker bars and PicSlide are
    ''' placed again. The -3 offset is the same one used wherever PicSlide is positioned.
    ''' </summary>
    Private Sub TrackSimulation_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.Resize
        For Each oPic As usrSimulationToolBarPictureBox In ListOfPicsToDelete
            oPic.DoResize()
        Next
        PicSlide.Left = GetRangePos(TrackSimulation, TrackSimulation.Value) - 3
        PicSlide.Refresh()
    End Sub

    Private Sub TrackSimulation_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.Scroll

    End Sub

    Private Sub TrackSimulation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.ValueChanged

        ' Does nothing while the graph is loading, so range changes made during a load do not
        ' drive the chart, PowerMILL or the status bar.
        If IsGraphLoading Then Exit Sub

        PicSlide.Left = GetRangePos(TrackSimulation, TrackSimulation.Value) - 3
        ' The chart counts points from one, while the slider counts from zero: slider 0 is chart
        ' point 1.
        ChartWithZoom.CurrentPointPosition = TrackSimulation.Value + 1
        ' Details are refreshed only while shown. ButShowDetails_Click refreshes them when the
        ' panel is reopened.
        If IsDetailGraphsShown Then ChartDetails.UpdateDetailGraphs(ChartWithZoom.CurrentPointPosition)
        ' The zero-based slider value indexes oMemory.Points directly.
        Dim oPowerPoint As PowerMILLSimuPoint = oMemory.Points.Item(TrackSimulation.Value)
        ' PowerMILL is moved only when jog moves are enabled. Otherwise only the display follows
        ' the slider.
        If ExecuteJogMove Then
            'Move PowerMILL to the corresponding point
            PowerMILLFun.GoToPowerMILLPoint(oPowerPoint)
        End If

        ' Uses the same one-based point number as the chart.
        Dim fTime As Double = GetTimefromPoint(TrackSimulation.Value + 1)
        ' Shows the file name, the point as n/total, the elapsed time both formatted and in
        ' seconds rounded to 3 places, the total time taken from the last point, and the point's
        ' joint positions.
        TSInfo.Text = System.IO.Path.GetFileNameWithoutExtension(oMainPane.CurrentRobSimFile) & " | " & Translate("Point") & " " & TrackSimulation.Value + 1 & "/" & oMemory.Points.Count & " | " & Translate("Time") & " " & GetTimeFromSeconds(fTime) & " (" & Math.Round(fTime, 3) & "s) / " & GetTimeFromSeconds(oMemory.Points(oMemory.Points.Count - 1).Time) & " | " & oPowerPoint.JointPositionsExact

        ' Repaints at once, so each step of the Play loop is drawn even though the loop keeps the
        ' UI thread busy.
        Refresh()

    End Sub

#End Region

#Region " Toolbar Simulation Function"
    Private Sub ChartWithZoom_Load(sender As Object, e As System.EventArgs) Handles ChartWithZoom.Load
    End Sub

    ''' <summary>
    ''' Sets the slider to its first point; the value change fires ValueChanged, which updates the
    ''' display.
    ''' </summary>
    Private Sub ButSimulationStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSimulationStart.Click
        TrackSimulation.Value = 0
    End Sub

    Private Sub ButSimulationStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSimulationStop.Click
        bStop = True
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Application.DoEvents on each step lets the Stop click run and set
    ''' bStop, and keeping Play disabled stops the loop from being started again while it runs.
    ''' </summary>
    Private Sub ButSimulationPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSimulationPlay.Click
        IsPlaying = True
        bStop = False
        ButSimulationPlay.Enabled = False
        While True
            If bStop Then
                ButSimulationPlay.Enabled = True
                IsPlaying = False
                Exit Sub
            End If
            ' Reaching the last point ends play the same way Stop does, by enabling Play again and
            ' clearing IsPlaying.
            If TrackSimulation.Value = TrackSimulation.Maximum Then
                ButSimulationPlay.Enabled = True
                IsPlaying = False
                Exit Sub
            Else
                TrackSimulation.Value += 1

                ' Delay per step is 100 minus the speed, in milliseconds. Example: speed 20 waits
                ' 80 ms, and any speed of 95 or more does not wait at all.
                If TrackSpeed.Value < 95 Then
                    System.Threading.Thread.Sleep(100 - TrackSpeed.Value)
                End If

                Application.DoEvents()
            End If
        End While
    End Sub
#End Region


#End Region

    Private Sub usrGraphPane_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Set to True and then flipped by the click handler, so the control opens with the detail
        ' panel collapsed and the button showing "<".
        IsDetailGraphsShown = True
        ButShowDetails_Click(Nothing, Nothing)
        ' Shows or hides the slider panel according to the oDisplayGraphTrackBar setting.
        DisplayTrackBar(oDisplayGraphTrackBar)

        'Language
        LabAxisLimits.Text = Translate("Axis limit reached")
        BoxPointInfo.Text = Translate("Information")
        LabMinTimeBetweenPoints.Text = Translate("Minimum time between 2 points")
        LabMinTimeBetweenPointsUnit.Text = Translate("Seconds")

        'ToolTips
        oToolTip.SetToolTip(ButSimulationStart, Translate("Go to the beginning"))
        oToolTip.SetToolTip(ButSimulationPlay, Translate("Start"))
        oToolTip.SetToolTip(ButSimulationStop, Translate("Pause"))

        Using oGraphics As System.Drawing.Graphics = CreateGraphics()
            Dim DpiX As Double = oGraphics.DpiX
        End Using

    End Sub
#Region " Toolbar Simulation Function"
    ''' <summary>
    ''' Collapses or shows Panel2, which also holds the axis-limit marker bars.
    ''' </summary>
    Public Sub DisplayTrackBar(ByVal DisplayIt As Boolean)

        If DisplayIt Then
            SplitContainerMain.Panel2Collapsed = False
        Else
            SplitContainerMain.Panel2Collapsed = True
        End If
    End Sub
#End Region

#Region " Toolbar "
    Private Sub usrGraphPane_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PicSlide.Left = GetRangePos(TrackSimulation, TrackSimulation.Value) - 3
        ' Centers the toggle button vertically. Example: a height of 400 and a button height of 24
        ' give a top of 200 - 12 = 188.
        ButShowDetails.Top = SplitContainerGraphAndDetails.Height / 2 - ButShowDetails.Height / 2
    End Sub

    ''' <summary>
    ''' Toggles the detail panel. The button shows "&gt;" while the panel is open and "&lt;" while
    ''' it is collapsed.
    ''' </summary>
    Private Sub ButShowDetails_Click(sender As System.Object, e As System.EventArgs) Handles ButShowDetails.Click
        IsDetailGraphsShown = Not IsDetailGraphsShown
        SplitContainerGraphAndDetails.Panel2Collapsed = Not IsDetailGraphsShown
        If IsDetailGraphsShown Then
            ButShowDetails.Text = ">"
            ' The detail graphs are refreshed on reopening because ValueChanged skips them while
            ' they are hidden.
            ChartDetails.UpdateDetailGraphs(ChartWithZoom.CurrentPointPosition)
        Else
            ButShowDetails.Text = "<"
        End If
    End Sub
#End Region

    Private Sub SplitContainerMain_Resize(sender As Object, e As System.EventArgs) Handles SplitContainerMain.Resize

    End Sub

    Private Sub SplitContainerMain_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerMain.SplitterMoved

    End Sub
End Class
