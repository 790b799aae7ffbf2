Imports System.Threading
Imports RobotSimulationLibrary

''' <summary>
''' Replay bar of the active NC program (Replay and Analysis tab, beside the toolpath bar). It plays
''' the program's point lists one after another: each entry's transition before, its points and its
''' transition after. Previous / Next jump to the start of the previous / next list (the key points),
''' Links switches the simulation trace.
''' </summary>
Friend Class SimulationReplayToolBarNC

    Private oListofPowerMILLPointList As List(Of PowerMILLSimuPointList)
    Private oPoints As New List(Of PowerMILLSimuPoint)
    Private oKeyPoints As New List(Of Integer)

    ''' <summary>
    ''' The point lists replayed, in order. Nothing or empty leaves the bar disabled.
    ''' </summary>
    Public Property ListofPowerMILLPointList() As List(Of PowerMILLSimuPointList)
        Get
            Return oListofPowerMILLPointList
        End Get
        Set(ByVal value As List(Of PowerMILLSimuPointList))
            oListofPowerMILLPointList = value
            oPoints = New List(Of PowerMILLSimuPoint)
            oKeyPoints = New List(Of Integer)
            If value IsNot Nothing Then
                For Each oList As PowerMILLSimuPointList In value
                    If oList Is Nothing OrElse oList.Points.Count = 0 Then Continue For
                    oKeyPoints.Add(oPoints.Count)
                    oPoints.AddRange(oList.Points)
                Next
            End If
            TrackSimulation.Value = 0
            TrackSimulation.Maximum = Math.Max(0, oPoints.Count - 1)
            TrackSimulation.TickFrequency = Math.Max(1, oPoints.Count \ 20)
            InitialiseNCProgramTools(True)
            DisplayPositionInfo(0)
        End Set
    End Property

    ''' <summary>
    ''' Enables the replay tools (only while there are points to replay) or disables them.
    ''' </summary>
    Public Sub InitialiseNCProgramTools(ByVal Enable As Boolean)
        Dim HasPoints As Boolean = Enable AndAlso oPoints.Count > 0
        TSSimulationStart.Enabled = HasPoints
        TSSimulationPrev.Enabled = HasPoints
        TSSimulationPlay.Enabled = HasPoints
        TSSimulationNext.Enabled = HasPoints
        TSTrace.Enabled = HasPoints
        TrackSimulation.Enabled = HasPoints
    End Sub

    ''' <summary>
    ''' Takes the point lists of the active NC program again (after its transitions were
    ''' calculated, or the program was changed).
    ''' </summary>
    Public Sub RefreshNCProgramReplayToolbarDisplay()
        StopSimulation()
        Dim oLists As New List(Of PowerMILLSimuPointList)
        Dim oToolpaths As List(Of ncToolpath) = PowerMILLProject.PRI_ActiveNCProgramToolPathList
        If oToolpaths IsNot Nothing Then
            For Each oToolpath As ncToolpath In oToolpaths
                oLists.Add(oToolpath.TransitionPointsBefore)
                oLists.Add(oToolpath.PowerMILLPointList)
                oLists.Add(oToolpath.TransitionPointsAfter)
            Next
        End If
        ListofPowerMILLPointList = oLists
    End Sub

    Public Sub StopSimulation()
        GlobalVariables.GlobalStop = True
    End Sub

    Private Sub TrackSimulation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.ValueChanged
        GoToPoint(TrackSimulation.Value)
    End Sub

    Private Sub TrackSimulation_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackSimulation.MouseDown
        StopSimulation()
    End Sub

    Private Sub TSSimulationPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationPlay.Click
        If oPoints.Count = 0 Then Exit Sub
        TSSimulationPlay.Visible = False
        TSSimulationStop.Visible = True
        TSNCProgramSimulation.Refresh()
        GlobalVariables.oAppConfig.IsGraphicsON = True
        GlobalVariables.GlobalStop = False
        PowerMillRobot.GlobalProperties.RTCP = False
        Do
            If GlobalVariables.GlobalStop Then Exit Do
            If TrackSimulation.Value = TrackSimulation.Maximum Then
                If ChkLoop.Checked Then
                    TrackSimulation.Value = 0
                Else
                    Exit Do
                End If
            Else
                TrackSimulation.Value += 1
            End If
            If TrackSpeed.Value < 95 Then Thread.Sleep(100 - TrackSpeed.Value)
            Application.DoEvents()
        Loop
        TSSimulationStop.Visible = False
        TSSimulationPlay.Visible = True
        TSNCProgramSimulation.Refresh()
    End Sub

    Private Sub TSSimulationStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationStop.Click
        StopSimulation()
    End Sub

    Private Sub TSSimulationStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationStart.Click
        StopSimulation()
        If TrackSimulation.Value = 0 Then GoToPoint(0) Else TrackSimulation.Value = 0
        Functions.ResetAxesRange()
    End Sub

    ''' <summary>
    ''' The start of the list before the current point (or of the current list when inside it).
    ''' </summary>
    Private Sub TSSimulationPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationPrev.Click
        StopSimulation()
        For i As Integer = oKeyPoints.Count - 1 To 0 Step -1
            If oKeyPoints(i) < TrackSimulation.Value Then
                TrackSimulation.Value = oKeyPoints(i)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' The start of the next list, or the last point after the last list.
    ''' </summary>
    Private Sub TSSimulationNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationNext.Click
        StopSimulation()
        For Each Index As Integer In oKeyPoints
            If Index > TrackSimulation.Value Then
                TrackSimulation.Value = Index
                Exit Sub
            End If
        Next
        TrackSimulation.Value = TrackSimulation.Maximum
    End Sub

    Private Sub TSTrace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSTrace.Click
        TSTrace.Checked = Not TSTrace.Checked
        If TSTrace.Checked Then
            PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusON)
        Else
            PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)
        End If
    End Sub

    Private Sub GoToPoint(ByVal Number As Integer)
        If Number < 0 OrElse Number >= oPoints.Count Then Exit Sub
        PowerMILLFun.GoToPowerMILLPoint(oPoints(Number), RobotSimulationLibrary.Enumerators.JogType.JOINT)
        DisplayPositionInfo(Number)
        If GlobalVariables.oSimulationInfo IsNot Nothing Then GlobalVariables.oSimulationInfo.DisplayInformation(oPoints(Number))
    End Sub

    Private Sub DisplayPositionInfo(ByVal Number As Integer)
        If oPoints.Count = 0 OrElse Number >= oPoints.Count Then
            LabInformation.Text = "..."
            Exit Sub
        End If
        LabInformation.Text = Translations.Translate("NC program") & " | " & Translations.Translate("Point") & " " & (Number + 1) & "/" & oPoints.Count & " | " & SimulationReplayToolBarContainer.GetFormattedJointAngles(oPoints(Number))
        LabInformation.Refresh()
    End Sub

End Class
