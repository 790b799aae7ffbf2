' Continuous jogging for the teach pendant: one routine steps a single joint, and two move the
' tool frame relative to a named workplane, either rotating about one of its axes or translating
' along one. Each follows the same sequence. It sets GlobalStop, records an undo point, clears
' StopDynamicJog, sends a first step and changes axis priorities. It then pauses in
' WaitForDynamicJog and repeats the same step while pumping messages with DoEvents, restores the
' priorities and runs ExecuteCommonActionAfterJog. The loops exit only once the shared
' StopDynamicJog flag is True, which the joint jog sets itself at a limit and which otherwise must
' come from other code, such as handlers run during DoEvents.
Imports System.Math
Imports RobotSimulationLibrary

Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Jogs one joint by Speed axis units per step, clamping each target to
    ''' UserDefineMin/UserDefineMax. Example: current 85, Speed 10, UserDefineMax 90 gives 95, which
    ''' clamps to 90; the limit message is shown and StopDynamicJog is set, so the guarded move
    ''' below is skipped and the loop never runs.
    ''' </summary>
    Private Sub ExecuteAxisJog(ByVal Axis As Enumerators.Joint, ByVal Speed As Double, ByVal Direction As Enumerators.Direction)
        GlobalVariables.GlobalStop = True
        ' The undo point is taken before any step is sent, so it holds the pre-jog pose.
        SetCurrentPositionAsUndo()
        StopDynamicJog = False
        ' The joint value is read only once; every later step builds on the previously commanded
        ' target rather than rereading the position.
        Dim CurrentValue As Double = PowerMILLProject.CurrentRobotPosition(False).Axis(Axis)
        Dim TargetValue As Double = 0
        If Direction = Enumerators.Direction.Positive Then
            TargetValue = CurrentValue + Speed
            If TargetValue > GlobalVariables.Robot.Axis(Axis).UserDefineMax Then
                TargetValue = GlobalVariables.Robot.Axis(Axis).UserDefineMax
                DisplayInformation(Translations.Translate("Axis limit reached"), True)
                StopDynamicJog = True
            End If
        Else
            TargetValue = CurrentValue - Speed
            If TargetValue < GlobalVariables.Robot.Axis(Axis).UserDefineMin Then
                TargetValue = GlobalVariables.Robot.Axis(Axis).UserDefineMin
                DisplayInformation(Translations.Translate("Axis limit reached"), True)
                StopDynamicJog = True
            End If
        End If
        ' Both calls receive the same twelve variables, SetExternalAxesSamePriority before the
        ' move and SetExternalAxesPriority after the loop, and always under the same condition.
        ' Without the lock option, they are never used.
        Dim ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12 As MachineToolDefinition.enumRobotAxisPriority
        ' External axes are held static only for a robot with LockExternalAxisWhileJogging
        ' enabled; the matching restore after the loop checks the identical condition.
        If GlobalVariables.Robot.IsARobot AndAlso LockExternalAxisWhileJogging Then
            Functions.SetExternalAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsSTATIC, ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12)
        End If
        If Not StopDynamicJog Then
            ' With linked A2/A3 motion and RTCP off, A2 goes through the linked-motion helper, and
            ' a False result from it is treated like reaching an axis limit.
            If Axis = Enumerators.Joint.A2 AndAlso GlobalVariables.Robot.Configuration.LinkedMotionA2A3 AndAlso Not PowerMillRobot.GlobalProperties.RTCP Then
                If Not Functions.MoveA2A3ToPositonUsingLinkedMotion(Speed, TargetValue, Direction) Then
                    DisplayInformation(Translations.Translate("Axis limit reached"), True)
                    StopDynamicJog = True
                End If
            Else
                ' Every other case moves just this joint's address to the clamped target.
                PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.Axis(Axis).Address, TargetValue)
            End If
        End If
        ' CurrentValue now tracks the commanded value, not a measured one.
        CurrentValue = TargetValue
        ' The short pause after the first step separates a single click from a held, repeating
        ' jog.
        WaitForDynamicJog()
        ' Pumping messages here lets the UI process input that may set StopDynamicJog before the
        ' loop starts.
        Application.DoEvents()
        ' The body repeats the first step: clamp, move or stop, then advance CurrentValue.
        Do Until StopDynamicJog
            If Direction = Enumerators.Direction.Positive Then
                TargetValue = CurrentValue + Speed
                If TargetValue > GlobalVariables.Robot.Axis(Axis).UserDefineMax Then
                    TargetValue = GlobalVariables.Robot.Axis(Axis).UserDefineMax
                    DisplayInformation(Translations.Translate("Axis limit reached"), True)
                    StopDynamicJog = True
                End If
            Else
                TargetValue = CurrentValue - Speed
                If TargetValue < GlobalVariables.Robot.Axis(Axis).UserDefineMin Then
                    TargetValue = GlobalVariables.Robot.Axis(Axis).UserDefineMin
                    DisplayInformation(Translations.Translate("Axis limit reached"), True)
                    StopDynamicJog = True
                End If
            End If
            If Not StopDynamicJog Then
                If Axis = Enumerators.Joint.A2 AndAlso GlobalVariables.Robot.Configuration.LinkedMotionA2A3 AndAlso Not PowerMillRobot.GlobalProperties.RTCP Then
                    If Not Functions.MoveA2A3ToPositonUsingLinkedMotion(Speed, TargetValue, Direction) Then
                        DisplayInformation(Translations.Translate("Axis limit reached"), True)
                        StopDynamicJog = True
                    End If
                Else
                    PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.Axis(Axis).Address, TargetValue)
                End If
            End If
            CurrentValue = TargetValue
            Application.DoEvents()
        Loop
        ' Restores the external-axis priorities captured before the first move.
        If GlobalVariables.Robot.IsARobot AndAlso LockExternalAxisWhileJogging Then
            Functions.SetExternalAxesPriority(ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12)
        End If
        ' Runs once after the loop, whether it ended at a limit or was stopped from outside.
        PowerMILLFun.ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Rotates the current tool frame about one axis of the named workplane, pivoting on the
    ''' workplane origin, so the tool point orbits that origin while its orientation turns. The step
    ''' is the rotary jog speed times the integer value of Direction; if Direction converts to -1, a
    ''' speed of 2 gives -2 per step. No limit check is made here.
    ''' </summary>
    Private Sub JogRotateAroundWorkplane(ByVal WorkplaneName As String, ByVal Axis As Enumerators.XYZ, ByVal Direction As Enumerators.Direction)
        GlobalVariables.GlobalStop = True
        SetCurrentPositionAsUndo()
        Dim Workplane As MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(WorkplaneName)
        Dim RotationVector As MathObjects.Vector = Nothing
        Dim Angle As Double
        Dim CurrentMatrix, NewMatrix As MathObjects.WorkplaneMatrix
        Dim CurrentPosition As PowerMILLSimuPoint
        Dim RobotPriority1, RobotPriority2, RobotPriority3, RobotPriority4, RobotPriority5, RobotPriority6 As MachineToolDefinition.enumRobotAxisPriority
        Dim ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12 As MachineToolDefinition.enumRobotAxisPriority
        ' An Axis outside X, Y and Z leaves RotationVector as Nothing.
        Select Case Axis
            Case Enumerators.XYZ.X
                RotationVector = Workplane.VectorX
            Case Enumerators.XYZ.Y
                RotationVector = Workplane.VectorY
            Case Enumerators.XYZ.Z
                RotationVector = Workplane.VectorZ
        End Select
        Angle = JogSpeed(Enumerators.AxisType.Rotary) * CInt(Direction)
        StopDynamicJog = False
        CurrentMatrix = New MathObjects.WorkplaneMatrix()
        NewMatrix = New MathObjects.WorkplaneMatrix()
        CurrentPosition = PowerMILLProject.CurrentRobotPosition(False)
        ' The frame is rebuilt from the current position: origin from X/Y/Z, tool axis from I/J/K
        ' and X direction from U/V/W.
        CurrentMatrix.Origin = New MathObjects.Point(CurrentPosition.X(True), CurrentPosition.Y(True), CurrentPosition.Z(True))
        CurrentMatrix.VectorZ = New MathObjects.Vector(CurrentPosition.I(False), CurrentPosition.J(False), CurrentPosition.K(False))
        CurrentMatrix.VectorX = New MathObjects.Vector(CurrentPosition.U(False), CurrentPosition.V(False), CurrentPosition.W(False))
        ' Rotation happens about Workplane.Origin, not about the tool point.
        NewMatrix = MathTools.RotateWorkplaneMatrix(CurrentMatrix, Workplane.Origin, RotationVector, Angle)
        If GlobalVariables.Robot.IsARobot Then
            ' Robot axes are set to high priority, with the replaced values kept in the six
            ' variables for the restore after the loop.
            Functions.SetRobotAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsHIGH, RobotPriority1, RobotPriority2, RobotPriority3, RobotPriority4, RobotPriority5, RobotPriority6)
            If LockExternalAxisWhileJogging Then
                Functions.SetExternalAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsSTATIC, ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12)
            End If
        End If
        ' Position, tool axis and X direction are all sent, so orientation is commanded along with
        ' the point.
        PowerMILLFun.GoToCartesianCoordinate(NewMatrix.Origin.X, NewMatrix.Origin.Y, NewMatrix.Origin.Z, NewMatrix.VectorZ.X, NewMatrix.VectorZ.Y, NewMatrix.VectorZ.Z, NewMatrix.VectorX.X, NewMatrix.VectorX.Y, NewMatrix.VectorX.Z)
        ' Each step rotates the last commanded frame, so the angle accumulates by Angle per
        ' iteration.
        CurrentMatrix = NewMatrix
        WaitForDynamicJog()
        Application.DoEvents()
        Do Until StopDynamicJog
            NewMatrix = MathTools.RotateWorkplaneMatrix(CurrentMatrix, Workplane.Origin, RotationVector, Angle)
            PowerMILLFun.GoToCartesianCoordinate(NewMatrix.Origin.X, NewMatrix.Origin.Y, NewMatrix.Origin.Z, NewMatrix.VectorZ.X, NewMatrix.VectorZ.Y, NewMatrix.VectorZ.Z, NewMatrix.VectorX.X, NewMatrix.VectorX.Y, NewMatrix.VectorX.Z)
            CurrentMatrix = NewMatrix
            Application.DoEvents()
        Loop
        If GlobalVariables.Robot.IsARobot Then
            Functions.SetRobotAxesPriority(RobotPriority1, RobotPriority2, RobotPriority3, RobotPriority4, RobotPriority5, RobotPriority6)
            If LockExternalAxisWhileJogging Then
                Functions.SetExternalAxesPriority(ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12)
            End If
        End If
        PowerMILLFun.ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Translates the tool point along one axis of the named workplane by the linear jog speed
    ''' times the integer value of Direction per step. Only X/Y/Z are computed and sent, so
    ''' orientation is not passed to the move. As with rotation, no limit check is made, and only
    ''' StopDynamicJog ends the loop.
    ''' </summary>
    Private Sub JogMoveAlongWorkplane(ByVal WorkplaneName As String, ByVal Axis As Enumerators.XYZ, ByVal Direction As Enumerators.Direction)
        GlobalVariables.GlobalStop = True
        SetCurrentPositionAsUndo()
        Dim Workplane As MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(WorkplaneName)
        Dim TranslationVector As MathObjects.Vector = Nothing
        Dim Distance As Double
        Dim CurrentPoint, NewPoint As MathObjects.Point
        Dim CurrentPosition As PowerMILLSimuPoint
        Dim RobotPriority1, RobotPriority2, RobotPriority3, RobotPriority4, RobotPriority5, RobotPriority6 As MachineToolDefinition.enumRobotAxisPriority
        Dim ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12 As MachineToolDefinition.enumRobotAxisPriority
        Select Case Axis
            Case Enumerators.XYZ.X
                TranslationVector = Workplane.VectorX
            Case Enumerators.XYZ.Y
                TranslationVector = Workplane.VectorY
            Case Enumerators.XYZ.Z
                TranslationVector = Workplane.VectorZ
        End Select
        Distance = JogSpeed(Enumerators.AxisType.Linear) * CInt(Direction)
        StopDynamicJog = False
        CurrentPosition = PowerMILLProject.CurrentRobotPosition(False)
        CurrentPoint = New MathObjects.Point(CurrentPosition.X(True), CurrentPosition.Y(True), CurrentPosition.Z(True))
        ' The step direction comes from the workplane's axis, not the tool's own frame.
        NewPoint = MathTools.TranslatePointAlongVector(CurrentPoint, TranslationVector, Distance)
        If GlobalVariables.Robot.IsARobot Then
            Functions.SetRobotAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsHIGH, RobotPriority1, RobotPriority2, RobotPriority3, RobotPriority4, RobotPriority5, RobotPriority6)
            If LockExternalAxisWhileJogging Then
                Functions.SetExternalAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsSTATIC, ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12)
            End If
        End If
        PowerMILLFun.GoToCartesianCoordinate(NewPoint.X, NewPoint.Y, NewPoint.Z)
        ' Later steps start from the commanded point, so distance accumulates by Distance per
        ' iteration.
        CurrentPoint = NewPoint
        WaitForDynamicJog()
        Application.DoEvents()
        Do Until StopDynamicJog
            NewPoint = MathTools.TranslatePointAlongVector(CurrentPoint, TranslationVector, Distance)
            PowerMILLFun.GoToCartesianCoordinate(NewPoint.X, NewPoint.Y, NewPoint.Z)
            CurrentPoint = NewPoint
            Application.DoEvents()
        Loop
        ' Restores the robot and external priorities saved before the first move, mirroring the
        ' conditions used when they were set.
        If GlobalVariables.Robot.IsARobot Then
            Functions.SetRobotAxesPriority(RobotPriority1, RobotPriority2, RobotPriority3, RobotPriority4, RobotPriority5, RobotPriority6)
            If LockExternalAxisWhileJogging Then
                Functions.SetExternalAxesPriority(ExtPriority1, ExtPriority2, ExtPriority3, ExtPriority4, ExtPriority5, ExtPriority6, ExtPriority7, ExtPriority8, ExtPriority9, ExtPriority10, ExtPriority11, ExtPriority12)
            End If
        End If
        PowerMILLFun.ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Blocks the calling thread for eleven 10 ms sleeps (0 To 10 inclusive), at least 110 ms,
    ''' without pumping messages, so no UI input is handled during the pause.
    ''' </summary>
    Private Sub WaitForDynamicJog()
        For Counter As Integer = 0 To 10
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Disposes designer components only when called with disposing True; the Finally makes sure
    ''' the base form is disposed even if components.Dispose throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
