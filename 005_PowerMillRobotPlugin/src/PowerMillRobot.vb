' Holds the robot plugin's process-wide settings as Shared fields behind Shared properties,
' grouped into nested classes for cell-wide switches, simulation safety stops and simulation
' playback state. Most setters only store the value, but some act at once: turning auto refresh on
' regenerates the NC program, the movement-event flag subscribes or unsubscribes from the host
' event, and RTCP and collision checking are written through to PowerMill and mirrored on any open
' form. Collision checking keeps no field; its getter asks PowerMill each time.
' GetCurrentSimulationStrategy reads the live robot, the robot cell form and the remote form to
' build a fresh SimulationStrategy snapshot of the solver, axis limits and start position. Because
' every value is Shared, all callers read and write the same single copy.
Partial Friend Class PowerMillRobot
    ''' <summary>
    ''' Starts True, but a field initializer does not run the setter, so no NC program update
    ''' happens when the type loads.
    ''' </summary>
    Private Shared oAutoRefreshNCProgram As Boolean = True
    Public Shared Property AutoRefreshNCProgram() As Boolean
        Get
            Return oAutoRefreshNCProgram
        End Get
        Set(ByVal value As Boolean)
            ' The field is stored before UpdateNCProgram runs, so anything that reads
            ' AutoRefreshNCProgram during the update already sees the new value. The setter does
            ' not check for a change, so each assignment of True runs the update again, even when
            ' the flag was already True.
            oAutoRefreshNCProgram = value
            If value Then
                ' Only switching on does work; assigning False just stores the flag and leaves the
                ' NC program as it is.
                oPRIPost.UpdateNCProgram(True, True)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter only stores the flag and opens or closes nothing, so whoever shows or hides the
    ''' pendant has to set it to keep it accurate.
    ''' </summary>
    Private Shared oIsTeachPendantOpen As Boolean = False
    Public Shared Property IsTeachPendantOpen() As Boolean
        Get
            Return oIsTeachPendantOpen
        End Get
        Set(ByVal value As Boolean)
            oIsTeachPendantOpen = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to False; no side effect on set.
    ''' </summary>
    Private Shared oLoadAnyMachineTool As Boolean = False
    Friend Shared Property LoadAnyMachineTool() As Boolean
        Get
            Return oLoadAnyMachineTool
        End Get
        Set(ByVal value As Boolean)
            oLoadAnyMachineTool = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, but as with the other initializers no subscription is made here; the
    ''' subscription changes only when this setter runs.
    ''' </summary>
    Private Shared oUpdateOnMachineToolMovementEvent As Boolean = True
    Friend Shared Property UpdateOnMachineToolMovementEvent() As Boolean
        Get
            Return oUpdateOnMachineToolMovementEvent
        End Get
        Set(ByVal value As Boolean)
            oUpdateOnMachineToolMovementEvent = value
            ' Tests the field that was just written, so it branches on the incoming value.
            If oUpdateOnMachineToolMovementEvent Then
                PowerMillPlugIn.SubscribeToMachineToolMovementEvent(True)
                ' After re-subscribing, the position is refreshed straight away with a Nothing
                ' argument instead of waiting for the next movement event.
                Functions.RefreshPRIwithCurrentPosition(Nothing)
            Else
                ' Switching off only unsubscribes; no refresh follows.
                PowerMillPlugIn.SubscribeToMachineToolMovementEvent(False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain stored flag, default False, with no side effect on set.
    ''' </summary>
    Private Shared oIgnoreSolverType As Boolean = False
    Friend Shared Property IgnoreSolverType() As Boolean
        Get
            Return oIgnoreSolverType
        End Get
        Set(ByVal value As Boolean)
            oIgnoreSolverType = value
        End Set
    End Property

    ''' <summary>
    ''' Plain stored flag, default True, with no side effect on set.
    ''' </summary>
    Private Shared oUsePowerMILLToolChange As Boolean = True
    Friend Shared Property UsePowerMILLToolChange() As Boolean
        Get
            Return oUsePowerMILLToolChange
        End Get
        Set(ByVal value As Boolean)
            oUsePowerMILLToolChange = value
        End Set
    End Property

    ''' <summary>
    ''' Plain stored flag, default False; the setter triggers no computation itself.
    ''' </summary>
    Private Shared oComputeCurvature As Boolean = False
    Friend Shared Property ComputeCurvature() As Boolean
        Get
            Return oComputeCurvature
        End Get
        Set(ByVal value As Boolean)
            oComputeCurvature = value
        End Set
    End Property

    ''' <summary>
    ''' Plain stored flag, default False, with no side effect on set.
    ''' </summary>
    Private Shared oAbrasiveFinishingSimulationPatching As Boolean = False
    Friend Shared Property AbrasiveFinishingSimulationPatching() As Boolean
        Get
            Return oAbrasiveFinishingSimulationPatching
        End Get
        Set(ByVal value As Boolean)
            oAbrasiveFinishingSimulationPatching = value
        End Set
    End Property

    ''' <summary>
    ''' Cell-wide settings: the cell origin matrix plus two switches whose setters also drive
    ''' PowerMill and the open forms.
    ''' </summary>
    Public Class GlobalProperties
        ''' <summary>
        ''' Created with New at type load, so the property has a value before anything assigns one;
        ''' the setter stores whatever it is given, including Nothing.
        ''' </summary>
        Private Shared oCellOriginWorkplaneMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix
        Friend Shared Property CellOriginWorkplaneMatrix() As RobotSimulationLibrary.MathObjects.WorkplaneMatrix
            Get
                Return oCellOriginWorkplaneMatrix
            End Get
            Set(ByVal value As RobotSimulationLibrary.MathObjects.WorkplaneMatrix)
                oCellOriginWorkplaneMatrix = value
            End Set
        End Property
        Private Shared oRTCP As Boolean = False
        Friend Shared Property RTCP() As Boolean
            Get
                Return oRTCP
            End Get
            Set(ByVal value As Boolean)
                ' The setter works in a fixed order: the field, then PowerMill's RTCP state, then
                ' the robot cell checkbox, then the pendant icon if a pendant exists.
                oRTCP = value
                If value Then
                    PowerMillFun.SetRTCP(PowerMillFun.enumONOFF.StatusON)
                Else
                    PowerMillFun.SetRTCP(PowerMillFun.enumONOFF.StatusOFF)
                End If
                ' Mirrors the value on the robot cell form through its indexed property with
                ' argument False. oRobotCell is not tested for Nothing here, unlike the pendant
                ' below, so the cell form has to exist whenever RTCP is assigned.
                oRobotCell.ChkOnOffRTCP(False) = value
                ' The teach pendant is optional; its RTCP icon is updated only when an instance
                ' exists.
                If oTeachPendant IsNot Nothing Then
                    If value Then
                        oTeachPendant.SetRTCPIcon(RobotSimulationLibrary.Enumerators.OnOffState.IsON)
                    Else
                        oTeachPendant.SetRTCPIcon(RobotSimulationLibrary.Enumerators.OnOffState.IsOFF)
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' No backing field: each read calls RequestInformation and converts the result with CBool,
        ''' so the value follows PowerMill's own state, even a change made outside this plugin.
        ''' </summary>
        Friend Shared Property CollisionChecking() As Boolean
            Get
                Return CBool(Pmill.RequestInformation(PowerMillAutomation.enumRequestInformation.CollisionDetectionOn))
            End Get
            Set(ByVal value As Boolean)
                ' Turns collision checking on or off in PowerMill first, then sets the matching
                ' status message, then mirrors the state on the safety form.
                PowerMillFun.Collisions.CheckCollision(value)
                If value Then
                    PowerMillFun.Collisions.SetCollisionStateMessageInfo(PowerMillFun.enumONOFF.StatusON)
                Else
                    PowerMillFun.Collisions.SetCollisionStateMessageInfo(PowerMillFun.enumONOFF.StatusOFF)
                End If

                ' The safety form is optional; when it exists its checkbox is set to the same
                ' Boolean through the indexed property with argument False.
                If oSimulationSafetyForm IsNot Nothing Then
                    If value Then
                        oSimulationSafetyForm.ChkOnOffCollisionChecking(False) = True
                    Else
                        oSimulationSafetyForm.ChkOnOffCollisionChecking(False) = False
                    End If
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Switches that decide which conditions stop a simulation. The setters only store values, and
    ''' nothing here reads them, so their effect depends entirely on the code that checks them.
    ''' </summary>
    Public Class SimulationSafety
        ''' <summary>
        ''' Defaults to True, like every Boolean in this class.
        ''' </summary>
        Private Shared oStopSimulationForSafetyReasons As Boolean = True
        Public Shared Property StopSimulationForSafetyReasons() As Boolean
            Get
                Return oStopSimulationForSafetyReasons
            End Get
            Set(ByVal value As Boolean)
                oStopSimulationForSafetyReasons = value
            End Set
        End Property

        Private Shared oStopSimulationOnSingularity As Boolean = True
        Public Shared Property StopSimulationOnSingularity() As Boolean
            Get
                Return oStopSimulationOnSingularity
            End Get
            Set(ByVal value As Boolean)
                oStopSimulationOnSingularity = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 5; the setter accepts any Double without a range check, including zero or
        ''' negative values.
        ''' </summary>
        Private Shared oStopSimulationOnSingularityAngle As Double = 5
        Public Shared Property StopSimulationOnSingularityAngle() As Double
            Get
                Return oStopSimulationOnSingularityAngle
            End Get
            Set(ByVal value As Double)
                oStopSimulationOnSingularityAngle = value
            End Set
        End Property

        ''' <summary>
        ''' Kept separate from the robot-axis and external-axis switches below; none of these
        ''' setters updates the others, so the three can disagree.
        ''' </summary>
        Private Shared oStopSimulationOnAxisLimit As Boolean = True
        Public Shared Property StopSimulationOnAxisLimit() As Boolean
            Get
                Return oStopSimulationOnAxisLimit
            End Get
            Set(ByVal value As Boolean)
                oStopSimulationOnAxisLimit = value
            End Set
        End Property

        Private Shared oStopSimulationOnRobotAxisLimit As Boolean = True
        Public Shared Property StopSimulationOnRobotAxisLimit() As Boolean
            Get
                Return oStopSimulationOnRobotAxisLimit
            End Get
            Set(ByVal value As Boolean)
                oStopSimulationOnRobotAxisLimit = value
            End Set
        End Property

        Private Shared oStopSimulationOnExternalAxisLimit As Boolean = True
        Public Shared Property StopSimulationOnExternalAxisLimit() As Boolean
            Get
                Return oStopSimulationOnExternalAxisLimit
            End Get
            Set(ByVal value As Boolean)
                oStopSimulationOnExternalAxisLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to True; stored only.
        ''' </summary>
        Private Shared oStopSimulationOnReconfiguringMoves As Boolean = True
        Public Shared Property StopSimulationOnReconfiguringMoves() As Boolean
            Get
                Return oStopSimulationOnReconfiguringMoves
            End Get
            Set(ByVal value As Boolean)
                oStopSimulationOnReconfiguringMoves = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Playback state for the simulation player, plus results remembered from the last run, which
    ''' Reset partly clears.
    ''' </summary>
    Public Class SimulationPlayer
        ''' <summary>
        ''' Has no initializer, so it stays Nothing until assigned; GetCurrentSimulationStrategy
        ''' copies it as it stands, Nothing included.
        ''' </summary>
        Private Shared oHeadAttachPoint As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint
        Public Shared Property HeadAttachPoint() As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint
            Get
                Return oHeadAttachPoint
            End Get
            Set(ByVal value As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint)
                oHeadAttachPoint = value
            End Set
        End Property

        Private Shared oTableAttachPoint As RobotSimulationLibrary.MachineToolDefinition.TableAttachPoint
        Public Shared Property TableAttachPoint() As RobotSimulationLibrary.MachineToolDefinition.TableAttachPoint
            Get
                Return oTableAttachPoint
            End Get
            Set(ByVal value As RobotSimulationLibrary.MachineToolDefinition.TableAttachPoint)
                oTableAttachPoint = value
            End Set
        End Property

        ''' <summary>
        ''' Kept independent of HeadAttachPoint; assigning either one leaves the other unchanged.
        ''' </summary>
        Private Shared oHeadAttachPointFromCellConfig As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint
        Public Shared Property HeadAttachPointFromCellConfig() As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint
            Get
                Return oHeadAttachPointFromCellConfig
            End Get
            Set(ByVal value As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint)
                oHeadAttachPointFromCellConfig = value
            End Set
        End Property

        ''' <summary>
        ''' Starts in Normal mode.
        ''' </summary>
        Private Shared oSimulationPlayMode As EnumSimulationPlayMode = EnumSimulationPlayMode.Normal
        Public Shared Property SimulationPlayMode() As EnumSimulationPlayMode
            Get
                Return oSimulationPlayMode
            End Get
            Set(ByVal value As EnumSimulationPlayMode)
                oSimulationPlayMode = value
            End Set
        End Property

        ''' <summary>
        ''' Stored only; setting it neither starts nor stops playback.
        ''' </summary>
        Private Shared oIsSimulationPlaying As Boolean = False
        Public Shared Property IsSimulationPlaying() As Boolean
            Get
                Return oIsSimulationPlaying
            End Get
            Set(ByVal value As Boolean)
                oIsSimulationPlaying = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing until a caller records a strategy for a finished run.
        ''' </summary>
        Private Shared oSimulationStrategyOfTheLastSimulation As SimulationStrategy = Nothing
        Public Shared Property SimulationStrategyOfTheLastSimulation() As SimulationStrategy
            Get
                Return oSimulationStrategyOfTheLastSimulation
            End Get
            Set(ByVal value As SimulationStrategy)
                oSimulationStrategyOfTheLastSimulation = value
            End Set
        End Property

        ''' <summary>
        ''' Cleared by Reset along with the issue flag below.
        ''' </summary>
        Private Shared oWasCollisonCheckingActiveFortheLastSimulation As Boolean = False
        Public Shared Property WasCollisonCheckingActiveForTheLastSimulation() As Boolean
            Get
                Return oWasCollisonCheckingActiveFortheLastSimulation
            End Get
            Set(ByVal value As Boolean)
                oWasCollisonCheckingActiveFortheLastSimulation = value
            End Set
        End Property

        Private Shared oWasIssueFoundFortheLastSimulation As Boolean = False
        Public Shared Property WasIssueFoundForTheLastSimulation() As Boolean
            Get
                Return oWasIssueFoundFortheLastSimulation
            End Get
            Set(ByVal value As Boolean)
                oWasIssueFoundFortheLastSimulation = value
            End Set
        End Property

        ''' <summary>
        ''' Not cleared by Reset, so it keeps pointing at the previous run until reassigned.
        ''' </summary>
        Private Shared oSimulationFilePathOfTheLastSimulation As String = ""
        Public Shared Property SimulationFilePathOfTheLastSimulation() As String
            Get
                Return oSimulationFilePathOfTheLastSimulation
            End Get
            Set(ByVal value As String)
                oSimulationFilePathOfTheLastSimulation = value
            End Set
        End Property

        ''' <summary>
        ''' Clears PowerMill's collision list and the two last-simulation flags, but leaves the
        ''' stored strategy and file path of the last simulation untouched.
        ''' </summary>
        Public Shared Sub Reset()
            PowerMillFun.Collisions.ClearCollisionList()
            WasCollisonCheckingActiveForTheLastSimulation = False
            WasIssueFoundForTheLastSimulation = False
        End Sub

        ''' <summary>
        ''' Builds a new SimulationStrategy on every call and modifies no shared state. It reads
        ''' Robot, oRobotCell and GlobalVariables.oRemote without Nothing checks, so all three have
        ''' to exist before it is called.
        ''' </summary>
        Public Shared Function GetCurrentSimulationStrategy() As SimulationStrategy
            ' The constructor receives the name "Current" and the robot; most fields are then
            ' overwritten from the live settings below.
            Dim oCurrentSimulationStrategy As New SimulationStrategy("Current", Robot)
            oCurrentSimulationStrategy.RobotName = Robot.Configuration.RobotName
            ' Index 0 of the robot setup combo stands for no cell configuration and is stored as
            ' an empty string; any other selection stores the combo's display text. For example,
            ' selecting the third entry stores that entry's text.
            If oRobotCell.CboRobotSetup.SelectedIndex = 0 Then
                oCurrentSimulationStrategy.CellConfiguration = ""
            Else
                oCurrentSimulationStrategy.CellConfiguration = oRobotCell.CboRobotSetup.Text
            End If
            ' The cell origin is held as an ID, looked up from the workplane name shown in the
            ' origin combo.
            oCurrentSimulationStrategy.CellOriginID = PowerMillFun.GetWorkplaneID(oRobotCell.CboRobotOrigin.Text)
            ' The yaw angle comes from the remote form, while the solver type on the next line
            ' comes from the robot configuration rather than the form.
            oCurrentSimulationStrategy.Solver.Angle = GlobalVariables.oRemote.TxtToolWpYawAngle.Value
            oCurrentSimulationStrategy.Solver.Type = Robot.Configuration.Solver
            ' Copied from the shared HeadAttachPoint, which may be Nothing.
            oCurrentSimulationStrategy.HeadAttachedPoint = HeadAttachPoint
            ' The solver vector components are copied one by one from the remote form's I, J and K
            ' boxes.
            oCurrentSimulationStrategy.Solver.Vector.X = GlobalVariables.oRemote.TxtToolWpAxisI.Value
            oCurrentSimulationStrategy.Solver.Vector.Y = GlobalVariables.oRemote.TxtToolWpAxisJ.Value
            oCurrentSimulationStrategy.Solver.Vector.Z = GlobalVariables.oRemote.TxtToolWpAxisK.Value
            oCurrentSimulationStrategy.Solver.AuxVar = GlobalVariables.oRemote.TrackAuxVarTol.Value
            ' Orientation, space and tool-axis constraints are taken from global state rather than
            ' from form controls.
            oCurrentSimulationStrategy.Solver.Constraint = GlobalVariables.oCurrentToolOrientationVectorConstraint
            oCurrentSimulationStrategy.Solver.Space = GlobalVariables.oCurrentSpaceConstraint
            oCurrentSimulationStrategy.Solver.ToolAxisConstraint = GlobalVariables.oCurrentToolAxisConstraint
            ' The radio buttons are tested in the order XY, YZ, ZX and the first checked one wins;
            ' if none is checked, the plane becomes Other.
            If GlobalVariables.oRemote.RadXY.Checked Then
                oCurrentSimulationStrategy.Solver.ToolAxisPlane = RobotSimulationLibrary.Enumerators.Plane.XY
            ElseIf GlobalVariables.oRemote.RadYZ.Checked Then
                oCurrentSimulationStrategy.Solver.ToolAxisPlane = RobotSimulationLibrary.Enumerators.Plane.YZ
            ElseIf GlobalVariables.oRemote.RadZX.Checked Then
                oCurrentSimulationStrategy.Solver.ToolAxisPlane = RobotSimulationLibrary.Enumerators.Plane.ZX
            Else
                oCurrentSimulationStrategy.Solver.ToolAxisPlane = RobotSimulationLibrary.Enumerators.Plane.Other
            End If
            ' The tool-axis vector is filled from its own I, J and K boxes, separate from the
            ' solver vector above.
            oCurrentSimulationStrategy.Solver.ToolAxisVector.X = GlobalVariables.oRemote.TxtToolAxisAxisI.Value
            oCurrentSimulationStrategy.Solver.ToolAxisVector.Y = GlobalVariables.oRemote.TxtToolAxisAxisJ.Value
            oCurrentSimulationStrategy.Solver.ToolAxisVector.Z = GlobalVariables.oRemote.TxtToolAxisAxisK.Value
            ' Both singularity options are read straight from their checkboxes.
            oCurrentSimulationStrategy.Singularities.Wrist = GlobalVariables.oRemote.ChkWristSingularityAvoidance.Checked
            oCurrentSimulationStrategy.Singularities.Automatic = GlobalVariables.oRemote.ChkAutomaticSingularityAvoidance.Checked

            'Robot Axes
            oCurrentSimulationStrategy.A1.IsEnabled = Robot.A1.Exists
            ' Each robot axis receives the user-defined min, max and priority from Robot. Axes
            ' that do not exist are still copied in full and only marked as disabled, so all six
            ' entries are always filled.
            oCurrentSimulationStrategy.A1.Min = Robot.A1.UserDefineMin
            oCurrentSimulationStrategy.A1.Max = Robot.A1.UserDefineMax
            oCurrentSimulationStrategy.A1.Priority = Robot.A1.UserDefinedPriority
            oCurrentSimulationStrategy.A2.IsEnabled = Robot.A2.Exists
            oCurrentSimulationStrategy.A2.Min = Robot.A2.UserDefineMin
            oCurrentSimulationStrategy.A2.Max = Robot.A2.UserDefineMax
            oCurrentSimulationStrategy.A2.Priority = Robot.A2.UserDefinedPriority
            oCurrentSimulationStrategy.A3.IsEnabled = Robot.A3.Exists
            oCurrentSimulationStrategy.A3.Min = Robot.A3.UserDefineMin
            oCurrentSimulationStrategy.A3.Max = Robot.A3.UserDefineMax
            oCurrentSimulationStrategy.A3.Priority = Robot.A3.UserDefinedPriority
            oCurrentSimulationStrategy.A4.IsEnabled = Robot.A4.Exists
            oCurrentSimulationStrategy.A4.Min = Robot.A4.UserDefineMin
            oCurrentSimulationStrategy.A4.Max = Robot.A4.UserDefineMax
            oCurrentSimulationStrategy.A4.Priority = Robot.A4.UserDefinedPriority
            oCurrentSimulationStrategy.A5.IsEnabled = Robot.A5.Exists
            oCurrentSimulationStrategy.A5.Min = Robot.A5.UserDefineMin
            oCurrentSimulationStrategy.A5.Max = Robot.A5.UserDefineMax
            oCurrentSimulationStrategy.A5.Priority = Robot.A5.UserDefinedPriority
            oCurrentSimulationStrategy.A6.IsEnabled = Robot.A6.Exists
            oCurrentSimulationStrategy.A6.Min = Robot.A6.UserDefineMin
            oCurrentSimulationStrategy.A6.Max = Robot.A6.UserDefineMax
            oCurrentSimulationStrategy.A6.Priority = Robot.A6.UserDefinedPriority

            'Machine Axes - 12 external axes
            oCurrentSimulationStrategy.E1.IsEnabled = Robot.E1.Exists
            ' The twelve external axes follow the same pattern as A1 to A6. Adding an axis means
            ' adding a block here and a start-value line in the section below.
            oCurrentSimulationStrategy.E1.Min = Robot.E1.UserDefineMin
            oCurrentSimulationStrategy.E1.Max = Robot.E1.UserDefineMax
            oCurrentSimulationStrategy.E1.Priority = Robot.E1.UserDefinedPriority
            oCurrentSimulationStrategy.E2.IsEnabled = Robot.E2.Exists
            oCurrentSimulationStrategy.E2.Min = Robot.E2.UserDefineMin
            oCurrentSimulationStrategy.E2.Max = Robot.E2.UserDefineMax
            oCurrentSimulationStrategy.E2.Priority = Robot.E2.UserDefinedPriority
            oCurrentSimulationStrategy.E3.IsEnabled = Robot.E3.Exists
            oCurrentSimulationStrategy.E3.Min = Robot.E3.UserDefineMin
            oCurrentSimulationStrategy.E3.Max = Robot.E3.UserDefineMax
            oCurrentSimulationStrategy.E3.Priority = Robot.E3.UserDefinedPriority
            oCurrentSimulationStrategy.E4.IsEnabled = Robot.E4.Exists
            oCurrentSimulationStrategy.E4.Min = Robot.E4.UserDefineMin
            oCurrentSimulationStrategy.E4.Max = Robot.E4.UserDefineMax
            oCurrentSimulationStrategy.E4.Priority = Robot.E4.UserDefinedPriority
            oCurrentSimulationStrategy.E5.IsEnabled = Robot.E5.Exists
            oCurrentSimulationStrategy.E5.Min = Robot.E5.UserDefineMin
            oCurrentSimulationStrategy.E5.Max = Robot.E5.UserDefineMax
            oCurrentSimulationStrategy.E5.Priority = Robot.E5.UserDefinedPriority
            oCurrentSimulationStrategy.E6.IsEnabled = Robot.E6.Exists
            oCurrentSimulationStrategy.E6.Min = Robot.E6.UserDefineMin
            oCurrentSimulationStrategy.E6.Max = Robot.E6.UserDefineMax
            oCurrentSimulationStrategy.E6.Priority = Robot.E6.UserDefinedPriority
            oCurrentSimulationStrategy.E7.IsEnabled = Robot.E7.Exists
            oCurrentSimulationStrategy.E7.Min = Robot.E7.UserDefineMin
            oCurrentSimulationStrategy.E7.Max = Robot.E7.UserDefineMax
            oCurrentSimulationStrategy.E7.Priority = Robot.E7.UserDefinedPriority
            oCurrentSimulationStrategy.E8.IsEnabled = Robot.E8.Exists
            oCurrentSimulationStrategy.E8.Min = Robot.E8.UserDefineMin
            oCurrentSimulationStrategy.E8.Max = Robot.E8.UserDefineMax
            oCurrentSimulationStrategy.E8.Priority = Robot.E8.UserDefinedPriority
            oCurrentSimulationStrategy.E9.IsEnabled = Robot.E9.Exists
            oCurrentSimulationStrategy.E9.Min = Robot.E9.UserDefineMin
            oCurrentSimulationStrategy.E9.Max = Robot.E9.UserDefineMax
            oCurrentSimulationStrategy.E9.Priority = Robot.E9.UserDefinedPriority
            oCurrentSimulationStrategy.E10.IsEnabled = Robot.E10.Exists
            oCurrentSimulationStrategy.E10.Min = Robot.E10.UserDefineMin
            oCurrentSimulationStrategy.E10.Max = Robot.E10.UserDefineMax
            oCurrentSimulationStrategy.E10.Priority = Robot.E10.UserDefinedPriority
            oCurrentSimulationStrategy.E11.IsEnabled = Robot.E11.Exists
            oCurrentSimulationStrategy.E11.Min = Robot.E11.UserDefineMin
            oCurrentSimulationStrategy.E11.Max = Robot.E11.UserDefineMax
            oCurrentSimulationStrategy.E11.Priority = Robot.E11.UserDefinedPriority
            oCurrentSimulationStrategy.E12.IsEnabled = Robot.E12.Exists
            oCurrentSimulationStrategy.E12.Min = Robot.E12.UserDefineMin
            oCurrentSimulationStrategy.E12.Max = Robot.E12.UserDefineMax
            oCurrentSimulationStrategy.E12.Priority = Robot.E12.UserDefinedPriority

            'Start Axes Values
            If RobotToolpathSimulationStartPosition IsNot Nothing Then
                ' Start values are copied only when a start position is set; otherwise each Value
                ' keeps whatever the SimulationStrategy constructor gave it, while limits and
                ' priorities are still filled.
                oCurrentSimulationStrategy.A1.Value = RobotToolpathSimulationStartPosition.A1
                oCurrentSimulationStrategy.A2.Value = RobotToolpathSimulationStartPosition.A2
                oCurrentSimulationStrategy.A3.Value = RobotToolpathSimulationStartPosition.A3
                oCurrentSimulationStrategy.A4.Value = RobotToolpathSimulationStartPosition.A4
                oCurrentSimulationStrategy.A5.Value = RobotToolpathSimulationStartPosition.A5
                oCurrentSimulationStrategy.A6.Value = RobotToolpathSimulationStartPosition.A6
                oCurrentSimulationStrategy.E1.Value = RobotToolpathSimulationStartPosition.E1
                oCurrentSimulationStrategy.E2.Value = RobotToolpathSimulationStartPosition.E2
                oCurrentSimulationStrategy.E3.Value = RobotToolpathSimulationStartPosition.E3
                oCurrentSimulationStrategy.E4.Value = RobotToolpathSimulationStartPosition.E4
                oCurrentSimulationStrategy.E5.Value = RobotToolpathSimulationStartPosition.E5
                oCurrentSimulationStrategy.E6.Value = RobotToolpathSimulationStartPosition.E6
                oCurrentSimulationStrategy.E7.Value = RobotToolpathSimulationStartPosition.E7
                oCurrentSimulationStrategy.E8.Value = RobotToolpathSimulationStartPosition.E8
                oCurrentSimulationStrategy.E9.Value = RobotToolpathSimulationStartPosition.E9
                oCurrentSimulationStrategy.E10.Value = RobotToolpathSimulationStartPosition.E10
                oCurrentSimulationStrategy.E11.Value = RobotToolpathSimulationStartPosition.E11
                oCurrentSimulationStrategy.E12.Value = RobotToolpathSimulationStartPosition.E12
            End If

            ' The caller receives its own new object; changing it does not alter the robot or the
            ' forms it was read from.
            Return oCurrentSimulationStrategy
        End Function

        ''' <summary>
        ''' The explicit values 0 and 1 fix the stored integers; Normal is the default that
        ''' SimulationPlayMode starts with.
        ''' </summary>
        Public Enum EnumSimulationPlayMode As Integer
            Normal = 0
            Fast = 1
        End Enum

    End Class
End Class
