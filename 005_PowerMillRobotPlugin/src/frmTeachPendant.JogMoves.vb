' Jog commands for the teach pendant form. Each jog method records the current robot position for
' undo, sets GlobalStop, and computes one step: a rotation or translation of the tool-centre point
' or of its orientation frame. It sends that step through GoToPowerMILLPoint, then calls
' WaitForDynamicJog. If StopDynamicJog is still False afterwards, the same step is repeated from a
' freshly read position, with Application.DoEvents pumping UI events between steps, and
' ExecuteCommonActionAfterJog runs once at the end. Table jogs work in the dynamic table
' coordinate system, tool jogs in the static robot coordinate system, and JogTCP hands each step
' to SimulateJog with temporary axis priorities.
Imports System.Windows.Forms
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MachineToolDefinition
Imports RobotSimulationLibrary.MathTools

Partial Friend Class frmTeachPendant

    Inherits System.Windows.Forms.Form

    Private PointJointString As String = "Point [J]"
    Private PointLinearString As String = "Point [L]"


    Private oToolTip As New ToolTip
    Private TeachMode As enumTeachMode = enumTeachMode.Edit
    Private ScreenBackColor As Color = Color.White
    ''' <summary>
    ''' Stop flag for the repeat loops of every jog method: True means no further steps. It starts
    ''' True, so no loop runs until a jog clears it.
    ''' </summary>
    Private StopDynamicJog As Boolean = True
    ''' <summary>
    ''' Starts at Speed3 until something else in the form changes it.
    ''' </summary>
    Private oCurrentJogSpeed As Enumerators.JogSpeed = Enumerators.JogSpeed.Speed3
    Private oCurrentScreen As enumScreen = enumScreen.Coordinates
    Private oCurrentlyTeachAndLearnActive As Boolean = False
    Private TeachAndLearnProgramHasChanged As Boolean = False
    Private oCurrentRobotSpace As RobotSpace = RobotSpace.Robot
    Private IsMovingUpDown As Boolean = False
    Private oCurrentMoveSelected As RobotMoveType = RobotMoveType.Joint
    Private oCurrentJOGDisplayed As Jog = Jog.TCPTool
    ''' <summary>
    ''' JogTCP reads LockExternalAxisWhileJogging rather than this field directly.
    ''' </summary>
    Friend oLockExternalAxisWhileJogging As Boolean = True


    Private oTraceOnWhileJogging As Boolean = False
    ''' <summary>
    ''' Starts empty, so no user workplane is named until one is assigned.
    ''' </summary>
    Private oUserJOGWorkplane As String = ""
    Private IsLoadingProgram As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every jog method calls this before its first step, so PowerMILLSimuPointOfUndoPosition holds
    ''' the position the jog started from.
    ''' </summary>
    Public Sub SetCurrentPositionAsUndo()
        PowerMILLSimuPointOfUndoPosition = PowerMILLProject.CurrentRobotPosition
    End Sub

#Region " JOG "

    Public Sub JogRotateTABLE(Axis As XYZ, Direction As Direction, Value As Double)
        ' RobotSpace.Robot selects the table-frame rotation. Every other space falls through to
        ' machine-tool space.
        If oCurrentRobotSpace = RobotSpace.Robot Then
            JogRotateTABLEAroundTable(Axis, Direction, Value)
        Else
            JogRotateTABLEInMachineToolSpace(Axis, Direction, Value)
        End If
    End Sub

    Public Sub JogMoveTABLE(Axis As XYZ, Direction As Direction, Value As Double)
        ' Same dispatch as JogRotateTABLE: only RobotSpace.Robot uses the table's own axes.
        If oCurrentRobotSpace = RobotSpace.Robot Then
            JogMoveTABLEAlongTable(Axis, Direction, Value)
        Else
            JogMoveTABLEInMachineToolSpace(Axis, Direction, Value)
        End If
    End Sub

    ''' <summary>
    ''' Rotates the orientation about the point's own frame in table coordinates. V1 comes from
    ''' U,V,W, V2 from I,J,K, and V3 is their vector product. Axis X turns about V1, Y about V3 and
    ''' Z about V2, each by the signed step Value * Direction. Unlike the other jog methods, this
    ''' one reads oCurrentPowerMILLSimuPoint rather than PowerMILLProject.CurrentRobotPosition.
    ''' </summary>
    Public Sub JogRotateTABLEAroundTable(Axis As XYZ, Direction As Direction, Value As Double)
        GlobalStop = True
        SetCurrentPositionAsUndo()
        ' Kept True during the first step. It is cleared only afterwards, so the repeat loop below
        ' starts only if nothing sets it back during WaitForDynamicJog or DoEvents.
        StopDynamicJog = True
        Dim PowerMILLSimuPoint As PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(oCurrentPowerMILLSimuPoint)
        Dim V1 As Vector
        Dim V2 As Vector
        Dim V3 As Vector
        V1 = New Vector(PowerMILLSimuPoint.U, PowerMILLSimuPoint.V, PowerMILLSimuPoint.W)
        V2 = New Vector(PowerMILLSimuPoint.I, PowerMILLSimuPoint.J, PowerMILLSimuPoint.K)
        ' With the usual cross product, V2=(0,0,1) and V1=(1,0,0) give V3=(0,1,0), the third axis
        ' of the frame.
        V3 = VectorProduct(V2, V1)
        Dim PowerMILLSimuPointJog As PowerMILLSimuPoint = New PowerMILLSimuPoint(PowerMILLSimuPoint)
        Dim Y1 As New Vector
        Dim Z1 As New Vector
        Select Case Axis
            Case XYZ.X
                ' Turning about V1 leaves Y1 equal to V1, so for axis X only Z1 actually changes.
                ' Likewise, for axis Z, Z1 stays equal to V2.
                Y1 = RotateAroundAxis(V1, New Point(0, 0, 0), V1, Value * Direction)
                Z1 = RotateAroundAxis(V2, New Point(0, 0, 0), V1, Value * Direction)
            Case XYZ.Y
                Y1 = RotateAroundAxis(V1, New Point(0, 0, 0), V3, Value * Direction)
                Z1 = RotateAroundAxis(V2, New Point(0, 0, 0), V3, Value * Direction)
            Case XYZ.Z
                Y1 = RotateAroundAxis(V1, New Point(0, 0, 0), V2, Value * Direction)
                Z1 = RotateAroundAxis(V2, New Point(0, 0, 0), V2, Value * Direction)
        End Select
        ' Nothing is passed in place of a position, so only the two orientation vectors are handed
        ' over, Z1 first and then Y1.
        PowerMILLSimuPointJog.UpdatePointWithNewTransformedTCPData(Nothing, Z1, Y1)
        GoToPowerMILLPoint(PowerMILLSimuPointJog, JogType.TABLE)
        StopDynamicJog = False
        ' The form stays in this method until the stop flag is set. Repeats happen only if the
        ' flag is still False once WaitForDynamicJog returns.
        WaitForDynamicJog()
        ' Everything runs on the UI thread, so pumping messages here is what lets an event handler
        ' set StopDynamicJog to True and end the loop.
        Application.DoEvents()
        While StopDynamicJog = False
            ' Each pass starts from the point as it is now, so every step adds a further Value *
            ' Direction to the previous one.
            PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(oCurrentPowerMILLSimuPoint)
            V1 = New Vector(PowerMILLSimuPoint.U, PowerMILLSimuPoint.V, PowerMILLSimuPoint.W)
            V2 = New Vector(PowerMILLSimuPoint.I, PowerMILLSimuPoint.J, PowerMILLSimuPoint.K)
            V3 = VectorProduct(V2, V1)
            PowerMILLSimuPointJog = New PowerMILLSimuPoint(PowerMILLSimuPoint)
            Select Case Axis
                Case XYZ.X
                    Y1 = RotateAroundAxis(V1, New Point(0, 0, 0), V1, Value * Direction)
                    Z1 = RotateAroundAxis(V2, New Point(0, 0, 0), V1, Value * Direction)
                Case XYZ.Y
                    Y1 = RotateAroundAxis(V1, New Point(0, 0, 0), V3, Value * Direction)
                    Z1 = RotateAroundAxis(V2, New Point(0, 0, 0), V3, Value * Direction)
                Case XYZ.Z
                    Y1 = RotateAroundAxis(V1, New Point(0, 0, 0), V2, Value * Direction)
                    Z1 = RotateAroundAxis(V2, New Point(0, 0, 0), V2, Value * Direction)
            End Select
            PowerMILLSimuPointJog.UpdatePointWithNewTransformedTCPData(Nothing, Z1, Y1)
            GoToPowerMILLPoint(PowerMILLSimuPointJog, JogType.TABLE)
            Application.DoEvents()
        End While
        ' Runs once, after the first step and any repeats.
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Translates the tool-centre point along the point's own axes in table coordinates: X along V1
    ''' (U,V,W), Y along V3, Z along V2 (I,J,K). For example, with point (100,0,50), V1=(1,0,0) and
    ''' a signed step of 2, axis X gives (102,0,50).
    ''' </summary>
    Public Sub JogMoveTABLEAlongTable(Axis As XYZ, Direction As Direction, Value As Double)
        GlobalStop = True
        SetCurrentPositionAsUndo()
        StopDynamicJog = True
        ' Despite its name, this variable holds the translated position.
        Dim RotationPoint As New Point
        Dim PowerMILLSimuPoint As PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
        Dim V1 As Vector
        Dim V2 As Vector
        Dim V3 As Vector
        V1 = New Vector(PowerMILLSimuPoint.U, PowerMILLSimuPoint.V, PowerMILLSimuPoint.W)
        V2 = New Vector(PowerMILLSimuPoint.I, PowerMILLSimuPoint.J, PowerMILLSimuPoint.K)
        V3 = VectorProduct(V2, V1)


        Select Case Axis
            Case XYZ.X
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), V1, Value * Direction)
            Case XYZ.Y
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), V3, Value * Direction)
            Case XYZ.Z
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), V2, Value * Direction)
        End Select
        ' Only the new position is passed here; no orientation vectors are given.
        PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
        GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TABLE)
        StopDynamicJog = False
        WaitForDynamicJog()
        Application.DoEvents()
        While StopDynamicJog = False
            ' The position is re-read from PowerMILLProject.CurrentRobotPosition each pass, so the
            ' steps accumulate along the frame axes current at that pass.
            PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
            V1 = New Vector(PowerMILLSimuPoint.U, PowerMILLSimuPoint.V, PowerMILLSimuPoint.W)
            V2 = New Vector(PowerMILLSimuPoint.I, PowerMILLSimuPoint.J, PowerMILLSimuPoint.K)
            V3 = VectorProduct(V2, V1)
            Select Case Axis
                Case XYZ.X
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), V1, Value * Direction)
                Case XYZ.Y
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), V3, Value * Direction)
                Case XYZ.Z
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), V2, Value * Direction)
            End Select
            PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
            GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TABLE)
            Application.DoEvents()
        End While
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Rotates the tool-centre position about the fixed coordinate axis named by Axis, in the
    ''' dynamic table coordinate system. It uses the RotateAroundAxis overload that takes an XYZ,
    ''' and only the rotated point is passed on.
    ''' </summary>
    Public Sub JogRotateTABLEInMachineToolSpace(Axis As XYZ, Direction As Direction, Value As Double)
        GlobalStop = True
        SetCurrentPositionAsUndo()
        StopDynamicJog = True
        Dim PowerMILLSimuPoint As PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
        ' The signed angle is Value * Direction. A Value of 0 still sends a move, to the unchanged
        ' point.
        Dim RotationPoint As Point = RotateAroundAxis(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), Axis, Value * Direction)
        PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
        GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TABLE)
        StopDynamicJog = False
        WaitForDynamicJog()
        Application.DoEvents()
        While StopDynamicJog = False
            PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
            RotationPoint = RotateAroundAxis(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), Axis, Value * Direction)
            PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
            GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TABLE)
            Application.DoEvents()
        End While
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Same as JogRotateTABLEInMachineToolSpace, but it works in the static robot coordinate system
    ''' and moves with JogType.TCP instead of JogType.TABLE.
    ''' </summary>
    Public Sub JogRotateTOOLInMachineToolSpace(Axis As XYZ, Direction As Direction, Value As Double)
        GlobalStop = True
        SetCurrentPositionAsUndo()
        StopDynamicJog = True
        Dim PowerMILLSimuPoint As PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInStaticRobotCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
        Dim RotationPoint As Point = RotateAroundAxis(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), Axis, Value * Direction)
        PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
        GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TCP)
        StopDynamicJog = False
        WaitForDynamicJog()
        Application.DoEvents()
        While StopDynamicJog = False
            PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInStaticRobotCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
            RotationPoint = RotateAroundAxis(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), Axis, Value * Direction)
            PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
            GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TCP)
            Application.DoEvents()
        End While
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Translates the tool-centre point along the fixed unit axes of the dynamic table coordinate
    ''' system. For example, axis Z with a signed step of 1 takes (10,20,30) to (10,20,31).
    ''' </summary>
    Public Sub JogMoveTABLEInMachineToolSpace(Axis As XYZ, Direction As Direction, Value As Double)
        GlobalStop = True
        SetCurrentPositionAsUndo()
        StopDynamicJog = True
        Dim PowerMILLSimuPoint As PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
        Dim RotationPoint As New Point
        ' An Axis value other than X, Y or Z leaves RotationPoint as a new default Point, which is
        ' then sent as the target.
        Select Case Axis
            Case XYZ.X
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(1, 0, 0), Value * Direction)
            Case XYZ.Y
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 1, 0), Value * Direction)
            Case XYZ.Z
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 0, 1), Value * Direction)
        End Select
        PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
        GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TABLE)
        StopDynamicJog = False
        WaitForDynamicJog()
        Application.DoEvents()
        While StopDynamicJog = False
            PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
            Select Case Axis
                Case XYZ.X
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(1, 0, 0), Value * Direction)
                Case XYZ.Y
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 1, 0), Value * Direction)
                Case XYZ.Z
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 0, 1), Value * Direction)
            End Select
            PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
            GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TABLE)
            Application.DoEvents()
        End While
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Same translation as JogMoveTABLEInMachineToolSpace, but in the static robot coordinate
    ''' system and moved with JogType.TCP.
    ''' </summary>
    Public Sub JogMoveTOOLInMachineToolSpace(Axis As XYZ, Direction As Direction, Value As Double)
        GlobalStop = True
        SetCurrentPositionAsUndo()
        StopDynamicJog = True
        Dim PowerMILLSimuPoint As PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInStaticRobotCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
        Dim RotationPoint As New Point
        Select Case Axis
            Case XYZ.X
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(1, 0, 0), Value * Direction)
            Case XYZ.Y
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 1, 0), Value * Direction)
            Case XYZ.Z
                RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 0, 1), Value * Direction)
        End Select
        PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
        GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TCP)
        StopDynamicJog = False
        WaitForDynamicJog()
        Application.DoEvents()
        While StopDynamicJog = False
            PowerMILLSimuPoint = PowerMILLFun.TransformPowerMILLPointInStaticRobotCoordinateSystem(PowerMILLProject.CurrentRobotPosition)
            Select Case Axis
                Case XYZ.X
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(1, 0, 0), Value * Direction)
                Case XYZ.Y
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 1, 0), Value * Direction)
                Case XYZ.Z
                    RotationPoint = TranslatePointAlongVector(New Point(PowerMILLSimuPoint.X, PowerMILLSimuPoint.Y, PowerMILLSimuPoint.Z), New Vector(0, 0, 1), Value * Direction)
            End Select
            PowerMILLSimuPoint.UpdatePointWithNewTransformedTCPData(RotationPoint)
            GoToPowerMILLPoint(PowerMILLSimuPoint, JogType.TCP)
            Application.DoEvents()
        End While
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' Jogs through SimulateJog, via DoJog, rather than by building a PowerMILLSimuPoint here.
    ''' PowerMill dialogs and messages are switched off around the whole jog. For a robot, axis
    ''' priorities are changed for the jog and restored after the loop.
    ''' </summary>
    Public Sub JogTCP(oDirection As JogDirection, Value As Double)


        GlobalStop = True
        SetCurrentPositionAsUndo()
        StopDynamicJog = True
        Pmill.DialogsAndMessagesOFF(True, False)

        ' These locals are what SetRobotAxesPriority and SetExternalAxesPriority apply after the
        ' loop, so they must carry their values from the Same-priority calls below through to the
        ' end.
        Dim AxesPriority1, AxesPriority2, AxesPriority3, AxesPriority4, AxesPriority5, AxesPriority6 As enumRobotAxisPriority
        Dim ExternalAxesPriority1, ExternalAxesPriority2, ExternalAxesPriority3, ExternalAxesPriority4, ExternalAxesPriority5,
        ExternalAxesPriority6, ExternalAxesPriority7, ExternalAxesPriority8, ExternalAxesPriority9, ExternalAxesPriority10, ExternalAxesPriority11, ExternalAxesPriority12 As enumRobotAxisPriority
        If Robot.IsARobot Then
            ' Gives all six robot axes HIGH priority for the duration of the jog.
            SetRobotAxesSamePriority(enumRobotAxisPriority.IsHIGH, AxesPriority1, AxesPriority2, AxesPriority3, AxesPriority4, AxesPriority5, AxesPriority6)
            ' When external axes are locked, all twelve are set to STATIC so that jogging moves
            ' only the robot axes.
            If LockExternalAxisWhileJogging Then SetExternalAxesSamePriority(enumRobotAxisPriority.IsSTATIC, ExternalAxesPriority1, ExternalAxesPriority2, ExternalAxesPriority3, ExternalAxesPriority4, ExternalAxesPriority5, ExternalAxesPriority6, ExternalAxesPriority7, ExternalAxesPriority8, ExternalAxesPriority9, ExternalAxesPriority10, ExternalAxesPriority11, ExternalAxesPriority12)
        End If
        ' The first step happens before StopDynamicJog is cleared, matching the other jog methods.
        DoJog(oDirection, Value)
        StopDynamicJog = False
        WaitForDynamicJog()
        Application.DoEvents()
        While StopDynamicJog = False
            DoJog(oDirection, Value)
            Application.DoEvents()
        End While
        ' Restores priorities only in the same Robot.IsARobot case that changed them.
        ' LockExternalAxisWhileJogging is read again at this point.
        If Robot.IsARobot Then
            SetRobotAxesPriority(AxesPriority1, AxesPriority2, AxesPriority3, AxesPriority4, AxesPriority5, AxesPriority6)
            If LockExternalAxisWhileJogging Then SetExternalAxesPriority(ExternalAxesPriority1, ExternalAxesPriority2, ExternalAxesPriority3, ExternalAxesPriority4,
                                                                         ExternalAxesPriority5, ExternalAxesPriority6, ExternalAxesPriority7, ExternalAxesPriority8,
                                                                         ExternalAxesPriority9, ExternalAxesPriority10, ExternalAxesPriority11, ExternalAxesPriority12)
        End If
        ' Dialogs are turned back on only after priorities are restored, pairing with
        ' DialogsAndMessagesOFF at the start.
        Pmill.DialogsAndMessagesON(True, False)
        ExecuteCommonActionAfterJog()
    End Sub

    ''' <summary>
    ''' A Value of 0 skips SimulateJog entirely. Any exception from SimulateJog is caught and
    ''' dropped, so the loop in JogTCP keeps stepping until StopDynamicJog is set.
    ''' </summary>
    Private Sub DoJog(ByVal oJogType As JogDirection, Value As Double)
        Try
            If Value <> 0 Then SimulateJog(oJogType, Value)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
