' Runs a remote-control panel for a simulated robot: it maps joints to axis controls, sizes the
' axis area, moves the robot to typed joint values or to home, applies tool workplane constraints
' and runs simulation playback. PlaySimulation is the main path. It disables the play buttons and
' jogging, narrows the A5 limits and sets singularity and pause-on-issue options from the check
' boxes and SimulationSafety. It then plays, restores the A5 limits and options, and writes the
' elapsed time to TxtRobotCurrentConfig. Homing, constraint changes and finished playback all end
' in SetRewindButtonToWarningState, which sets a global flag once and disables the play buttons.
' State is shared through GlobalVariables, and LoadRemoteControlConfiguration must bind the axis
' controls before the value-reading routines use them.
Imports PowerMillRobot
Imports PowerMillRobot.Functions
Imports RobotSimulationLibrary.SingularityChecking
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.PublicFunctions
Imports RobotSimulationLibrary.MathObjects

Partial Friend Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Maps each Joint value to its axis control, A1 to A6 and then E1 to E12; any other value
    ''' gives Nothing, so callers that dereference the result must pass a joint from this list.
    ''' </summary>
    Default Friend ReadOnly Property RobotAxis(ByVal Joint As Enumerators.Joint) As RobotAxisControl
        Get
            Select Case Joint
                Case Enumerators.Joint.A1
                    Return Me.RobotAxisA1
                Case Enumerators.Joint.A2
                    Return Me.RobotAxisA2
                Case Enumerators.Joint.A3
                    Return Me.RobotAxisA3
                Case Enumerators.Joint.A4
                    Return Me.RobotAxisA4
                Case Enumerators.Joint.A5
                    Return Me.RobotAxisA5
                Case Enumerators.Joint.A6
                    Return Me.RobotAxisA6
                Case Enumerators.Joint.E1
                    Return Me.RobotAxisE1
                Case Enumerators.Joint.E2
                    Return Me.RobotAxisE2
                Case Enumerators.Joint.E3
                    Return Me.RobotAxisE3
                Case Enumerators.Joint.E4
                    Return Me.RobotAxisE4
                Case Enumerators.Joint.E5
                    Return Me.RobotAxisE5
                Case Enumerators.Joint.E6
                    Return Me.RobotAxisE6
                Case Enumerators.Joint.E7
                    Return Me.RobotAxisE7
                Case Enumerators.Joint.E8
                    Return Me.RobotAxisE8
                Case Enumerators.Joint.E9
                    Return Me.RobotAxisE9
                Case Enumerators.Joint.E10
                    Return Me.RobotAxisE10
                Case Enumerators.Joint.E11
                    Return Me.RobotAxisE11
                Case Enumerators.Joint.E12
                    Return Me.RobotAxisE12
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Finds the visible control that comes last in the order A1..A6, E1..E12, and uses its
    ''' position as the row count, multiplied by A1's height. For example, with E2 visible, E3 to
    ''' E12 hidden and A1 30 px high, the result is 8 × 30 = 240. Earlier controls are not checked,
    ''' so a hidden A4 still counts. If nothing is visible, one row is returned.
    ''' </summary>
    Public ReadOnly Property HeigthOfAxisArea() As Double
        Get
            If Me.RobotAxisE12.Visible Then
                Return Me.RobotAxisA1.Height * 18
            ElseIf Me.RobotAxisE11.Visible Then
                Return Me.RobotAxisA1.Height * 17
            ElseIf Me.RobotAxisE10.Visible Then
                Return Me.RobotAxisA1.Height * 16
            ElseIf Me.RobotAxisE9.Visible Then
                Return Me.RobotAxisA1.Height * 15
            ElseIf Me.RobotAxisE8.Visible Then
                Return Me.RobotAxisA1.Height * 14
            ElseIf Me.RobotAxisE7.Visible Then
                Return Me.RobotAxisA1.Height * 13
            ElseIf Me.RobotAxisE6.Visible Then
                Return Me.RobotAxisA1.Height * 12
            ElseIf Me.RobotAxisE5.Visible Then
                Return Me.RobotAxisA1.Height * 11
            ElseIf Me.RobotAxisE4.Visible Then
                Return Me.RobotAxisA1.Height * 10
            ElseIf Me.RobotAxisE3.Visible Then
                Return Me.RobotAxisA1.Height * 9
            ElseIf Me.RobotAxisE2.Visible Then
                Return Me.RobotAxisA1.Height * 8
            ElseIf Me.RobotAxisE1.Visible Then
                Return Me.RobotAxisA1.Height * 7
            ElseIf Me.RobotAxisA6.Visible Then
                Return Me.RobotAxisA1.Height * 6
            ElseIf Me.RobotAxisA5.Visible Then
                Return Me.RobotAxisA1.Height * 5
            ElseIf Me.RobotAxisA4.Visible Then
                Return Me.RobotAxisA1.Height * 4
            ElseIf Me.RobotAxisA3.Visible Then
                Return Me.RobotAxisA1.Height * 3
            ElseIf Me.RobotAxisA2.Visible Then
                Return Me.RobotAxisA1.Height * 2
            ElseIf Me.RobotAxisA1.Visible Then
                Return Me.RobotAxisA1.Height * 1
            Else
                Return Me.RobotAxisA1.Height
            End If
        End Get
    End Property

    ''' <summary>
    ''' Adds the bottom edge of the home button, the axis area and the space from
    ''' TxtRobotCurrentConfig.Top to the bottom of the control. For example, button top 10 and
    ''' height 40, area 240, Height 600 and text box top 550 give 10 + 40 + 240 + 50 = 340.
    ''' </summary>
    Public ReadOnly Property HeigthCompressed() As Integer 'In pixels
        Get
            Return CInt(Me.ButGoToHomeRobot.Top + Me.ButGoToHomeRobot.Height + HeigthOfAxisArea + (Me.Height - TxtRobotCurrentConfig.Top))
        End Get
    End Property

    Public Sub GoToPositionFromTextBoxValues()
        'This function allow to stop the current normal or fast simulation and set the robot position with actual inserted values
        GlobalVariables.oReplayToolBarTP.StopSimulation()
        Call GoToUserPosition()
    End Sub

    Private Sub GoToUserPosition()
        'This function allow to set the robot position with actual inserted values
        Try
            ' Only active axis controls write into the AxisSet; joints whose control is inactive
            ' keep the value a new AxisSet starts with.
            Dim oCurrentMachinePosition As New AxisSet
            'update and goto the machine position with axis values from textboxes
            For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                ' Loop indexes run from 1 to _TotalNumberOfAxis and are turned into Joint values
                ' by the library, so the indexer above must cover every joint returned here.
                Dim oJoint As Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop)
                If RobotAxis(oJoint).IsActiv Then
                    oCurrentMachinePosition.Axis(oJoint) = RobotAxis(oJoint).Value(True)
                End If
            Next
            PowerMILLFun.GoToArticularPosition(oCurrentMachinePosition)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Translations.Translate("Simulation"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Joins every child of PnlSimulation as its Address followed directly by its value and a
    ''' space, then appends a fixed suffix and parses the whole text into a point. The For Each
    ''' casts each child to RobotAxisControl, so any other control type in that panel raises an
    ''' InvalidCastException.
    ''' </summary>
    Private Function GetCurrentPowerMILLPointFromTrackBars() As PowerMILLSimuPoint

        Dim strPowerMILLPoint As String = ""
        For Each oRobotAxis As RobotAxisControl In Me.PnlSimulation.Controls
            strPowerMILLPoint += oRobotAxis.Address & oRobotAxis.Value(True) & " "
        Next

        strPowerMILLPoint += "(0,0,0,0,0,1,1,0,0)"
        Dim oPowerMillSimuPoint As New PowerMILLSimuPoint(strPowerMILLPoint, Nothing, Nothing, False)
        Return oPowerMillSimuPoint
    End Function

    ''' <summary>
    ''' All three checks run, none short-circuits the others, and each uses its own tolerances from
    ''' oAppConfig. The side values they return are not used further; only the combined Boolean
    ''' reaches the icon.
    ''' </summary>
    Private Sub DisplaySingularityState(ByVal oPoint As PowerMILLSimuPoint)
        'This function allow to detect and display singularity state
        Dim SingularityHasBeenDetected As Boolean = False

        Dim WristSide As SingularityChecking.enumWristSide
        If IsWristSingularityPoint(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.SingularityWristAngleTolerance, WristSide) Then
            SingularityHasBeenDetected = True
        End If

        Dim ElbowSide As SingularityChecking.enumElbowSide
        If IsElbowSingularityPoint(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.SingularityElbowAngleTolerance, ElbowSide) Then
            SingularityHasBeenDetected = True
        End If

        Dim AlignSide As SingularityChecking.enumAlignmentSide
        If IsAlignmentSingularityPoint(GlobalVariables.Robot, oPoint, GlobalVariables.oAppConfig.SingularityAlignXDistanceTolerance, GlobalVariables.oAppConfig.SingularityAlignAngleTolerance, AlignSide) Then
            SingularityHasBeenDetected = True
        End If

        Call DisplayDynamicSingularityState(SingularityHasBeenDetected)

    End Sub

    ''' <summary>
    ''' True shows the warning icon and a translated tooltip; False clears the icon, tooltip title
    ''' and text. Refresh repaints the picture box at once rather than waiting for the message loop.
    ''' </summary>
    Friend Sub DisplayDynamicSingularityState(ByVal IsDisplayed As Boolean)
        'This function manage the singularity picto
        If IsDisplayed Then
            PicSingularityState.Image = My.Resources.resIcon.Warning32_2
            ToolTip.ToolTipIcon = ToolTipIcon.Warning
            ToolTip.ToolTipTitle = Translations.Translate("Singularity")
            ToolTip.SetToolTip(PicSingularityState, Translations.Translate("The robot is in a singular position"))
        Else
            ToolTip.ToolTipIcon = ToolTipIcon.None
            ToolTip.ToolTipTitle = ""
            ToolTip.SetToolTip(PicSingularityState, "")
            PicSingularityState.Image = Nothing
        End If

        PicSingularityState.Refresh()

    End Sub


    ''' <summary>
    ''' Mode and DisplayGraphcs go straight to SimulatePlay. The play buttons are disabled and the
    ''' replay is stopped before any settings change; jog controls are disabled only when a robot
    ''' exists and no recording is running.
    ''' </summary>
    Friend Sub PlaySimulation(ByVal Mode As SimulationPlayer.EnumSimulationPlayMode, ByVal DisplayGraphcs As Boolean)
        GlobalVariables.oRemote.EnablePlayButtons(False)
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        'Robot Simulation Update
        If Not (GlobalVariables.Robot Is Nothing) AndAlso GlobalVariables.IsRecording = False Then
            'Disable Jog Control
            EnableDisableControlForPlaying(False)
        End If

        ' The check box states are read once, so the restore steps after playback undo exactly
        ' what was set up, even if the user toggles a box meanwhile.
        Dim IsCheckingLimitWristAngle As Boolean = ChkAutomaticSingularityAvoidance.Checked
        Dim IsCheckingWristAlignmentSingularity As Boolean = ChkWristSingularityAvoidance.Checked

        ' Saves the user A5 limits so they can be put back after playback, after the
        ' wrist-alignment setup below narrows one of them.
        Dim SaveAxisLimit As Double = GlobalVariables.Robot.A5.UserDefineMin
        Dim SaveAxisLimitMax As Double = GlobalVariables.Robot.A5.UserDefineMax

        'Check Wrist alignment singularity state in order to limit the a5 axis range.
        If IsCheckingWristAlignmentSingularity AndAlso GlobalVariables.Robot.NumberOfRobotAxes >= 6 Then
            ' The limit to narrow depends on the side of zero A5 sits on. With an avoidance angle
            ' of 10 and A5 at -30, the maximum becomes -10, so A5 stays at or below -10. With A5
            ' at 0 or above, the minimum becomes 10.
            If PowerMILLProject.CurrentRobotPosition(False).A5 < 0 Then
                Call PowerMILLFun.SetRobotAxisLimit(Enumerators.Joint.A5, Enumerators.RobotAxisLimit.Max, -GlobalVariables.oAppConfig.SingularityAvoidanceAngle)
            Else
                Call PowerMILLFun.SetRobotAxisLimit(Enumerators.Joint.A5, Enumerators.RobotAxisLimit.Min, GlobalVariables.oAppConfig.SingularityAvoidanceAngle)
            End If
            Call Me.SimulateAttachStart()
            'Group Below Singularity Point
            If Not (PowerMILLProject.CurrentRobotPosition(False).A5 <= -GlobalVariables.oAppConfig.SingularityAvoidanceAngle Or PowerMILLProject.CurrentRobotPosition(False).A5 >= GlobalVariables.oAppConfig.SingularityAvoidanceAngle) Then
                If PowerMILLProject.CurrentRobotPosition(False).A5 < 0 Then
                    Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.A5.Address, -GlobalVariables.oAppConfig.SingularityAvoidanceAngle * 2)
                Else
                    Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.A5.Address, GlobalVariables.oAppConfig.SingularityAvoidanceAngle * 2)
                End If
                Call Me.SimulateAttachStart()
            End If
        End If
        ' Automatic avoidance gets its angle, step, maximum step and distance per degree from
        ' oAppConfig; when the box is unchecked it is switched off explicitly, so a state left
        ' from an earlier run does not carry over.
        If IsCheckingLimitWristAngle Then
            Call PowerMILLFun.SingularityAvoidance(PowerMILLFun.enumONOFF.StatusON, GlobalVariables.oAppConfig.SingularityAvoidanceAngle, GlobalVariables.oAppConfig.SingularityAvoidanceStep, GlobalVariables.oAppConfig.SingularityAvoidanceMaxStep, GlobalVariables.oAppConfig.SingularityAvoidanceDistPerDegree)
            Call Me.SimulateAttachStart()
        Else
            Call PowerMILLFun.SingularityAvoidance(PowerMILLFun.enumONOFF.StatusOFF)
        End If

        'Issue Settings
        If SimulationSafety.StopSimulationForSafetyReasons Then
            Call PowerMILLFun.SimulateIssueClear()
            Call PowerMILLFun.SimulatePauseOnIssue(PowerMILLFun.enumSimulationPlaybackSetting.always)
            If IsCheckingLimitWristAngle = False Then
                If SimulationSafety.StopSimulationOnSingularity Then
                    Call PowerMILLFun.SimulateSinguarityAngle(SimulationSafety.StopSimulationOnSingularityAngle)
                Else
                    Call PowerMILLFun.SimulateSinguarityAngle(0)
                End If
            End If
            If SimulationSafety.StopSimulationOnReconfiguringMoves Then
                Call PowerMILLFun.CheckReconfiguringMoves(True)
            Else
                Call PowerMILLFun.CheckReconfiguringMoves(False)
            End If
        Else
            Call PowerMILLFun.SimulatePauseOnIssue(PowerMILLFun.enumSimulationPlaybackSetting.never)
        End If

        ' The player state is reset just before SimulatePlay.
        SimulationPlayer.Reset()

        Dim strMessage As String = ""
        ' strMessage receives the text that SimulatePlay returns; the elapsed time is parsed from
        ' it below.
        Call PowerMILLFun.SimulatePlay(Mode, DisplayGraphcs, strMessage)

        'Restore Force Pause On
        Call PowerMILLFun.SimulatePauseOnIssue(PowerMILLFun.enumSimulationPlaybackSetting.never)

        'Restore Singularity point avoidance
        If IsCheckingWristAlignmentSingularity AndAlso GlobalVariables.Robot.NumberOfRobotAxes >= 6 Then
            Call PowerMILLFun.SetRobotAxisLimit(Enumerators.Joint.A5, Enumerators.RobotAxisLimit.Min, SaveAxisLimit)
            Call PowerMILLFun.SetRobotAxisLimit(Enumerators.Joint.A5, Enumerators.RobotAxisLimit.Max, SaveAxisLimitMax)
        End If

        Call UpdatePRISimulationPlayerProperties()

        Try
            Dim TextList() As String
            TextList = strMessage.Trim.Split(" "c)
            TxtRobotCurrentConfig.Text = Translations.Translate("Simulation") & " :  " _
                              & Functions.GetTimeFromSeconds(Convert.ToDouble(TextList(0).Replace(",", "."), GlobalVariables._nfi)) & "  " _
                              & "(" & Math.Round(Convert.ToDouble(TextList(0).Replace(",", "."), GlobalVariables._nfi), 2) & " " & Translations.Translate("Seconds") & ")"

        Catch ex As Exception
            TxtRobotCurrentConfig.Text = Translations.Translate("Simulation") & " :  " & strMessage
        End Try

        ' Undoes whichever singularity mode playback used: automatic avoidance is switched off, or
        ' the pause angle goes back to 0.
        If IsCheckingLimitWristAngle Then
            Call PowerMILLFun.SingularityAvoidance(PowerMILLFun.enumONOFF.StatusOFF)
        Else
            Call PowerMILLFun.SimulateSinguarityAngle(0)
        End If

        'Set warning state for the attach button
        ButBackToPreviousStart.Enabled = True
        SetRewindButtonToWarningState()

        ButPlay.Image = My.Resources.resIcon.Play32_2
        ButPlayFast.Image = My.Resources.resIcon.PlayFast32_1

        'Robot Simulation Update
        If Not (GlobalVariables.Robot Is Nothing) AndAlso GlobalVariables.IsRecording = False Then
            'Enable Jog Control
            EnableDisableControlForPlaying(True)
        End If

        ' Recording previous moves is allowed again only as far as IsAllowedToRecordSimulation
        ' permits.
        ButRecordPreviousMoves.Enabled = IsAllowedToRecordSimulation

    End Sub

    ''' <summary>
    ''' Stores the collision checking state, whether an issue was found and the strategy of the
    ''' simulation just run; PlaySimulation calls it once the A5 limits are restored.
    ''' </summary>
    Friend Sub UpdatePRISimulationPlayerProperties()
        SimulationPlayer.WasCollisonCheckingActiveForTheLastSimulation = GlobalProperties.CollisionChecking
        SimulationPlayer.WasIssueFoundForTheLastSimulation = PowerMILLFun.Collisions.IsIssueFound()
        SimulationPlayer.SimulationStrategyOfTheLastSimulation = SimulationPlayer.GetCurrentSimulationStrategy()
    End Sub

    ''' <summary>
    ''' Fast play follows Enabled directly, while normal play is enabled only when OnOffGraphicsLock
    ''' is checked; disabling always turns both off.
    ''' </summary>
    Friend Sub EnablePlayButtons(ByVal Enabled As Boolean)
        'This function allow to manage enable disable state of the simulation buttons
        ButPlayFast.Enabled = Enabled

        If Enabled Then
            ButPlay.Enabled = OnOffGraphicsLock.Checked
        Else
            ButPlay.Enabled = Enabled
        End If

    End Sub

    ''' <summary>
    ''' Fast play passes the graphics lock state as its display flag, while normal play below always
    ''' displays graphics.
    ''' </summary>
    Private Sub ButPlayFast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPlayFast.Click
        Call PlaySimulation(SimulationPlayer.EnumSimulationPlayMode.Fast, OnOffGraphicsLock.Checked)
    End Sub


    Private Sub ButPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPlay.Click
        Call PlaySimulation(SimulationPlayer.EnumSimulationPlayMode.Normal, True)
    End Sub

    ''' <summary>
    ''' Acts only once: the first call while the flag is False swaps the icons, disables play and
    ''' sets the flag. Later calls do nothing until IsAttachButtonOnWarningState is False again.
    ''' </summary>
    Public Sub SetRewindButtonToWarningState()
        'Set Rewind to state Warning to indicate that current state differe from the previous onr during the simulation
        If GlobalVariables.IsAttachButtonOnWarningState = False Then
            ButSimulationAttach.Image = My.Resources.resIcon.BackWarning32_1
            ButPlay.Image = My.Resources.resIcon.Play32_2
            ButPlayFast.Image = My.Resources.resIcon.PlayFast32_1
            GlobalVariables.oRemote.EnablePlayButtons(False)
            GlobalVariables.IsAttachButtonOnWarningState = True
        End If
    End Sub

    ''' <summary>
    ''' These public wrappers let the tool workplane toolbar run the button handlers, which never
    ''' read sender or e, so Nothing is passed for both.
    ''' </summary>
    Public Sub OnToolWpFree_Click()
        'Tool work plane toolbar
        Call Me.ButToolWpFree_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each tool workplane handler follows the same order: commit pending evaluated fields in
    ''' PnlToolControl, stop the replay, apply the constraint, then set the warning state.
    ''' </summary>
    Private Sub ButToolWpFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolWpFree.Click
        Call Functions.ValidateAllEvaluatedFields(Me.PnlToolControl)
        GlobalVariables.oReplayToolBarTP.StopSimulation()
        Call PowerMILLFun.SetToolWorkplaneFree()
        Call SetConstraintHasBeenApplied(enumConstraintType.ToolConstraint)
    End Sub

    Public Sub OnToolWpOrientationVector_Click()
        'Tool work plane toolbar
        Call Me.ButToolWpOrientationVector_Click(Nothing, Nothing)
    End Sub

    Private Sub ButToolWpOrientationVector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolWpOrientationVector.Click
        Call Functions.ValidateAllEvaluatedFields(Me.PnlToolControl)
        GlobalVariables.oReplayToolBarTP.StopSimulation()
        Call PowerMILLFun.SetToolWorkplaneGiven()
        Call SetConstraintHasBeenApplied(enumConstraintType.ToolConstraint)
    End Sub

    Public Sub OnToolWpFollow_Click()
        'Tool work plane toolbar
        Call Me.ButToolWpFollow_Click(Nothing, Nothing)
    End Sub

    Private Sub ButToolWpFollow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolWpFollow.Click
        Call Functions.ValidateAllEvaluatedFields(Me.PnlToolControl)
        GlobalVariables.oReplayToolBarTP.StopSimulation()
        ' Follow mode takes the yaw angle currently entered in TxtToolWpYawAngle.
        Call PowerMILLFun.SetToolWorkplaneFollow(Me.TxtToolWpYawAngle.Value)
        Call SetConstraintHasBeenApplied(enumConstraintType.ToolConstraint)
    End Sub

    ''' <summary>
    ''' The fixed and vector toolbar entries share one handler and differ only in the combo index
    ''' they set first, which decides between machine space and toolpath space.
    ''' </summary>
    Public Sub OnToolWpFixed_Click()
        'Tool work plane toolbar
        Me.CboToolpathMachineSpace.SelectedIndex = 0
        Call Me.ButToolWpVector_Click(Nothing, Nothing)
    End Sub
    Public Sub OnToolWpVector_Click()
        'Tool work plane toolbar
        Me.CboToolpathMachineSpace.SelectedIndex = 1
        Call Me.ButToolWpVector_Click(Nothing, Nothing)
    End Sub

    Private Sub ButToolWpVector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolWpVector.Click
        Call Functions.ValidateAllEvaluatedFields(Me.PnlToolControl)
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        ' The I, J, K values are refreshed from the current tool position only when the button
        ' itself has focus, as after a click on it. Toolbar calls usually come with focus
        ' elsewhere and use the typed values.
        If Me.ButToolWpVector.Focused Then
            'Update the tool vector I, J, K axis with the current robot tool position
            Call GetOrientationVectorConstrantFromCurrentPosition(False)
        End If

        ' Index 0 applies a fixed vector in machine space and index 1 a vector in toolpath space;
        ' any other index applies no constraint, but the warning state is still set.
        Select Case Me.CboToolpathMachineSpace.SelectedIndex
            Case 0 'Machine space
                Call PowerMILLFun.SetToolWorkplaneFixed(Me.TxtToolWpAxisI.Value, Me.TxtToolWpAxisJ.Value, Me.TxtToolWpAxisK.Value)
            Case 1 'Toolpath space
                Call PowerMILLFun.SetToolWorkplaneVector(Me.TxtToolWpAxisI.Value, Me.TxtToolWpAxisJ.Value, Me.TxtToolWpAxisK.Value)
        End Select
        Call SetConstraintHasBeenApplied(enumConstraintType.ToolConstraint)
    End Sub

    Private Sub ButToolWpAway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' ConstraintType is not read, so every constraint type leads to the same warning state.
    ''' </summary>
    Public Sub SetConstraintHasBeenApplied(ByVal ConstraintType As enumConstraintType)
        Call SetRewindButtonToWarningState()
    End Sub

    Public Sub RobotGoHome()
        ' The home button is disabled and repainted first, so it looks disabled during the
        ' blocking move.
        ButGoToHomeRobot.Enabled = False
        ButGoToHomeRobot.Refresh()
        GlobalVariables.oAppConfig.IsGraphicsON = True
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        Call PowerMILLFun.SimulateTool(PowerMILLProject.ActiveToolName)

        ' RTCP is written only when it is on; otherwise the property is left alone.
        If GlobalProperties.RTCP = True Then
            GlobalProperties.RTCP = False
        End If

        ' Jumps straight to HomePosition, and then ResetAxesRange runs for the axis controls.
        Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.HomePosition)
        Call Functions.ResetAxesRange()

        SetRewindButtonToWarningState()
        ButGoToHomeRobot.Enabled = True
    End Sub

    Public Sub RobotGoHomeSmoothly(ByVal SmoothMotion As Boolean)
        ButGoToHomeRobot.Enabled = False
        ButGoToHomeRobot.Refresh()
        GlobalVariables.oAppConfig.IsGraphicsON = True
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        Call PowerMILLFun.SimulateTool(PowerMILLProject.ActiveToolName)

        If GlobalProperties.RTCP = True Then
            GlobalProperties.RTCP = False
        End If


        ' Starts from a copy of HomePosition. Every existing joint for which
        ' IsExternalAxisControlled is False is given its current value, so that joint does not
        ' move; the other joints go to their home values.
        Dim HomePosition As New AxisSet(GlobalVariables.Robot.HomePosition)

        'Currently we only set external axis for goto homeposition with smooth motion.
        For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim oJoint As Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop)
            If GlobalVariables.Robot.Axis(oJoint).Exists AndAlso GlobalVariables.Robot.Configuration.IsExternalAxisControlled(oJoint) = False Then
                HomePosition.Axis(oJoint) = PowerMILLProject.CurrentRobotPosition(False).Axis(oJoint)
            End If
        Next

        ' The target point is built by parsing the text form of the modified AxisSet.
        Dim HomeMachinePosition As New PowerMILLSimuPoint(HomePosition.ToString, Nothing, Nothing, False)
        Dim oCurrentRobotPosition As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)


        ' Index 1 to 5 selects the matching teach pendant speed; any other index falls back to
        ' speed 3, which is also the starting value. For example, index 7 gives Speed3.
        Dim oSimulationLinearSpeed As Double = GlobalVariables.oAppConfig.TeachPendantSpeed3Linearisation

        'Get Simulation Linear speed
        Select Case GlobalVariables.oAppConfig.HomeLinearisationSpeedIndex
            Case 1
                oSimulationLinearSpeed = GlobalVariables.oAppConfig.TeachPendantSpeed1Linearisation
            Case 2
                oSimulationLinearSpeed = GlobalVariables.oAppConfig.TeachPendantSpeed2Linearisation
            Case 3
                oSimulationLinearSpeed = GlobalVariables.oAppConfig.TeachPendantSpeed3Linearisation
            Case 4
                oSimulationLinearSpeed = GlobalVariables.oAppConfig.TeachPendantSpeed4Linearisation
            Case 5
                oSimulationLinearSpeed = GlobalVariables.oAppConfig.TeachPendantSpeed5Linearisation
            Case Else
                oSimulationLinearSpeed = GlobalVariables.oAppConfig.TeachPendantSpeed3Linearisation
        End Select

        'Go To Home
        If SmoothMotion Then
            Call PowerMILLFun.GoToPowerMILLPoint(HomeMachinePosition, oCurrentRobotPosition, Enumerators.JogType.Joint, oSimulationLinearSpeed, oSimulationLinearSpeed, True)
        Else
            Call PowerMILLFun.GoToPowerMILLPoint(HomeMachinePosition, Enumerators.JogType.Joint)
        End If


        Call Functions.ResetAxesRange()

        SetRewindButtonToWarningState()
        ButGoToHomeRobot.Enabled = True
    End Sub

    ''' <summary>
    ''' Play is disabled first. When a teach pendant exists, its undo point is set to the current
    ''' position before the smooth move home, and the common after-jog actions run last.
    ''' </summary>
    Private Sub ButGoToHomeRobot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButGoToHomeRobot.Click
        'When we want to go to home the buttons simulation are disable to limit risks and not kill the powermill
        GlobalVariables.oRemote.EnablePlayButtons(False)

        If Not (GlobalVariables.oTeachPendant Is Nothing) Then
            GlobalVariables.oTeachPendant.SetCurrentPositionAsUndo()
        End If

        RobotGoHomeSmoothly(True)
        Call PowerMILLFun.ExecuteCommonActionAfterJog()
    End Sub

    Public Sub AddMessage(ByVal Message As String)
        'Add a message in a text field
        Message = Message.Replace(vbCrLf, " ").Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ")
        If Not Message.Trim = "" Then
            Dim MessageHour As String = Date.Now.Hour & ":" & Date.Now.Minute & ":" & Date.Now.Second & " - "
        End If
    End Sub

    ''' <summary>
    ''' On dispose, the host options this control may have changed are reset: replay stopped,
    ''' singularity pause 0, avoidance off, tool workplane hidden, graphics unlocked, RTCP off, then
    ''' the simulation goes home.
    ''' </summary>
    Private Sub usrRobotInterface_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        'Release the control
        GlobalVariables.oReplayToolBarTP.StopSimulation()
        Call PowerMILLFun.SimulateSinguarityAngle(0)
        Call PowerMILLFun.SingularityAvoidance(PowerMILLFun.enumONOFF.StatusOFF)
        Call PowerMILLFun.DisplayToolWorkplane(False)
        Call PowerMILLFun.LockGraphics(False)
        Call PowerMILLFun.SetRTCP(PowerMILLFun.enumONOFF.StatusOFF)
        Call PowerMILLFun.SimulateHome()

    End Sub

    ''' <summary>
    ''' On load, the warning label is laid over the text box area, the singularity icon starts
    ''' hidden, and toolpath space (index 1) is preselected, so ButToolWpVector applies
    ''' SetToolWorkplaneVector until it is changed.
    ''' </summary>
    Private Sub usrRobotInterface_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Bring the wrning label in the text box label
        LabWarning.BringToFront()
        LabWarning.ForeColor = Color.Black
        LabWarning.Dock = DockStyle.Fill
        'Hide the singularity state
        Call DisplayDynamicSingularityState(False)
        Me.BackColor = Color.White
        CboToolpathMachineSpace.SelectedIndex = 1
    End Sub


    ''' <summary>
    ''' Puts each active axis control on the robot's current position and collapses its range.
    ''' </summary>
    Private Sub InitializeAxesControl()
        ' CurrentRobotPosition(True) may be Nothing; then the control values are left as they are,
        ' but each configured axis still has its range reset. Axes with an empty address are
        ' skipped.
        Dim oPoint As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(True)
        For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim Joint As RobotSimulationLibrary.Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop)
            If GlobalVariables.Robot.Axis(Joint).Address <> "" Then
                If oPoint IsNot Nothing Then RobotAxis(Joint).Value(False) = oPoint.Axis(Joint)
                RobotAxis(Joint).ResetRange()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns trace limits off, then goes through each joint: a joint with a non-empty address gets
    ''' its control activated and set up with its joint, address, name, limits and priority, and any
    ''' other control is deactivated.
    ''' </summary>
    Public Sub LoadRemoteControlConfiguration()
        GlobalVariables.oAppConfig.IsTraceLimitOn = False
        For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim Joint As RobotSimulationLibrary.Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop)
            Dim oRobotAxisControl = RobotAxis(Joint)
            If GlobalVariables.Robot.Axis(Joint).Address <> "" Then
                oRobotAxisControl.ActivateAxis(True)
                oRobotAxisControl.Joint = Joint
                oRobotAxisControl.Address = GlobalVariables.Robot.Axis(Joint).Address
                oRobotAxisControl.AxisName = Functions.GetRobotAxisNameUsingCurrentConvention(Joint)
                ' CInt rounds half to even, so a limit of 170.5 becomes 170 and 171.5 becomes 172
                ' on the control.
                oRobotAxisControl.Minimum = CInt(GlobalVariables.Robot.Axis(Joint).Min)
                oRobotAxisControl.Maximum = CInt(GlobalVariables.Robot.Axis(Joint).Max)
                oRobotAxisControl.Priority = GlobalVariables.Robot.Axis(Joint).Priority
            Else
                oRobotAxisControl.ActivateAxis(False)
            End If
            oRobotAxisControl = Nothing
        Next
    End Sub

End Class
