' A WinForms user control that replays a robot toolpath simulation file point by point. Setting
' FileToSimulate loads the point list, sizes the track bar to it and jumps to the first point.
' DisplayAllSingularitiesLimitsAndCollisions then scans every point and draws coloured markers
' under the bar where the robot is at a wrist, elbow or alignment singularity, is at an axis
' limit, or collides, and sets a status icon for each check. Moving the bar, by hand or through
' the play loop, raises ValueChanged, which moves the robot, refreshes the info label and syncs
' the graph plugin and teach pendant. The per-point checks share Was/Is/Appends flags and start
' indices that must be reset before each scan, and GlobalVariables.GlobalStop ends the play loop.
Imports System.Math
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.IO
Imports System.ComponentModel
Imports System.Drawing
Imports System.Resources
Imports System.Threading
Imports PowerMILLAutomation



''' <summary>
''' The three analysis events are Shared, so a handler added here is seen by every instance. Each
''' analysis routine adds the status-bar handlers just before raising the events and removes them
''' afterwards, so the status bar only receives events while an analysis runs.
''' </summary>
Friend Class SimulationReplayToolBarTP
    ''' <summary>Event indicating that a analysis progress is started to status bar</summary>
    ''' <remarks>Can be called safely from any thread</remarks>
    Public Shared Event AnalysisProgressStarted(ByVal o As Object, ByVal e As EventsObjects.AnalysisStarted)

    ''' <summary>
    ''' Raised during an analysis with a percentage computed from the current point index, to
    ''' advance the status-bar progress.
    ''' </summary>
    Public Shared Event AnalysisProgressInProgress(ByVal o As Object, ByVal e As EventsObjects.AnalysisProgress)

    ''' <summary>Event indicating that a analysis progress is done to status bar</summary>
    ''' <remarks>Can be called safely from any thread</remarks>
    Public Shared Event AnalysisProgressFinished(ByVal o As Object, ByVal e As EventsObjects.AnalysisFinished)
    ''' <summary>Tooltip associated to the TrackBar</summary>
    Public oToolTip As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Set to True by every safety marker drawn by DisplayNewSafetyWarningLine and by a collision
    ''' result. DisplayAllSingularitiesLimitsAndCollisions reads it at the end to choose the overall
    ''' safety icon.
    ''' </summary>
    Public IsSafetyIssueFound As Boolean = False
    ''' <summary>
    ''' Points of the loaded simulation. A track bar value is used directly as an index into Points,
    ''' so the bar's Maximum is kept at Count - 1.
    ''' </summary>
    Private oToolpathSimulationPointList As RobotSimulationLibrary.PowerMILLSimuPointList
    ''' <summary>
    ''' Holds every marker control created under the bar. Markers are disposed and the list is
    ''' cleared on each new scan or file, and each marker is resized when the control is resized.
    ''' </summary>
    Private ListOfPicsToDelete As New List(Of SimulationReplayToolBarPictureBox)
    Private sFileToSimulate As String = ""
    ''' <summary>
    ''' Starts as True, so the first mouse-down on the bar also sets GlobalStop even if play was
    ''' never pressed.
    ''' </summary>
    Private IsPlaying As Boolean = True
    ''' <summary>
    ''' The Was* flags hold the state of the previous point during a scan. Comparing them with the
    ''' Is* flags for the current point finds where a run of flagged points starts and ends.
    ''' </summary>
    Dim WasWristSingularity As Boolean = False
    Dim WasElbowSingularity As Boolean = False
    Dim WasAlignSingularity As Boolean = False
    Dim WasAxisLimitReached As Boolean = False
    Dim WasCollision As Boolean = False
    ''' <summary>
    ''' The *Appends flags record whether a condition occurred anywhere in the current scan. They
    ''' drive the final status icons and stay True once set until the next reset.
    ''' </summary>
    Dim WristSingularityAppends As Boolean = False
    Dim ElbowSingularityAppends As Boolean = False
    Dim AlignSingularityAppends As Boolean = False
    Dim AxisLimitReachedAppends As Boolean = False
    Dim CollisionAppends As Boolean = False
    ''' <summary>
    ''' The Is* flags hold the state of the point currently being checked. They are copied into the
    ''' Was* flags at the end of each per-point check.
    ''' </summary>
    Dim IsWristSingularity As Boolean = False
    Dim IsElbowSingularity As Boolean = False
    Dim IsAlignSingularity As Boolean = False
    Dim IsAxisLimitReached As Boolean = False
    Dim IsCollision As Boolean = False
    ''' <summary>
    ''' Index of the point where the current run of a condition began. It is set on a False-to-True
    ''' transition and used as the marker's start when the run ends.
    ''' </summary>
    Dim WristStartPoint As Double
    Dim ElbowStartPoint As Double
    Dim AlignStartPoint As Double
    Dim LimitStartPoint As Double
    Dim CollisionStartPoint As Double
    ''' <summary>
    ''' Wrist side of the previously examined point. A change of side between points is treated as a
    ''' wrist singularity.
    ''' </summary>
    Dim PreviousWristSide As RobotSimulationLibrary.SingularityChecking.enumWristSide
    Dim WasDynamicReading As Boolean
    ''' <summary>
    ''' Axis name of the most recent point that reached a limit. It becomes the tooltip text of the
    ''' axis-limit marker when that run closes.
    ''' </summary>
    Dim AxisLimitReachedName As String = ""

    ''' <summary>
    ''' Height the control needs to show the bottom of either the advanced panel or the safety
    ''' panel, plus the info label and a 10 pixel margin.
    ''' </summary>
    ReadOnly Property MyHeigth(AdvancedToolbarMode As Boolean) As Integer
        Get
            ' Advanced mode measures down to the advanced panel. For example, PnlAdvanced.Top 40,
            ' Height 60 and a 15 pixel label give 40 + 60 + 15 + 10 = 125.
            If AdvancedToolbarMode = True Then
                Return PnlAdvanced.Top + PnlAdvanced.Height + LabInformation.Height + 10
            Else
                ' to reset screen size with new position of underline icon
                Return PnlSafety.Top + PnlSafety.Height + LabInformation.Height + 10
            End If
        End Get
    End Property

    ''' <summary>
    ''' Designer initialisation must run before any control is touched.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Loads a simulation file and prepares the control: it reads the points, resets the bar to
    ''' their range, moves to the first point, runs the full safety analysis, then re-enables the
    ''' controls. An exception from the load or the analysis propagates out, so the steps after it,
    ''' including re-enabling the controls, do not run.
    ''' </summary>
    Private Sub LoadFileToSimulate(oFileToSimulate As String)

        ' Loading-progress handlers are attached only for the length of the load, so the status
        ' bar shows its progress.
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationStarted, AddressOf EventsActions.LoadingProgressStartedHandler
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationInProgress, AddressOf EventsActions.LoadingProgressInProgressHandler
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationFinished, AddressOf EventsActions.LoadingProgressFinishedHandler
        LabInformation.Text = Translations.Translate("Loading") & "..."
        LabInformation.Refresh()
        Try
            ' Loaded with a Nothing second argument and True third argument, exactly as given.
            oToolpathSimulationPointList = RobotSimulationLibrary.NcProgram.LoadPowerMILLPointList(oFileToSimulate, Nothing, True)
        Finally
            ' Finally ensures the handlers are detached even when loading throws, so they do not
            ' pile up on the library's events across loads.
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationStarted, AddressOf EventsActions.LoadingProgressStartedHandler
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationInProgress, AddressOf EventsActions.LoadingProgressInProgressHandler
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationFinished, AddressOf EventsActions.LoadingProgressFinishedHandler
        End Try
        ' The value is reset before Maximum changes, so it never falls outside the new range.
        TrackSimulation.Value = 0
        ' Aims for about twenty ticks. For example, 1000 points give a TickFrequency of 50.
        TrackSimulation.TickFrequency = oToolpathSimulationPointList.Points.Count / 20
        ' Indices run from 0 to Count - 1, so the last bar position is the last point.
        TrackSimulation.Maximum = oToolpathSimulationPointList.Points.Count - 1
        ' Reuses the Start button logic to move the robot to point 0 and reset the graph axis
        ' ranges.
        TSSimulationStart_Click(Nothing, Nothing)


        ' The loading handlers are attached again around the analysis, so any loading-progress
        ' events raised during it also reach the status bar.
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationStarted, AddressOf EventsActions.LoadingProgressStartedHandler
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationInProgress, AddressOf EventsActions.LoadingProgressInProgressHandler
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationFinished, AddressOf EventsActions.LoadingProgressFinishedHandler

        Try
            ' Rebuilds all markers and status icons for the newly loaded points.
            DisplayAllSingularitiesLimitsAndCollisions()
        Finally
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationStarted, AddressOf EventsActions.LoadingProgressStartedHandler
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationInProgress, AddressOf EventsActions.LoadingProgressInProgressHandler
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationFinished, AddressOf EventsActions.LoadingProgressFinishedHandler
        End Try
        ' Shows the parameters of the first point in the teach pendant, if it is open.
        If GlobalVariables.oTeachPendant IsNot Nothing Then GlobalVariables.oTeachPendant.DisplayCurrentPointParameters(oToolpathSimulationPointList.Points(0).PointParameters)

        ' Optionally hands the same file to the graph plugin so both views show the same
        ' simulation.
        If GlobalVariables.oAppConfig.AutomaticallyLoadInGraphPlugin = True Then GraphPlugInCommunication.SendRobSimFile(FileToSimulate)   ' Load the simulation file in the graph PlugIn
        ' Controls were disabled by the FileToSimulate setter and are re-enabled only after
        ' loading and analysis succeed.
        EnableControls(True)
    End Sub

    ''' <summary>
    ''' Setting this property is the entry point for loading or clearing a simulation. An empty
    ''' string clears the current one, and an existing path loads it.
    ''' </summary>
    Public Property FileToSimulate() As String
        Get
            Return sFileToSimulate
        End Get
        Set(ByVal value As String)

            ' Nothing happens at all, not even storing the value, until the application
            ' configuration exists.
            If Not GlobalVariables.oAppConfig Is Nothing Then
                ' Only a non-empty value turns off RTCP.
                If value <> "" Then PowerMillRobot.GlobalProperties.RTCP = False  ' When a simulation is run, I deactivate RTCP (otherwise it doesn't work properly)
                ' Controls are disabled first. They are re-enabled only by a successful load, so
                ' the clear path and the missing-file path leave them disabled.
                EnableControls(False)
                ' Clearing when nothing is loaded does nothing more.
                If value = "" And sFileToSimulate = "" Then Exit Property
                ' The path is stored before the existence check, so a missing file is still
                ' remembered as the current one.
                sFileToSimulate = value
                ' Stop current running simulation
                GlobalVariables.GlobalStop = True

                ' Minimum is set before Value and Maximum below, so those values stay within the
                ' bar's range.
                TrackSimulation.Minimum = 0

                ' Clearing disposes all markers, blanks the label and leaves a 0 to 1 bar, so the
                ' control shows no stale analysis.
                If value = "" Then
                    DeleteAllSingularityAndLimitDisplayPositions()
                    LabInformation.Text = ""
                    TrackSimulation.Value = 0
                    TrackSimulation.Maximum = 1
                    Try
                        ' Any exception from clearing the points is swallowed, so clearing always
                        ' completes.
                        If Not oToolpathSimulationPointList Is Nothing Then oToolpathSimulationPointList.Points.Clear()
                    Catch ex As Exception
                    End Try
                Else
                    ' A path that does not exist is ignored, with no error shown.
                    If IO.File.Exists(sFileToSimulate) Then
                        LoadFileToSimulate(sFileToSimulate)
                    End If
                End If

            End If

        End Set
    End Property
  
    ''' <summary>
    ''' Enables or disables the playback controls together with the CSV export button on the robot
    ''' cell. They change together because the export and playback rely on a loaded point list.
    ''' </summary>
    Private Sub EnableControls(IsEnable As Boolean)
        TSSimulationStart.Enabled = IsEnable
        TSSimulationPlay.Enabled = IsEnable
        TSSimulationStop.Enabled = IsEnable
        TrackSimulation.Enabled = IsEnable
        GlobalVariables.oRobotCell.ButCSVExport.Enabled = IsEnable
    End Sub

    Public Sub StopSimulation()
        ' Only raises the shared stop flag. The play loop reads it on its next pass and then
        ' exits.
        GlobalVariables.GlobalStop = True
    End Sub

    ''' <summary>Check if Graph Plugin has to be send a new graph information</summary>
    Private Sub TrackSimulation_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.GotFocus
        ' Checking availability each time the bar gains focus lets a graph plugin that started
        ' later be picked up.
        GraphPlugInCommunication.CheckIfGraphPlugInIsAvailable()
    End Sub

    ''' <summary>
    ''' Grabbing the bar stops playback, so the loop and the user's drag do not move the value at
    ''' the same time.
    ''' </summary>
    Private Sub TrackSimulation_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackSimulation.MouseDown
        If IsPlaying = True Then StopSimulation()

        GraphPlugInCommunication.CheckIfGraphPlugInIsAvailable()
        PowerMillRobot.GlobalProperties.RTCP = False
        ' Graphics are switched on so that the positions reached by dragging are drawn.
        GlobalVariables.oAppConfig.IsGraphicsON = True
    End Sub

    ''' <summary>
    ''' Left empty; all position handling happens in ValueChanged, which fires for both user and
    ''' code changes.
    ''' </summary>
    Private Sub TrackSimulation_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.Scroll

    End Sub

    ''' <summary>
    ''' Central reaction to any change of the bar value, whether from a drag, the play loop or code.
    ''' It moves the robot to the point with that index and updates every linked view.
    ''' </summary>
    Private Sub TrackSimulation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSimulation.ValueChanged
        ' Ignored while the plugin is loading, because values set during initialisation must not
        ' move the robot.
        If GlobalVariables.IsPluginloading Then Exit Sub
        If Not GlobalVariables.oAppConfig Is Nothing Then
            If PowerMillRobot.GlobalProperties.RTCP = True Then PowerMillRobot.GlobalProperties.RTCP = False ' When a simulation is run, I deactivate RTCP (otherwise it doesn't work properly)
        End If
        ' The marker cursor above and below the bar follows the new value.
        Me.UpdateSliderPicPosition()
        If GlobalVariables.oOrientationVectorsEditor IsNot Nothing Then
            ' Manage Tool orientation point editor
            GlobalVariables.oOrientationVectorsEditor.UpdatePosition()
        End If


        ' When the graph plugin is active it is positioned first. The robot moves only if
        ' GraphGoToPosition returns True; otherwise only the info label is updated.
        If GraphPlugInCommunication.IsGraphPlugInActive Then
            ' Position the point in the graph PlugIn
            If GraphPlugInCommunication.GraphGoToPosition(TrackSimulation.Value) Then
                GoToPoint(TrackSimulation.Value)
            Else
                DisplayPositionInfo(TrackSimulation.Value)
            End If


        Else
            ' Without the graph plugin the robot always moves to the selected point.
            GoToPoint(TrackSimulation.Value)
        End If

        If GlobalVariables.oTeachPendant IsNot Nothing AndAlso oToolpathSimulationPointList IsNot Nothing AndAlso TrackSimulation.Value < oToolpathSimulationPointList.Points.Count Then
            ' Only with a loaded list whose size covers the bar's value. The parameters come from a
            ' point rebuilt from the stored text line, not from the stored point itself.
            Dim oPoint As RobotSimulationLibrary.PowerMILLSimuPoint = New RobotSimulationLibrary.PowerMILLSimuPoint(oToolpathSimulationPointList.Points(TrackSimulation.Value).TextLine, Nothing, Nothing)

            ' Shows the rebuilt point's parameters in the teach pendant.
            GlobalVariables.oTeachPendant.DisplayCurrentPointParameters(oPoint.PointParameters)
        End If
    End Sub

    ''' <summary>Set bar cursor pos according to speed slider current pos</summary>
    Private Sub UpdateSliderPicPosition()
        ' A fixed -3 pixel offset is added to the computed position when placing the cursor image.
        Dim Decalage As Integer = -3
        ' For example, with Left 10, Width 300, a 0 to 100 range and Value 40, GetRangePos gives
        ' 40 * 273 / 100 + 10 + 16 = 135.2. Adding -3 gives 132.2, which becomes 132 when assigned
        ' to the Integer Left.
        PicSlide.Left = GetRangePos(Me.TrackSimulation, Me.TrackSimulation.Value) + Decalage
        PicSlide.Refresh()
        ' The cursor on the safety row is aligned with the cursor on the advanced row.
        PicSlideSafety.Left = PicSlide.Left
        PicSlideSafety.Refresh()

    End Sub

    ''' <summary>
    ''' Runs playback on the UI thread by stepping the bar one point per pass. Each step raises
    ''' ValueChanged, which moves the robot. The loop ends when GlobalStop is set or, without
    ''' looping enabled, when the last point is reached.
    ''' </summary>
    Private Sub ButPlaySimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationPlay.Click

        ' Play and Stop swap visibility, and the strip is refreshed immediately because the loop
        ' below keeps the UI thread busy.
        TSSimulationPlay.Visible = False
        TSSimulationStop.Visible = True
        TSNCProgramSimulation.Refresh()
        GlobalVariables.oAppConfig.IsGraphicsON = True

        IsPlaying = True
        ' The shared stop flag is cleared so that an earlier Stop click does not end this run at
        ' once.
        GlobalVariables.GlobalStop = False
        ' Play is disabled during the loop and re-enabled on each exit path inside it.
        TSSimulationPlay.Enabled = False
        GraphPlugInCommunication.CheckIfGraphPlugInIsAvailable()
        PowerMillRobot.GlobalProperties.RTCP = False
        Do ' If stop button or end of simulation then stop
            If GlobalVariables.GlobalStop = True Then
                TSSimulationPlay.Enabled = True
                Exit Do
            End If
            ' At the last point with looping on, the value goes back to 0 and is then incremented
            ' to 1 below. Both changes raise ValueChanged, so point 0 is passed through.
            If TrackSimulation.Value = TrackSimulation.Maximum Then
                If ChkLoop.Checked = True Then
                    IsPlaying = True
                    TrackSimulation.Value = 0
                Else
                    TSSimulationPlay.Enabled = True
                    Exit Do
                End If
            End If
            Me.TrackSimulation.Value += 1

            ' The delay between points is 100 minus the speed slider value in milliseconds. For
            ' example, speed 40 gives 60 ms, and speed 95 or above gives no delay.
            If Me.TrackSpeed.Value < 95 Then Thread.Sleep(100 - Me.TrackSpeed.Value)
            ' DoEvents keeps the UI responsive so a Stop click can set GlobalStop while the loop
            ' runs.
            Application.DoEvents()
        Loop
        ' The Play/Stop visibility swap is undone after any exit.
        TSSimulationStop.Visible = False
        TSSimulationPlay.Visible = True
        TSNCProgramSimulation.Refresh()
    End Sub

    ''' <summary>
    ''' Rewinds to the first point, moves the robot there and resets the graph axis ranges.
    ''' LoadFileToSimulate calls it directly with Nothing arguments.
    ''' </summary>
    Private Sub TSSimulationStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationStart.Click

        ' Marking playback as stopped means a later mouse-down on the bar does not raise
        ' GlobalStop.
        IsPlaying = False
        Try
            ' Any exception from setting the value is swallowed, so the rewind still goes on to
            ' GoToPoint.
            Me.TrackSimulation.Value = 0
        Catch ex As Exception
        End Try
        GraphPlugInCommunication.CheckIfGraphPlugInIsAvailable()
        GlobalVariables.oAppConfig.IsGraphicsON = True
        ' Called explicitly because ValueChanged does not fire if the bar was already at 0.
        GoToPoint(0)
        Functions.ResetAxesRange() 'Reset graph range
    End Sub

    Private Sub ButSimulationStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSimulationStop.Click
        ' Sets the shared flag that the play loop checks each pass.
        GlobalVariables.GlobalStop = True
        IsPlaying = False
    End Sub

    Private Sub TSOpenAndPlaySimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSOpenAndPlaySimulation.Click

        ' The simulation menu is shown at the cursor only when a PowerMILL project exists.
        If Functions.PowerMILLProjectExists(True) Then
            Functions.CreateSimulationMenu().Show(Control.MousePosition)
        End If

    End Sub


    ''' <summary>
    ''' Builds the list of library RobSim files that are not mapped to any toolpath of the current
    ''' project and offers them in the replay file dialog. Controls are disabled while this runs.
    ''' </summary>
    Private Sub LoadSimulationFile_FileOpen()
        TSOpenAndPlaySimulation.Enabled = False
        EnableControls(False)
        GraphPlugInCommunication.CheckIfGraphPlugInIsAvailable()

        ' Get the list of the RobSim file in the library matching with the toolpath
        Dim oListOfRobSimInLibrary As List(Of String)
        oListOfRobSimInLibrary = Functions.GetListOfRobSimFileInLibrary()

        ' Get the list of all toolpath for this project
        Dim oListOfToolpath As List(Of String) = GlobalVariables.Pmill.GetListOf(enumEntityType.Toolpath)
        ' Each simulation file mapped to any project toolpath is removed from the library list,
        ' leaving only unmapped files. For example, a library of A, B and C with B mapped to a
        ' toolpath leaves A and C.
        For Each sToolpath As String In oListOfToolpath
            ' For each toolpath of the project, all simulation RobSim file are deleted from the current list of RobSim
            Dim oListOfToolpathSimulation As List(Of String) = GlobalVariables.oPRIProject.ToolpathSimulationMap.GetToolpathSimulationList(sToolpath)
            For Each sSimulationFile As String In oListOfToolpathSimulation
                If oListOfRobSimInLibrary.Contains(sSimulationFile) Then
                    oListOfRobSimInLibrary.Remove(sSimulationFile)
                End If
            Next
        Next
        ' When ReplaySimulationFileOpen returns True, the running playback is stopped and RTCP is
        ' switched off.
        If Functions.ReplaySimulationFileOpen(oListOfRobSimInLibrary) Then
            'Stop running simulation
            IsPlaying = False
            GlobalVariables.GlobalStop = True
            PowerMillRobot.GlobalProperties.RTCP = False
        End If
        ' Controls are re-enabled whatever the dialog result.
        TSOpenAndPlaySimulation.Enabled = True
        EnableControls(True)

    End Sub

    ''' <summary>
    ''' Disposes every marker and resets all status icons to their "unknown" or "disabled" look
    ''' before a new analysis or after clearing.
    ''' </summary>
    Private Sub DeleteAllSingularityAndLimitDisplayPositions()
        For Each oSimulationReplayToolBarPictureBox As SimulationReplayToolBarPictureBox In ListOfPicsToDelete
            oSimulationReplayToolBarPictureBox.Dispose()
        Next
        ' The list is cleared after disposal so the resize handler never touches disposed
        ' controls.
        ListOfPicsToDelete.Clear()
        ' Singularity icons show "forbidden" when checking is off or there is no real robot.
        ' Otherwise they show a question mark until the scan sets them.
        If RobotSimulationLibrary.SingularityChecking.CheckSingularity = True Then
            If GlobalVariables.Robot Is Nothing OrElse GlobalVariables.Robot.IsARobot = False Then
                PicStatusWrist.Image = My.Resources.resIcon.Forbidden16
                PicStatusElbow.Image = My.Resources.resIcon.Forbidden16
                PicStatusAlign.Image = My.Resources.resIcon.Forbidden16
            Else
                PicStatusWrist.Image = My.Resources.resIcon.Question16
                PicStatusElbow.Image = My.Resources.resIcon.Question16
                PicStatusAlign.Image = My.Resources.resIcon.Question16
            End If
        Else
            PicStatusWrist.Image = My.Resources.resIcon.Forbidden16
            PicStatusElbow.Image = My.Resources.resIcon.Forbidden16
            PicStatusAlign.Image = My.Resources.resIcon.Forbidden16
        End If
        PicStatusLimit.Image = My.Resources.resIcon.Question16
        ' Collision state goes back to not checked, which shows the question icon.
        DisplayCollisionState(RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED)
        PicSafety.Image = My.Resources.resIcon.Question16
        Me.Refresh()
        ' A full collection is forced after disposing what may be many marker controls.
        GC.Collect()
    End Sub

    ''' <summary>Get exact position of the slider cursor in screen</summary>
    Public Function GetRangePos(ByVal oTrackBar As TrackBar, ByVal Value As Double) As Double
        ' 16 pixels is used as half the cursor width and 11 pixels as the gap after the last tick.
        ' Both are taken out of the usable width.
        Dim HalfCursorWidth As Double = 16
        Dim LastCursorGap As Double = 11
        Dim Range As Double = oTrackBar.Maximum - oTrackBar.Minimum
        ' A zero range has no scale, so the first position is returned. This avoids a division by
        ' zero.
        If Range = 0 Then
            Return HalfCursorWidth + oTrackBar.Left
        Else
            ' Usable pixels between the first and last cursor positions. For example, width 300
            ' gives 300 - 16 - 11 = 273.
            Dim RangeWidth As Double = oTrackBar.Width - HalfCursorWidth - LastCursorGap
            Dim BarPosition As Double = Value * RangeWidth / Range
            ' Shifts positions so a non-zero Minimum still maps to the left edge. It is 0 when
            ' Minimum is 0.
            Dim ZeroPos As Double = (0 - oTrackBar.Minimum) * RangeWidth / Range
            Return BarPosition + ZeroPos + oTrackBar.Left + HalfCursorWidth
        End If
    End Function

    ''' <summary>
    ''' Sets initial layout: the warning label fills the control, and the advanced panel is stacked
    ''' at the safety panel's position and hidden, so only the safety row shows at first.
    ''' </summary>
    Private Sub SimulationToolBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LabWarning.BringToFront()
        LabWarning.ForeColor = Color.Black
        LabWarning.Dock = DockStyle.Fill
        Me.BackColor = Color.White
        ' The value jumps to Maximum and back so that the return to 0 is a real change that raises
        ' ValueChanged.
        TrackSimulation.Value = TrackSimulation.Maximum
        TrackSimulation.Value = 0
        PnlAdvanced.Top = PnlSafety.Top
        PnlAdvanced.Visible = False
        PnlSafety.Visible = True
    End Sub

    ''' <summary>
    ''' Each marker recomputes its position from the new bar width, then the cursor is realigned.
    ''' </summary>
    Private Sub SimulationToolBar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        For Each PicToRemove As SimulationReplayToolBarPictureBox In ListOfPicsToDelete
            PicToRemove.DoResize()
        Next
        Me.UpdateSliderPicPosition()
    End Sub


    ''' <summary>
    ''' Maps a collision state to the collision status icon. Any state other than Collision, NONE or
    ''' NOT_CHECKED throws.
    ''' </summary>
    Public Sub DisplayCollisionState(State As RobotSimulationLibrary.Enumerators.CollisionState)
        Select Case State
            Case RobotSimulationLibrary.Enumerators.CollisionState.Collision
                PicStatusCollisions.Image = My.Resources.resIcon.Warning16
            Case RobotSimulationLibrary.Enumerators.CollisionState.NONE
                PicStatusCollisions.Image = My.Resources.resIcon.Valid16Green
            Case RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
                PicStatusCollisions.Image = My.Resources.resIcon.Question16
            Case Else
                Throw New Exception("Collision state unkown " & State.ToString)
        End Select
    End Sub

    ''' <summary>Check safety issues for current positions list and return the global status</summary>
    Private Function CheckCollisions() As RobotSimulationLibrary.Enumerators.CollisionState
        ' CheckCollisions wires its own progress handlers for its events and removes them at the
        ' end, because it runs after DisplayAllSingularitiesLimitsAndCollisions has already
        ' removed its own.
        AddHandler AnalysisProgressStarted, AddressOf EventsActions.AnalysisProgressStartedHandler
        AddHandler AnalysisProgressInProgress, AddressOf EventsActions.AnalysisProgressInProgressHandler
        AddHandler AnalysisProgressFinished, AddressOf EventsActions.AnalysisProgressFinishedHandler

        RaiseEvent AnalysisProgressStarted(New Object, New EventsObjects.AnalysisStarted(Translations.Translate("Analysing collisions")))

        ' The result stays NONE unless a collision section is found.
        Dim overall_colision As RobotSimulationLibrary.Enumerators.CollisionState = RobotSimulationLibrary.Enumerators.CollisionState.NONE

        ' Index of the last point. The list must hold at least one point, because Points(0) is
        ' read below.
        Dim colision_section_end As Integer = oToolpathSimulationPointList.Points.Count - 1
        Dim current_section_start As Integer
        Dim current_section_status As RobotSimulationLibrary.Enumerators.CollisionState = RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
        Dim new_status As RobotSimulationLibrary.Enumerators.CollisionState = RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
        current_section_start = 0
        ' Walks the points once, grouping consecutive points with the same collision state into
        ' sections. A section is drawn when the state changes or the last point is reached.
        current_section_status = oToolpathSimulationPointList.Points(0).CollisionState

        ' With a single point the loop does not run and NONE is returned. This also avoids
        ' dividing by zero in the progress calculation.
        For i = 1 To colision_section_end
            new_status = oToolpathSimulationPointList.Points(i).CollisionState

            ' For example, with states NONE, NONE, Collision, Collision, NONE: at i = 2 a NONE
            ' section closes and nothing is drawn. At i = 4 the Collision section started at 2
            ' closes and is drawn from 2 to 4. A section ends on the first point of the next one.
            If ((new_status = current_section_status) = False) Or i = colision_section_end Then

                ' Only NOT_CHECKED and Collision sections get markers; NONE sections leave the bar
                ' empty.
                If current_section_status = RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED Then
                    DisplayNewCollisionUnknownLine(current_section_start, i, Translations.Translate("Collision state unknown"))
                ElseIf current_section_status = RobotSimulationLibrary.Enumerators.CollisionState.Collision Then
                    DisplayNewCollisionLine(current_section_start, i, Translations.Translate("Collision"))
                    overall_colision = RobotSimulationLibrary.Enumerators.CollisionState.Collision
                End If

                ' If the very last point starts a new Collision section, it would never be closed
                ' by the loop, so it gets a one-point marker here.
                If i = colision_section_end AndAlso new_status <> current_section_status AndAlso new_status = RobotSimulationLibrary.Enumerators.CollisionState.Collision Then
                    DisplayNewCollisionLine(i, i, Translations.Translate("Collision"))
                    overall_colision = RobotSimulationLibrary.Enumerators.CollisionState.Collision
                End If

                ' The next section starts at the point that ended the previous one.
                current_section_status = new_status
                current_section_start = i

            End If
            ' update progress bar
            RaiseEvent AnalysisProgressInProgress(New Object, New EventsObjects.AnalysisProgress("", CInt(i * 100 / colision_section_end)))
        Next

        ' Signals the end of the collision analysis and then removes the handlers added above.
        RaiseEvent AnalysisProgressFinished(New Object, New EventsObjects.AnalysisFinished("", ""))

        RemoveHandler AnalysisProgressStarted, AddressOf EventsActions.AnalysisProgressStartedHandler
        RemoveHandler AnalysisProgressInProgress, AddressOf EventsActions.AnalysisProgressInProgressHandler
        RemoveHandler AnalysisProgressFinished, AddressOf EventsActions.AnalysisProgressFinishedHandler

        Return overall_colision

    End Function

    ''' <summary>
    ''' Full safety scan of the loaded points. It resets the run-tracking flags, checks
    ''' singularities and axis limits point by point, sets the status icons, copies each axis's
    ''' min/max range onto the remote axis controls, then adds collision markers and the overall
    ''' safety icon.
    ''' </summary>
    Private Sub DisplayAllSingularitiesLimitsAndCollisions()

        ' The Try/Finally below always removes the handlers, including on the early exit for an
        ' empty list and on every exception thrown inside.
        AddHandler AnalysisProgressStarted, AddressOf EventsActions.AnalysisProgressStartedHandler
        AddHandler AnalysisProgressInProgress, AddressOf EventsActions.AnalysisProgressInProgressHandler
        AddHandler AnalysisProgressFinished, AddressOf EventsActions.AnalysisProgressFinishedHandler

        Try
        RaiseEvent AnalysisProgressStarted(New Object, New EventsObjects.AnalysisStarted(""))
        ' Every Was/Is/Appends flag is reset, because the per-point checks build their run
        ' detection on these values from the previous point.
        WasWristSingularity = False
        WasElbowSingularity = False
        WasAlignSingularity = False
        WasAxisLimitReached = False
        WasCollision = False
        IsWristSingularity = False
        IsElbowSingularity = False
        IsAlignSingularity = False
        IsAxisLimitReached = False
        IsCollision = False
        WristSingularityAppends = False
        ElbowSingularityAppends = False
        AlignSingularityAppends = False
        AxisLimitReachedAppends = False
        CollisionAppends = False

        ' Old markers are removed and every icon shows the refresh image while the scan runs.
        DeleteAllSingularityAndLimitDisplayPositions()
        IsSafetyIssueFound = False
        PicSafety.Image = My.Resources.resIcon.Refresh16_1
        PicSafety.Refresh()
        PicStatusAlign.Image = My.Resources.resIcon.Refresh16_1
        PicStatusAlign.Refresh()
        PicStatusElbow.Image = My.Resources.resIcon.Refresh16_1
        PicStatusElbow.Refresh()
        PicStatusWrist.Image = My.Resources.resIcon.Refresh16_1
        PicStatusWrist.Refresh()
        PicStatusLimit.Image = My.Resources.resIcon.Refresh16_1
        PicStatusLimit.Refresh()
        PicStatusCollisions.Image = My.Resources.resIcon.Refresh16_1
        PicStatusCollisions.Refresh()
        ' A real robot with a configuration FileVersion below 2 throws. The exception ends the
        ' scan and propagates out of LoadFileToSimulate.
        If GlobalVariables.Robot.IsARobot Then
            If GlobalVariables.Robot.Configuration.FileVersion < 2 Then
                Throw New Exception
            End If
        End If
        ' An empty list exits here. Finally still removes the handlers, but the collision part
        ' after End Try is skipped.
        If oToolpathSimulationPointList.Points.Count < 1 Then Exit Sub

        ' Points are checked strictly in index order, because each check compares the current
        ' point's state with the previous one.
        For i = 0 To oToolpathSimulationPointList.Points.Count - 1
            If RobotSimulationLibrary.SingularityChecking.CheckSingularity = True Then
                If GlobalVariables.Robot.IsARobot = True Then
                    ' DisplaySingularity and DisplayAxisLimits return False instead of throwing.
                    ' This turns that into an exception that aborts the whole pass, leaving the
                    ' icons showing the refresh image.
                    If Not DisplaySingularity(i) Then Throw New Exception
                End If
            End If
            ' Axis limits are checked for every point whether or not singularity checking is
            ' enabled.
            If Not DisplayAxisLimits(i) Then Throw New Exception
            ' Progress uses i * 100 / Count, so the loop stops short of 100. For example, 4 points
            ' report 0, 25, 50 and 75.
            RaiseEvent AnalysisProgressInProgress(New Object, New EventsObjects.AnalysisProgress(FileToSimulate, CInt(i * 100 / oToolpathSimulationPointList.Points.Count)))
        Next
        ' Singularity icons become a warning if the condition occurred anywhere and green
        ' otherwise. Elbow and alignment show "forbidden" when axis A2 has no AxisTransform, and
        ' all three do when checking is off or there is no real robot.
        If RobotSimulationLibrary.SingularityChecking.CheckSingularity = True Then
            If GlobalVariables.Robot.IsARobot = True Then
                If WristSingularityAppends = True Then
                    PicStatusWrist.Image = My.Resources.resIcon.Warning16
                Else
                    PicStatusWrist.Image = My.Resources.resIcon.Valid16Green
                End If
                If GlobalVariables.Robot.A2.AxisTransform IsNot Nothing Then
                    If ElbowSingularityAppends = True Then
                        PicStatusElbow.Image = My.Resources.resIcon.Warning16
                    Else
                        PicStatusElbow.Image = My.Resources.resIcon.Valid16Green
                    End If
                    If AlignSingularityAppends = True Then
                        PicStatusAlign.Image = My.Resources.resIcon.Warning16
                    Else
                        PicStatusAlign.Image = My.Resources.resIcon.Valid16Green
                    End If
                Else
                    PicStatusElbow.Image = My.Resources.resIcon.Forbidden16
                    PicStatusAlign.Image = My.Resources.resIcon.Forbidden16
                End If
            Else
                PicStatusElbow.Image = My.Resources.resIcon.Forbidden16
                PicStatusAlign.Image = My.Resources.resIcon.Forbidden16
                PicStatusWrist.Image = My.Resources.resIcon.Forbidden16
            End If
        Else
            PicStatusElbow.Image = My.Resources.resIcon.Forbidden16
            PicStatusAlign.Image = My.Resources.resIcon.Forbidden16
            PicStatusWrist.Image = My.Resources.resIcon.Forbidden16
        End If
        If AxisLimitReachedAppends = True Then
            PicStatusLimit.Image = My.Resources.resIcon.Warning16
        Else
            PicStatusLimit.Image = My.Resources.resIcon.Valid16Green
        End If
        ' The min/max of each axis over the whole list is copied onto the remote's axis controls,
        ' but only for axes the robot has.
        Dim oRange As RobotSimulationLibrary.PowerMILLSimuPointList.structPointRange = oToolpathSimulationPointList.GetPointsRange

        If GlobalVariables.Robot.A1.Exists Then GlobalVariables.oRemote.RobotAxisA1.RangeMin = oRange.A1Min
        If GlobalVariables.Robot.A1.Exists Then GlobalVariables.oRemote.RobotAxisA1.RangeMax = oRange.A1Max
        If GlobalVariables.Robot.A2.Exists Then GlobalVariables.oRemote.RobotAxisA2.RangeMin = oRange.A2Min
        If GlobalVariables.Robot.A2.Exists Then GlobalVariables.oRemote.RobotAxisA2.RangeMax = oRange.A2Max
        If GlobalVariables.Robot.A3.Exists Then GlobalVariables.oRemote.RobotAxisA3.RangeMin = oRange.A3Min
        If GlobalVariables.Robot.A3.Exists Then GlobalVariables.oRemote.RobotAxisA3.RangeMax = oRange.A3Max
        If GlobalVariables.Robot.A4.Exists Then GlobalVariables.oRemote.RobotAxisA4.RangeMin = oRange.A4Min
        If GlobalVariables.Robot.A4.Exists Then GlobalVariables.oRemote.RobotAxisA4.RangeMax = oRange.A4Max
        If GlobalVariables.Robot.A5.Exists Then GlobalVariables.oRemote.RobotAxisA5.RangeMin = oRange.A5Min
        If GlobalVariables.Robot.A5.Exists Then GlobalVariables.oRemote.RobotAxisA5.RangeMax = oRange.A5Max
        If GlobalVariables.Robot.A6.Exists Then GlobalVariables.oRemote.RobotAxisA6.RangeMin = oRange.A6Min
        If GlobalVariables.Robot.A6.Exists Then GlobalVariables.oRemote.RobotAxisA6.RangeMax = oRange.A6Max

        If GlobalVariables.Robot.E1.Exists Then GlobalVariables.oRemote.RobotAxisE1.RangeMin = oRange.E1Min
        If GlobalVariables.Robot.E1.Exists Then GlobalVariables.oRemote.RobotAxisE1.RangeMax = oRange.E1Max
        If GlobalVariables.Robot.E2.Exists Then GlobalVariables.oRemote.RobotAxisE2.RangeMin = oRange.E2Min
        If GlobalVariables.Robot.E2.Exists Then GlobalVariables.oRemote.RobotAxisE2.RangeMax = oRange.E2Max
        If GlobalVariables.Robot.E3.Exists Then GlobalVariables.oRemote.RobotAxisE3.RangeMin = oRange.E3Min
        If GlobalVariables.Robot.E3.Exists Then GlobalVariables.oRemote.RobotAxisE3.RangeMax = oRange.E3Max
        If GlobalVariables.Robot.E4.Exists Then GlobalVariables.oRemote.RobotAxisE4.RangeMin = oRange.E4Min
        If GlobalVariables.Robot.E4.Exists Then GlobalVariables.oRemote.RobotAxisE4.RangeMax = oRange.E4Max
        If GlobalVariables.Robot.E5.Exists Then GlobalVariables.oRemote.RobotAxisE5.RangeMin = oRange.E5Min
        If GlobalVariables.Robot.E5.Exists Then GlobalVariables.oRemote.RobotAxisE5.RangeMax = oRange.E5Max
        If GlobalVariables.Robot.E6.Exists Then GlobalVariables.oRemote.RobotAxisE6.RangeMin = oRange.E6Min
        If GlobalVariables.Robot.E6.Exists Then GlobalVariables.oRemote.RobotAxisE6.RangeMax = oRange.E6Max
        If GlobalVariables.Robot.E7.Exists Then GlobalVariables.oRemote.RobotAxisE7.RangeMin = oRange.E7Min
        If GlobalVariables.Robot.E7.Exists Then GlobalVariables.oRemote.RobotAxisE7.RangeMax = oRange.E7Max
        If GlobalVariables.Robot.E8.Exists Then GlobalVariables.oRemote.RobotAxisE8.RangeMin = oRange.E8Min
        If GlobalVariables.Robot.E8.Exists Then GlobalVariables.oRemote.RobotAxisE8.RangeMax = oRange.E8Max
        If GlobalVariables.Robot.E9.Exists Then GlobalVariables.oRemote.RobotAxisE9.RangeMin = oRange.E9Min
        If GlobalVariables.Robot.E9.Exists Then GlobalVariables.oRemote.RobotAxisE9.RangeMax = oRange.E9Max
        If GlobalVariables.Robot.E10.Exists Then GlobalVariables.oRemote.RobotAxisE10.RangeMin = oRange.E10Min
        If GlobalVariables.Robot.E10.Exists Then GlobalVariables.oRemote.RobotAxisE10.RangeMax = oRange.E10Max
        If GlobalVariables.Robot.E11.Exists Then GlobalVariables.oRemote.RobotAxisE11.RangeMin = oRange.E11Min
        If GlobalVariables.Robot.E11.Exists Then GlobalVariables.oRemote.RobotAxisE11.RangeMax = oRange.E11Max
        If GlobalVariables.Robot.E12.Exists Then GlobalVariables.oRemote.RobotAxisE12.RangeMin = oRange.E12Min
        If GlobalVariables.Robot.E12.Exists Then GlobalVariables.oRemote.RobotAxisE12.RangeMax = oRange.E12Max

        RaiseEvent AnalysisProgressFinished(New Object, New EventsObjects.AnalysisFinished("", ""))

        Finally
        RemoveHandler AnalysisProgressStarted, AddressOf EventsActions.AnalysisProgressStartedHandler
        RemoveHandler AnalysisProgressInProgress, AddressOf EventsActions.AnalysisProgressInProgressHandler
        RemoveHandler AnalysisProgressFinished, AddressOf EventsActions.AnalysisProgressFinishedHandler
        End Try

        ' If the list was never collision-checked, a single "unknown" marker covers the full range
        ' and no per-point analysis is run.
        Dim oCollisionState As RobotSimulationLibrary.Enumerators.CollisionState
        If oToolpathSimulationPointList.IsCollisionChecked = False Then
            DisplayNewCollisionUnknownLine(0, oToolpathSimulationPointList.Points.Count - 1, Translations.Translate("Collision checking has not been performed for this toolpath simulation"))

            oCollisionState = RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
        Else
            ' Otherwise the points are grouped into collision sections and drawn by
            ' CheckCollisions.
            oCollisionState = CheckCollisions()
        End If

        Dim bIsSafetyIssueFound As Boolean = False

        ' bIsSafetyIssueFound is True for NONE and Collision and False for NOT_CHECKED. Only
        ' Collision also sets the IsSafetyIssueFound field.
        Select Case oCollisionState
            Case RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
                DisplayCollisionState(RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED)
                bIsSafetyIssueFound = False
            Case RobotSimulationLibrary.Enumerators.CollisionState.NONE
                DisplayCollisionState(RobotSimulationLibrary.Enumerators.CollisionState.NONE)
                bIsSafetyIssueFound = True
            Case RobotSimulationLibrary.Enumerators.CollisionState.Collision
                DisplayCollisionState(RobotSimulationLibrary.Enumerators.CollisionState.Collision)
                bIsSafetyIssueFound = True
                IsSafetyIssueFound = True
        End Select

        ' Final icon: a warning if any marker or a collision set the field. Otherwise green when
        ' collisions were checked and CollisionAppends is False, and blue in every other case.
        ' CollisionAppends is reset at the start of the scan and set only by DisplayCollision. For
        ' example, a checked, collision-free list with no singularity or limit gives green, and an
        ' unchecked list gives blue.
        If IsSafetyIssueFound = True Then
            PicSafety.Image = My.Resources.resIcon.Warning16
        Else
            If bIsSafetyIssueFound = True And CollisionAppends = False Then
                PicSafety.Image = My.Resources.resIcon.Valid16Green
            Else
                PicSafety.Image = My.Resources.resIcon.Valid16Blue
            End If

        End If
    End Sub

    ''' <summary>
    ''' Takes a 1-based point number. For example, point 1 returns the Time of index 0, and 0 would
    ''' be out of range.
    ''' </summary>
    Private Function GetTimefromPoint(ByVal PointNumber As Integer) As Double
        Return oToolpathSimulationPointList.Points(PointNumber - 1).Time
    End Function

    Private Sub DisplayPositionInfo(Number As Integer)
        Dim oPoint As RobotSimulationLibrary.PowerMILLSimuPoint
        ' The point is shown only when a list is loaded and the index is below its count; anything
        ' else is ignored.
        If Not oToolpathSimulationPointList Is Nothing Then
            If Number < oToolpathSimulationPointList.Points.Count Then
                oPoint = oToolpathSimulationPointList.Points(Number)
                DisplayPositionInfo(Number, oPoint)
            End If
        End If
    End Sub

    Private Sub DisplayPositionInfo(ByVal Number As Integer, ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint)
        ' A blank FileToSimulate shows just "..." in the label.
        If oPoint Is Nothing Then Exit Sub

        If FileToSimulate.Trim = "" Then LabInformation.Text = "..." : Exit Sub

        Dim FormattedJointAngles As String = SimulationReplayToolBarContainer.GetFormattedJointAngles(oPoint)

        Dim max_time As Double = oToolpathSimulationPointList.MaxTime

        ' The time part appears only when the list has a non-zero MaxTime.
        If max_time <> 0 Then
            Dim current_time As Double = oPoint.Time
            ' The point index is shown 1-based. For example, index 0 of 250 points reads "Point
            ' 1/250", followed by elapsed and total time and the joint angles.
            LabInformation.Text = System.IO.Path.GetFileNameWithoutExtension(FileToSimulate) & " | " & Translations.Translate("Point") & " " & (Number + 1) & "/" & oToolpathSimulationPointList.Points.Count & " | " & Translations.Translate("Time") & ": " & Functions.GetTimeFromSeconds(current_time) & " (" & Format(current_time, "0.000") & "s) / " & Functions.GetTimeFromSeconds(max_time) & " | " & FormattedJointAngles
        Else

            LabInformation.Text = System.IO.Path.GetFileNameWithoutExtension(FileToSimulate) & " | " & Translations.Translate("Point") & " " & (Number + 1) & "/" & oToolpathSimulationPointList.Points.Count & " | " & FormattedJointAngles
        End If

        ' Refreshed at once so the text updates during the play loop, which holds the UI thread.
        LabInformation.Refresh()

    End Sub

    ''' <summary>Display info and go to point</summary>
    Private Sub GoToPoint(Number As Integer)
        ' Nothing happens with no list or an empty list. The upper bound is not checked, so
        ' callers must pass an index below Count.
        If oToolpathSimulationPointList Is Nothing Then Exit Sub
        If oToolpathSimulationPointList.Points.Count = 0 Then Exit Sub
        Dim oPoint As RobotSimulationLibrary.PowerMILLSimuPoint = oToolpathSimulationPointList.Points(Number)
        ' Moves the robot with a joint jog, then updates the label and the simulation info window
        ' for the same point.
        PowerMILLFun.GoToPowerMILLPoint(oPoint, RobotSimulationLibrary.Enumerators.JogType.JOINT)
        DisplayPositionInfo(Number, oPoint)

        If GlobalVariables.oSimulationInfo IsNot Nothing Then GlobalVariables.oSimulationInfo.DisplayInformation(oPoint)

    End Sub

    ''' <summary>
    ''' Checks one point against the robot's axis limits using the configured linear and angular
    ''' tolerances. It draws a limit marker when a run of limited points ends or reaches the last
    ''' point. Any exception returns False, which the caller turns into an abort of the whole scan.
    ''' </summary>
    Private Function DisplayAxisLimits(ByVal oPointNumber As Integer) As Boolean
        Try
            Dim AxisLimitsStatus As RobotSimulationLibrary.AxisLimitsChecking.structAxisLimitsStatus
            IsAxisLimitReached = False
            Dim oPoint As RobotSimulationLibrary.PowerMILLSimuPoint = oToolpathSimulationPointList.Points(oPointNumber)
            AxisLimitsStatus = New RobotSimulationLibrary.AxisLimitsChecking.structAxisLimitsStatus
            ' The fifth argument is the negation of AxesLimitsFromMTD. On a hit,
            ' AxisLimitsStatus.Joint identifies the axis that reached its limit.
            IsAxisLimitReached = RobotSimulationLibrary.AxisLimitsChecking.IsAxisLimitReached(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.AxesLimitsLinearTolerance, GlobalVariables.oAppConfig.AxesLimitsAngleTolerance, Not GlobalVariables.oAppConfig.AxesLimitsFromMTD, AxisLimitsStatus)
            If IsAxisLimitReached = True Then
                AxisLimitReachedName = Functions.GetRobotAxisNameUsingCurrentConvention(AxisLimitsStatus.Joint)
            End If
            ' For example, with flags F, T, T, F: the run starts at index 1 and is drawn from 1 to
            ' 3 when index 3 clears. The marker ends on the first clear point.
            If WasAxisLimitReached = False And IsAxisLimitReached = True Then LimitStartPoint = oPointNumber
            ' A run still open at the last point is closed there so it is not lost. Its tooltip is
            ' the name of the last axis that reached a limit.
            If (WasAxisLimitReached = True And IsAxisLimitReached = False) OrElse (IsAxisLimitReached = True AndAlso oPointNumber = oToolpathSimulationPointList.Points.Count - 1) Then
                Dim LimitText As String = AxisLimitReachedName
                DisplayNewAxisLimitReach(LimitStartPoint, oPointNumber, LimitText)
                AxisLimitReachedAppends = True
            End If
            ' The current state is stored for the transition test on the next point.
            WasAxisLimitReached = IsAxisLimitReached

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same run detection as DisplayAxisLimits, but on each point's stored collision
    ''' state, and sets CollisionAppends when a collision run is drawn.
    ''' </summary>
    Private Function DisplayCollision(ByVal oPointNumber As Integer) As Boolean
        Try
            IsCollision = False
            If oToolpathSimulationPointList.Points(oPointNumber).CollisionState = RobotSimulationLibrary.Enumerators.CollisionState.Collision Then
                IsCollision = True
            End If

            If WasCollision = False And IsCollision = True Then CollisionStartPoint = oPointNumber
            If (WasCollision = True And IsCollision = False) OrElse (IsCollision = True AndAlso oPointNumber = oToolpathSimulationPointList.Points.Count - 1) Then
                DisplayNewCollisionLine(CollisionStartPoint, oPointNumber, Translations.Translate("Collision"))
                CollisionAppends = True
            End If
            WasCollision = IsCollision

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks one point for wrist, elbow and alignment singularities within the configured
    ''' tolerances and draws a marker for each run that ends. Any exception returns False, which the
    ''' caller turns into an abort of the whole scan.
    ''' </summary>
    Private Function DisplaySingularity(ByVal oPointNumber As Integer) As Boolean
        Try
            Dim WristSide As RobotSimulationLibrary.SingularityChecking.enumWristSide
            Dim ElbowSide As RobotSimulationLibrary.SingularityChecking.enumElbowSide
            Dim AlignSide As RobotSimulationLibrary.SingularityChecking.enumAlignmentSide

            Dim oPoint As RobotSimulationLibrary.PowerMILLSimuPoint = oToolpathSimulationPointList.Points(oPointNumber)
            If RobotSimulationLibrary.SingularityChecking.IsWristSingularityPoint(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.SingularityWristAngleTolerance, WristSide) = True Then
                IsWristSingularity = True
                WristSingularityAppends = True
            Else
                IsWristSingularity = False
            End If

            'Some poit with farward kinematics could be dectected as cusps since wrist side change;
            'this is done only for values calculated with forward kinematics
            'If IsCatia PowerMILL can knows those were Cusps moments
            If oPointNumber = 0 Then
                ' The first point only records its wrist side, so a change can be detected from
                ' the second point on.
                PreviousWristSide = WristSide
            Else
                ' A change of wrist side between consecutive points flags this point as a wrist
                ' singularity even if the tolerance check did not.
                If PreviousWristSide <> WristSide Then
                    IsWristSingularity = True
                    WristSingularityAppends = True
                    PreviousWristSide = WristSide
                End If

            End If

            ' Elbow and alignment flags, including the Appends flags, are computed for every
            ' point. Their markers, though, are drawn only when axis A2 has an AxisTransform.
            If RobotSimulationLibrary.SingularityChecking.IsElbowSingularityPoint(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.SingularityElbowAngleTolerance, ElbowSide) = True Then
                IsElbowSingularity = True
                ElbowSingularityAppends = True
            Else
                IsElbowSingularity = False
            End If
            If RobotSimulationLibrary.SingularityChecking.IsAlignmentSingularityPoint(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.SingularityAlignXDistanceTolerance, GlobalVariables.oAppConfig.SingularityAlignAngleTolerance, AlignSide) = True Then
                IsAlignSingularity = True
                AlignSingularityAppends = True
            Else
                IsAlignSingularity = False
            End If
            If WasWristSingularity = False And IsWristSingularity = True Then WristStartPoint = oPointNumber
            ' As with axis limits, a run ends on the first clear point, or on the last point if it
            ' is still open.
            If (WasWristSingularity = True And IsWristSingularity = False) OrElse (IsWristSingularity = True AndAlso oPointNumber = oToolpathSimulationPointList.Points.Count - 1) Then
                DisplayNewSingularityWristLine(WristStartPoint, oPointNumber)
            End If
            If GlobalVariables.Robot.A2.AxisTransform IsNot Nothing Then
                If WasElbowSingularity = False And IsElbowSingularity = True Then ElbowStartPoint = oPointNumber
                If (WasElbowSingularity = True And IsElbowSingularity = False) OrElse (IsElbowSingularity = True AndAlso oPointNumber = oToolpathSimulationPointList.Points.Count - 1) Then
                    DisplayNewSingularityElbowLine(ElbowStartPoint, oPointNumber)
                End If
                If WasAlignSingularity = False And IsAlignSingularity = True Then AlignStartPoint = oPointNumber
                If (WasAlignSingularity = True And IsAlignSingularity = False) OrElse (IsAlignSingularity = True AndAlso oPointNumber = oToolpathSimulationPointList.Points.Count - 1) Then
                    DisplayNewSingularityAlignmentLine(AlignStartPoint, oPointNumber)
                End If
            End If
            ' Previous states are updated only after all three comparisons, so each comparison
            ' sees the prior point.
            WasWristSingularity = IsWristSingularity
            WasElbowSingularity = IsElbowSingularity
            WasAlignSingularity = IsAlignSingularity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a marker to the combined safety row under the bar, shaped from the given start and end
    ''' point indices and coloured with the given colour. It also sets IsSafetyIssueFound, so any
    ''' caller marks the overall result as unsafe.
    ''' </summary>
    Private Sub DisplayNewSafetyWarningLine(ByVal StartPoint As Double, ByVal EndPoint As Double, ByVal oColor As Color, ByVal oType As SimulationReplayToolBarPictureBox.enumType, ByVal ToolTipMessage As String)
        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ' The marker is registered for later disposal and resizing before it is shown.
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackColor = oColor
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        ' Height and vertical position are copied from the hidden PicSafetyModel layout control.
        NewPic.Height = PicSafetyModel.Height
        NewPic.Top = PicSafetyModel.Top
        NewPic.ToolTipMessage(oType) = ToolTipMessage
        NewPic.Visible = True
        PnlSafety.Controls.Add(NewPic)
        NewPic.BringToFront()
        IsSafetyIssueFound = True
        ' DoEvents lets the new marker paint while the long scan continues.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Each condition gets two markers: one on the combined safety row and one on its own row in
    ''' the advanced panel. That row's colour, height and top come from PicSingularityWristModel.
    ''' </summary>
    Private Sub DisplayNewSingularityWristLine(ByVal StartPoint As Double, ByVal EndPoint As Double)
        DisplayNewSafetyWarningLine(StartPoint, EndPoint, PicSingularityWristModel.BackColor, SimulationReplayToolBarPictureBox.enumType.WristSingularity, "")
        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackColor = PicSingularityWristModel.BackColor
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        NewPic.Height = PicSingularityWristModel.Height
        NewPic.Top = PicSingularityWristModel.Top
        NewPic.Visible = True
        PnlAdvanced.Controls.Add(NewPic)
        NewPic.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same two-marker pattern for alignment singularities, laid out from
    ''' PicSingularityAlignmentModel.
    ''' </summary>
    Private Sub DisplayNewSingularityAlignmentLine(ByVal StartPoint As Double, ByVal EndPoint As Double)
        DisplayNewSafetyWarningLine(StartPoint, EndPoint, PicSingularityAlignmentModel.BackColor, SimulationReplayToolBarPictureBox.enumType.AlignmentSingularity, "")

        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackColor = PicSingularityAlignmentModel.BackColor
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        NewPic.Height = PicSingularityAlignmentModel.Height
        NewPic.Top = PicSingularityAlignmentModel.Top
        NewPic.Visible = True
        PnlAdvanced.Controls.Add(NewPic)
        NewPic.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same two-marker pattern for elbow singularities, laid out from PicSingularityElbowModel.
    ''' </summary>
    Private Sub DisplayNewSingularityElbowLine(ByVal StartPoint As Double, ByVal EndPoint As Double)
        DisplayNewSafetyWarningLine(StartPoint, EndPoint, PicSingularityElbowModel.BackColor, SimulationReplayToolBarPictureBox.enumType.ElbowSingularity, "")
        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackColor = PicSingularityElbowModel.BackColor
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        NewPic.Height = PicSingularityElbowModel.Height
        NewPic.Top = PicSingularityElbowModel.Top
        NewPic.Visible = True
        PnlAdvanced.Controls.Add(NewPic)
        NewPic.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same two-marker pattern for axis limits. The axis name is the tooltip on both markers.
    ''' </summary>
    Private Sub DisplayNewAxisLimitReach(ByVal StartPoint As Double, ByVal EndPoint As Double, ByVal ToolTipMessage As String)
        DisplayNewSafetyWarningLine(StartPoint, EndPoint, PicAxisLimitReachedModel.BackColor, SimulationReplayToolBarPictureBox.enumType.AxisLimitReached, ToolTipMessage)
        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackColor = PicAxisLimitReachedModel.BackColor
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        NewPic.Height = PicAxisLimitReachedModel.Height
        NewPic.Top = PicAxisLimitReachedModel.Top
        NewPic.ToolTipMessage(SimulationReplayToolBarPictureBox.enumType.AxisLimitReached) = ToolTipMessage
        NewPic.Visible = True
        PnlAdvanced.Controls.Add(NewPic)
        NewPic.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Same two-marker pattern for collisions. The advanced marker uses PicCollisionModel's row.
    ''' </summary>
    Private Sub DisplayNewCollisionLine(ByVal StartPoint As Double, ByVal EndPoint As Double, ByVal ToolTipMessage As String)
        DisplayNewSafetyWarningLine(StartPoint, EndPoint, PicCollisionModel.BackColor, SimulationReplayToolBarPictureBox.enumType.Collision, ToolTipMessage)
        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackColor = PicCollisionModel.BackColor
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        NewPic.Height = PicCollisionModel.Height
        NewPic.Top = PicCollisionModel.Top
        NewPic.ToolTipMessage(SimulationReplayToolBarPictureBox.enumType.Collision) = ToolTipMessage
        NewPic.Visible = True
        PnlAdvanced.Controls.Add(NewPic)
        NewPic.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds only an advanced-panel marker, drawn with an image rather than a colour. It does not
    ''' touch IsSafetyIssueFound, so an unchecked range alone does not make the safety icon a
    ''' warning.
    ''' </summary>
    Private Sub DisplayNewCollisionUnknownLine(ByVal StartPoint As Double, ByVal EndPoint As Double, ByVal ToolTipMessage As String)
        Dim NewPic As New SimulationReplayToolBarPictureBox(Me, TrackSimulation)
        ListOfPicsToDelete.Add(NewPic)
        NewPic.Visible = False
        NewPic.BackgroundImage = My.Resources.resPictures.NoCheck_Long_1
        NewPic.BackgroundImageLayout = ImageLayout.None
        NewPic.StartPoint = StartPoint
        NewPic.EndPoint = EndPoint
        NewPic.Height = PicCollisionModel.Height
        NewPic.Top = PicCollisionModel.Top
        NewPic.ToolTipMessage(SimulationReplayToolBarPictureBox.enumType.Collision) = ToolTipMessage
        NewPic.Visible = True
        PnlAdvanced.Controls.Add(NewPic)
        NewPic.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public ReadOnly Property SizeOpen() As Integer
        Get
            ' Height to the bottom of the advanced panel plus a 30 pixel margin.
            Return PnlAdvanced.Top + PnlAdvanced.Height + 30
        End Get
    End Property

    Public ReadOnly Property SizeClose() As Integer
        Get
            ' Height to the bottom of the safety panel plus a 30 pixel margin.
            Return PnlSafety.Top + PnlSafety.Height + 30
        End Get
    End Property

    ''' <summary>Refresh Toolpath simulation selected using file selector or running PowerMill selected toolpath name</summary>
    Public Sub RefreshToolPathSimulation(ByVal OpenFileFromFileSelector As Boolean, Optional ByVal RobSimFileToSimulate As String = "")

        ' Runs only when the project has a path, an active machine tool and an active toolpath.
        If PowerMILLProject.Path <> "" AndAlso PowerMILLProject.ActiveMachineToolName <> "" AndAlso PowerMILLProject.ActiveToolpathName <> "" Then
            If RobSimFileToSimulate = "" Then
                ' With no file given, the file is looked up in the simulation library by the
                ' active toolpath's name. For example, a toolpath "Rough1" gives Rough1.RobSim in
                ' the LibraryOfSimulations folder.
                RobSimFileToSimulate = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, PowerMILLProject.ActiveToolpathName & ".RobSim")
            End If
            ' An existing file is loaded through the FileToSimulate setter. If it is missing, the
            ' selection menu opens only when OpenFileFromFileSelector is True.
            If IO.File.Exists(RobSimFileToSimulate) Then
                FileToSimulate = RobSimFileToSimulate
            ElseIf OpenFileFromFileSelector Then
                TSOpenAndPlaySimulation_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Left empty, so clicking this label does nothing.
    ''' </summary>
    Private Sub LabCollisions_Click(sender As Object, e As EventArgs) Handles LabCollisions.Click

    End Sub
End Class
