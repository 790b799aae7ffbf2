Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

#Region "Position"

    ''' <summary>
    ''' One handler serves all seven Cartesian boxes, and any Enter reads every box, not only the
    ''' one just edited. The target therefore combines all current screen values. ForceEvaluate on
    ''' the sender runs first so that the edited box's Value reflects what was just typed before
    ''' anything reads it.
    ''' </summary>
    Private Sub TxtCoordPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCoordPositionZ.KeyDown, TxtCoordPositionY.KeyDown, TxtCoordPositionX.KeyDown, TxtCoordPositionR1.KeyDown, TxtCoordPositionR2.KeyDown, TxtCoordPositionR3.KeyDown, TxtCoordPositionR4.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            DirectCast(sender, TextBoxEx).ForceEvaluate()

            ' The undo position is stored before GlobalStop is cleared and before any transform is
            ' done, so it captures the pose as it was before this jog.
            SetCurrentPositionAsUndo()
            DisplayInformation("")
            GlobalStop = False

            Dim oRootProgramWorkplaneMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = oMatrix
            Dim oPowerMILLWorkplaneMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(PowerMILLProject.ActiveWorkplaneName) 'Position screen are given in the active coordinate system

            Dim oOPointTransform As RobotSimulationLibrary.MathObjects.Point = RobotSimulationLibrary.MathTools.GetPointInNewCoordinateSystem(New RobotSimulationLibrary.MathObjects.Point(TxtCoordPositionX.Value, TxtCoordPositionY.Value, TxtCoordPositionZ.Value), oRootProgramWorkplaneMatrix, oPowerMILLWorkplaneMatrix)

            Dim R1 As Double = TxtCoordPositionR1.Value
            Dim R2 As Double = TxtCoordPositionR2.Value
            Dim R3 As Double = TxtCoordPositionR3.Value
            Dim R4 As Double = TxtCoordPositionR4.Value

            ' This chooses how R1..R4 build the rotation. Under the Robot convention setting, the
            ' controller's tool data convention decides. Otherwise R1..R3 are always read as XYZ
            ' extrinsic Euler angles and R4 is ignored.
            Dim oFinalRotationMatrix3x3 As RobotSimulationLibrary.MathObjects.Matrix3x3
            If GlobalVariables.oAppConfig.TeachPendantRotaryConvention = Enums.RotaryConvention.Robot Then
                'We get the tool data convention obtained from the controller
                If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Euler Then
                    ' In the Euler branch the robot's own point-definition Euler convention is
                    ' used, and this matrix is inverted only once, at the common inversion after
                    ' the If block.
                    oFinalRotationMatrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(R1, R2, R3, GlobalVariables.Robot.PointDefinitionEulerConvention)
                ElseIf GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                    Dim oAxisAngle As New RobotSimulationLibrary.MathObjects.Vector(R1, R2, R3)
                    ' A zero-length vector gives no rotation axis, so (0,0,0) is replaced by
                    ' (0.0001,0.0001,0.0001). Its length is about 0.00017, so the result is a
                    ' near-zero rotation rather than an undefined one.
                    If RobotSimulationLibrary.MathTools.GetNormOfVector(oAxisAngle) = 0 Then oAxisAngle = New RobotSimulationLibrary.MathObjects.Vector(0.0001, 0.0001, 0.0001)
                    oFinalRotationMatrix3x3 = RobotSimulationLibrary.MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(New RobotSimulationLibrary.MathObjects.AxisAngle3(oAxisAngle))
                    ' This inversion is followed by the common inversion after the If block, so
                    ' the axis-angle matrix goes through two inversions in total.
                    oFinalRotationMatrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oFinalRotationMatrix3x3)
                ElseIf GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.QUATERNION Then
                    ' A quaternion of all zeros is not a rotation. Setting R1 to 1 makes it
                    ' (1,0,0,0) in constructor order, and this changed R1 is also what the debug
                    ' message below prints.
                    If R1 = 0 And R2 = 0 And R3 = 0 And R4 = 0 Then 'This prevent to have unknown matrix (0,0,0,0)
                        R1 = 1
                    End If
                    Dim oQuatMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromQuaternion(New RobotSimulationLibrary.MathObjects.Quaternion(R1, R2, R3, R4))
                    ' The quaternion matrix is inverted, broken into XYZ extrinsic Euler angles
                    ' and rebuilt from them, then inverted again at the common step. Like
                    ' axis-angle, it therefore passes through two inversions.
                    oQuatMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oQuatMatrix)
                    Dim oEuler As RobotSimulationLibrary.MathObjects.EulerAngle = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.X_Y_Z_EXTRINSIC, oQuatMatrix, True)
                    ' The angles returned by GetEulerAngles are scaled by 180/π before being fed
                    ' back to GetMatrix3x3FromEulerAngles. For example, 1.5708 becomes about 90.
                    oEuler.R1 = oEuler.R1 * 180 / Math.PI
                    oEuler.R2 = oEuler.R2 * 180 / Math.PI
                    oEuler.R3 = oEuler.R3 * 180 / Math.PI
                    oFinalRotationMatrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(oEuler.R1, oEuler.R2, oEuler.R3, RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.X_Y_Z_EXTRINSIC)
                Else
                    ' Any other controller convention stops the jog here, after the undo position
                    ' was saved but before any move is made.
                    Throw New Exception("Teach Pendant => Unsupported rotary convention")
                End If
            Else
                ' When the setting is not Robot, the angles bypass the controller convention
                ' entirely and use XYZ extrinsic, the same convention used to rebuild quaternions
                ' above.
                oFinalRotationMatrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(R1, R2, R3, RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.X_Y_Z_EXTRINSIC)
            End If
            ' This common inversion is applied to whichever matrix the branches produced.
            oFinalRotationMatrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oFinalRotationMatrix3x3)
            ' Logs the angles actually used and the three matrix vectors, one per line. The
            ' convention text printed is the robot's Euler convention, even when a different
            ' branch built the matrix.
            GlobalVariables.oDEBUG.AddMessage("MATRIX FROM ANGLES " & R1 & "  " & R2 & "  " & R3 & "  " & R4 & "  " & GlobalVariables.Robot.PointDefinitionEulerConvention.ToString & Environment.NewLine & oFinalRotationMatrix3x3.VectorX.X & "    " & oFinalRotationMatrix3x3.VectorX.Y & "    " & oFinalRotationMatrix3x3.VectorX.Z & Environment.NewLine & oFinalRotationMatrix3x3.VectorY.X & "    " & oFinalRotationMatrix3x3.VectorY.Y & "    " & oFinalRotationMatrix3x3.VectorY.Z & Environment.NewLine & oFinalRotationMatrix3x3.VectorZ.X & "    " & oFinalRotationMatrix3x3.VectorZ.Y & "    " & oFinalRotationMatrix3x3.VectorZ.Z, frmDEBUG.EnumDebugType.IsOther)

            Dim oKVectorTransform As RobotSimulationLibrary.MathObjects.Vector = RobotSimulationLibrary.MathTools.GetVectorInNewCoordinateSystem(New RobotSimulationLibrary.MathObjects.Vector(oFinalRotationMatrix3x3.VectorZ.X, oFinalRotationMatrix3x3.VectorZ.Y, oFinalRotationMatrix3x3.VectorZ.Z), oRootProgramWorkplaneMatrix, oPowerMILLWorkplaneMatrix)
            Dim oIVectorTransform As RobotSimulationLibrary.MathObjects.Vector = RobotSimulationLibrary.MathTools.GetVectorInNewCoordinateSystem(New RobotSimulationLibrary.MathObjects.Vector(oFinalRotationMatrix3x3.VectorX.X, oFinalRotationMatrix3x3.VectorX.Y, oFinalRotationMatrix3x3.VectorX.Z), oRootProgramWorkplaneMatrix, oPowerMILLWorkplaneMatrix)

            Dim oSimuPointClicked As RobotSimulationLibrary.PowerMILLSimuPoint = New RobotSimulationLibrary.PowerMILLSimuPoint(oCurrentPowerMILLSimuPoint)
            oSimuPointClicked.UpdatePointWithNewTransformedTCPData(oOPointTransform, oKVectorTransform, oIVectorTransform)
            ' A second point, constructed from the current point, serves as the reference. In HEAD
            ' and TABLE modes only this reference is transformed, into the static robot or the
            ' dynamic table coordinate system, while the target stays in the workplane frame.
            Dim oSimuHeadPoint As New RobotSimulationLibrary.PowerMILLSimuPoint(oCurrentPowerMILLSimuPoint)
            If JogCoordinateSystem = Jog.HEAD Then
                oSimuHeadPoint = PowerMILLFun.TransformPowerMILLPointInStaticRobotCoordinateSystem(oSimuHeadPoint)
            ElseIf JogCoordinateSystem = Jog.TABLE Then
                oSimuHeadPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(oSimuHeadPoint)
            Else
                ' In TCP mode, both the reference and the target go through
                ' TransformPowerMILLPointUsingPRIPostSettings only when a post-processor exists
                ' and its multiaxis transform is enabled; otherwise both stay as built. For each
                ' point the flag is set False before the call and True on the returned point.
                If Not GlobalVariables.Robot.PostProcessor Is Nothing AndAlso GlobalVariables.Robot.PostProcessor.MultiaxisCoordinateTransform.IsEnabled Then
                    oSimuHeadPoint.IsTransformPowerMILLPointUsingPRIPostSettings = False
                    oSimuHeadPoint = RobotSimulationLibrary.PowerMILLSimuPointTransform.TransformPowerMILLPointUsingPRIPostSettings(GlobalVariables.Robot, oSimuHeadPoint, True)
                    oSimuHeadPoint.IsTransformPowerMILLPointUsingPRIPostSettings = True

                    oSimuPointClicked.IsTransformPowerMILLPointUsingPRIPostSettings = False
                    oSimuPointClicked = RobotSimulationLibrary.PowerMILLSimuPointTransform.TransformPowerMILLPointUsingPRIPostSettings(GlobalVariables.Robot, oSimuPointClicked, True)
                    oSimuPointClicked.IsTransformPowerMILLPointUsingPRIPostSettings = True
                End If
            End If

            ' Logs the target point, not the reference, as text.
            GlobalVariables.oDEBUG.AddMessage("PowerMILLSimuPoint using TCP created: " & oSimuPointClicked.TextLine(False), frmDEBUG.EnumDebugType.IsOther)

            'Adjust the priority of the robot axes
            Dim PriorityOfA1 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfA2 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfA3 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfA4 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfA5 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfA6 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE1 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE2 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE3 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE4 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE5 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE6 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE7 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE8 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE9 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE10 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE11 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            Dim PriorityOfE12 As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
            ' The PriorityOf variables are passed to the same-priority setters before the move and
            ' then, unchanged in this method, to SetRobotAxesPriority and SetExternalAxesPriority
            ' after it. For a robot, the six main axes are set to high priority, and the external
            ' axes are set to low only when LockExternalAxisWhileJogging is set. For other
            ' machines no priority call is made.
            If GlobalVariables.Robot.IsARobot Then
                SetRobotAxesSamePriority(RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsHIGH, PriorityOfA1, PriorityOfA2, PriorityOfA3, PriorityOfA4, PriorityOfA5, PriorityOfA6)
                If LockExternalAxisWhileJogging Then
                    SetExternalAxesSamePriority(RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsLOW, PriorityOfE1, PriorityOfE2, PriorityOfE3, PriorityOfE4, PriorityOfE5, PriorityOfE6, PriorityOfE7, PriorityOfE8, PriorityOfE9, PriorityOfE10, PriorityOfE11, PriorityOfE12)
                End If
            End If

            ' Dialogs and messages are switched off only around GoToPowerMILLPoint, and they are
            ' switched back on before the priorities are restored.
            GlobalVariables.Pmill.DialogsAndMessagesOFF()
            Dim MovingIsOK As Boolean = True
            ' The jog type sent to GoToPowerMILLPoint follows JogCoordinateSystem, matching the
            ' reference transform chosen above. Both the linear and the joint smoothing values are
            ' passed every time.
            If JogCoordinateSystem = Jog.HEAD Then
                MovingIsOK = PowerMILLFun.GoToPowerMILLPoint(oSimuPointClicked, oSimuHeadPoint, RobotSimulationLibrary.Enumerators.JogType.HEAD, JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Linear), JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Joint))
            ElseIf JogCoordinateSystem = Jog.TABLE Then
                MovingIsOK = PowerMILLFun.GoToPowerMILLPoint(oSimuPointClicked, oSimuHeadPoint, RobotSimulationLibrary.Enumerators.JogType.TABLE, JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Linear), JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Joint))
            Else
                MovingIsOK = PowerMILLFun.GoToPowerMILLPoint(oSimuPointClicked, oSimuHeadPoint, RobotSimulationLibrary.Enumerators.JogType.TCP, JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Linear), JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Joint))
            End If
            GlobalVariables.Pmill.DialogsAndMessagesON()

            ' The same two conditions are tested again, so only the priorities changed above are
            ' handed back.
            If GlobalVariables.Robot.IsARobot Then
                SetRobotAxesPriority(PriorityOfA1, PriorityOfA2, PriorityOfA3, PriorityOfA4, PriorityOfA5, PriorityOfA6)
                If LockExternalAxisWhileJogging Then
                    SetExternalAxesPriority(PriorityOfE1, PriorityOfE2, PriorityOfE3, PriorityOfE4, PriorityOfE5, PriorityOfE6, PriorityOfE7, PriorityOfE8, PriorityOfE9, PriorityOfE10, PriorityOfE11, PriorityOfE12)
                End If
            End If

            ' Here the move result is shown before ExecuteCommonActionAfterJog runs; the joint
            ' path runs them in the opposite order.
            DisplayMovingInformation(MovingIsOK)

            PowerMILLFun.ExecuteCommonActionAfterJog()
        End If
    End Sub

#End Region

#Region "Rotary"

    ''' <summary>
    ''' Each joint handler checks only its own axis limits, yet MoveToScreenJointAngles then reads
    ''' every joint box. Declining the prompt calls UpdateTeachPendantDisplay(Nothing), which
    ''' refreshes the boxes, and no move is made.
    ''' </summary>
    Private Sub TxtA1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtA1.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtA1.ForceEvaluate()
            If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.A1, TxtA1.Value) = True Then
                MoveToScreenJointAngles()
            Else
                UpdateTeachPendantDisplay(Nothing)
            End If
        End If
    End Sub

    Private Sub TxtA2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtA2.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtA2.ForceEvaluate()
            If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.A2, TxtA2.Value) = True Then
                MoveToScreenJointAngles()
            Else
                UpdateTeachPendantDisplay(Nothing)
            End If
        End If
    End Sub

    Private Sub TxtA3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtA3.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtA3.ForceEvaluate()
            If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.A3, TxtA3.Value) = True Then
                MoveToScreenJointAngles()
            Else
                UpdateTeachPendantDisplay(Nothing)
            End If
        End If
    End Sub

    Private Sub TxtA4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtA4.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtA4.ForceEvaluate()
            If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.A4, TxtA4.Value) = True Then
                MoveToScreenJointAngles()
            Else
                UpdateTeachPendantDisplay(Nothing)
            End If
        End If
    End Sub

    Private Sub TxtA5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtA5.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtA5.ForceEvaluate()
            If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.A5, TxtA5.Value) = True Then
                MoveToScreenJointAngles()
            Else
                UpdateTeachPendantDisplay(Nothing)
            End If
        End If
    End Sub

    Private Sub TxtA6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtA6.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtA6.ForceEvaluate()
            If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.A6, TxtA6.Value) = True Then
                MoveToScreenJointAngles()
            Else
                UpdateTeachPendantDisplay(Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The six external boxes are shared. With RadDisplayE1E6 checked this box is E1, otherwise it
    ''' is E7, and the limit check uses whichever axis it stands for.
    ''' </summary>
    Private Sub TxtE1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtE1E7.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtE1E7.ForceEvaluate()
            If RadDisplayE1E6.Checked = True Then
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E1, TxtE1E7.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            Else
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E7, TxtE1E7.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as the E1/E7 box: the radio state picks E2 or E8 for the limit check.
    ''' </summary>
    Private Sub TxtE2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtE2E8.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtE2E8.ForceEvaluate()
            If RadDisplayE1E6.Checked = True Then
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E2, TxtE2E8.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            Else
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E8, TxtE2E8.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub TxtE3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtE3E9.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtE3E9.ForceEvaluate()
            If RadDisplayE1E6.Checked = True Then
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E3, TxtE3E9.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            Else
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E9, TxtE3E9.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub TxtE4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtE4E10.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtE4E10.ForceEvaluate()
            If RadDisplayE1E6.Checked = True Then
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E4, TxtE4E10.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            Else
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E10, TxtE4E10.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub TxtE5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtE5E11.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtE5E11.ForceEvaluate()
            If RadDisplayE1E6.Checked = True Then
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E5, TxtE5E11.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            Else
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E11, TxtE5E11.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub TxtE6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtE6E12.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            TxtE6E12.ForceEvaluate()
            If RadDisplayE1E6.Checked = True Then
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E6, TxtE6E12.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            Else
                If IsUserOkToContinueToJointMoves(GlobalVariables.Robot.E12, TxtE6E12.Value) = True Then
                    MoveToScreenJointAngles()
                Else
                    UpdateTeachPendantDisplay(Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both limits are inclusive, so a value equal to Min or Max passes without a prompt. Example:
    ''' with Min -170 and Max 170, entering 175 shows the Yes/No prompt. Yes returns True and lets
    ''' the out-of-range move go ahead, and No returns False.
    ''' </summary>
    Private Function IsUserOkToContinueToJointMoves(ByVal Axis As RobotSimulationLibrary.MachineToolDefinition.MachineAxis, ByVal Value As Double) As Boolean
        'This function checks if the value entered belongs to the given joint movement interval.
        'Robot and External movements routines
        Dim ApplyJointMoves As Boolean

        If ((Value < Axis.Min Or Value > Axis.Max)) Then
            If MessageBox.Show(Translations.Translate("This value is out of the axis limits") & Environment.NewLine & Environment.NewLine & "    MIN = " & Axis.Min & "    MAX = " & Axis.Max & Environment.NewLine & Environment.NewLine & Translations.Translate("Do you want to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                ApplyJointMoves = False
            Else
                ApplyJointMoves = True
            End If
        Else
            'the value entered is OK
            ApplyJointMoves = True
        End If

        IsUserOkToContinueToJointMoves = ApplyJointMoves
    End Function

    ''' <summary>
    ''' Builds a text point of address-plus-value pairs for every existing axis and moves to it as a
    ''' joint jog, with the current simulated point as the reference.
    ''' </summary>
    Private Sub MoveToScreenJointAngles()
        'Robot and external axes moves
        'We save the current position in case we want do an undo
        SetCurrentPositionAsUndo()

        DisplayInformation("")
        GlobalVariables.GlobalStop = False

        Dim oProgramText As String = ""
        ' An axis whose Exists is False adds nothing, so the text holds only axes the machine has.
        ' Each pair ends with a space.
        If GlobalVariables.Robot.A1.Exists Then oProgramText &= GlobalVariables.Robot.A1.Address & TxtA1.Value.ToString & " "
        If GlobalVariables.Robot.A2.Exists Then oProgramText &= GlobalVariables.Robot.A2.Address & TxtA2.Value.ToString & " "
        If GlobalVariables.Robot.A3.Exists Then
            Dim ValueOfA3 As Double = 0
            ' With linked A2/A3 motion, the A3 box is converted before use as A3 - A2 * direction
            ' * -1. Example: with direction 1, A2 = 30 and A3 = 10, the result is 10 - (30 * 1 *
            ' -1) = 40.
            If GlobalVariables.Robot.Configuration.LinkedMotionA2A3 Then
                ValueOfA3 = (TxtA3.Value - (TxtA2.Value * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot) * -1))
            Else
                ValueOfA3 = TxtA3.Value
            End If
            oProgramText &= GlobalVariables.Robot.A3.Address & ValueOfA3.ToString & " "
        End If
        If GlobalVariables.Robot.A4.Exists Then oProgramText &= GlobalVariables.Robot.A4.Address & TxtA4.Value.ToString & " "
        If GlobalVariables.Robot.A5.Exists Then oProgramText &= GlobalVariables.Robot.A5.Address & TxtA5.Value.ToString & " "
        If GlobalVariables.Robot.A6.Exists Then oProgramText &= GlobalVariables.Robot.A6.Address & TxtA6.Value.ToString & " "

        'External Axis which are displayed are into file display
        If RadDisplayE1E6.Checked = True Then
            ' Only the six external axes shown on screen come from the boxes. The other six are
            ' taken from PowerMILLProject.CurrentRobotPosition, so they keep their present values.
            If GlobalVariables.Robot.E1.Exists Then oProgramText &= GlobalVariables.Robot.E1.Address & TxtE1E7.Value.ToString & " "
            If GlobalVariables.Robot.E2.Exists Then oProgramText &= GlobalVariables.Robot.E2.Address & TxtE2E8.Value.ToString & " "
            If GlobalVariables.Robot.E3.Exists Then oProgramText &= GlobalVariables.Robot.E3.Address & TxtE3E9.Value.ToString & " "
            If GlobalVariables.Robot.E4.Exists Then oProgramText &= GlobalVariables.Robot.E4.Address & TxtE4E10.Value.ToString & " "
            If GlobalVariables.Robot.E5.Exists Then oProgramText &= GlobalVariables.Robot.E5.Address & TxtE5E11.Value.ToString & " "
            If GlobalVariables.Robot.E6.Exists Then oProgramText &= GlobalVariables.Robot.E6.Address & TxtE6E12.Value.ToString & " "

            If GlobalVariables.Robot.E7.Exists Then oProgramText &= GlobalVariables.Robot.E7.Address & (PowerMILLProject.CurrentRobotPosition.E7).ToString & " "
            If GlobalVariables.Robot.E8.Exists Then oProgramText &= GlobalVariables.Robot.E8.Address & (PowerMILLProject.CurrentRobotPosition.E8).ToString & " "
            If GlobalVariables.Robot.E9.Exists Then oProgramText &= GlobalVariables.Robot.E9.Address & (PowerMILLProject.CurrentRobotPosition.E9).ToString & " "
            If GlobalVariables.Robot.E10.Exists Then oProgramText &= GlobalVariables.Robot.E10.Address & (PowerMILLProject.CurrentRobotPosition.E10).ToString & " "
            If GlobalVariables.Robot.E11.Exists Then oProgramText &= GlobalVariables.Robot.E11.Address & (PowerMILLProject.CurrentRobotPosition.E11).ToString & " "
            If GlobalVariables.Robot.E12.Exists Then oProgramText &= GlobalVariables.Robot.E12.Address & (PowerMILLProject.CurrentRobotPosition.E12).ToString & " "
        Else
            ' This mirrors the case above: E1..E6 keep their current values and the boxes supply
            ' E7..E12.
            If GlobalVariables.Robot.E1.Exists Then oProgramText &= GlobalVariables.Robot.E1.Address & (PowerMILLProject.CurrentRobotPosition.E1).ToString & " "
            If GlobalVariables.Robot.E2.Exists Then oProgramText &= GlobalVariables.Robot.E2.Address & (PowerMILLProject.CurrentRobotPosition.E2).ToString & " "
            If GlobalVariables.Robot.E3.Exists Then oProgramText &= GlobalVariables.Robot.E3.Address & (PowerMILLProject.CurrentRobotPosition.E3).ToString & " "
            If GlobalVariables.Robot.E4.Exists Then oProgramText &= GlobalVariables.Robot.E4.Address & (PowerMILLProject.CurrentRobotPosition.E4).ToString & " "
            If GlobalVariables.Robot.E5.Exists Then oProgramText &= GlobalVariables.Robot.E5.Address & (PowerMILLProject.CurrentRobotPosition.E5).ToString & " "
            If GlobalVariables.Robot.E6.Exists Then oProgramText &= GlobalVariables.Robot.E6.Address & (PowerMILLProject.CurrentRobotPosition.E6).ToString & " "

            If GlobalVariables.Robot.E7.Exists Then oProgramText &= GlobalVariables.Robot.E7.Address & TxtE1E7.Value.ToString & " "
            If GlobalVariables.Robot.E8.Exists Then oProgramText &= GlobalVariables.Robot.E8.Address & TxtE2E8.Value.ToString & " "
            If GlobalVariables.Robot.E9.Exists Then oProgramText &= GlobalVariables.Robot.E9.Address & TxtE3E9.Value.ToString & " "
            If GlobalVariables.Robot.E10.Exists Then oProgramText &= GlobalVariables.Robot.E10.Address & TxtE4E10.Value.ToString & " "
            If GlobalVariables.Robot.E11.Exists Then oProgramText &= GlobalVariables.Robot.E11.Address & TxtE5E11.Value.ToString & " "
            If GlobalVariables.Robot.E12.Exists Then oProgramText &= GlobalVariables.Robot.E12.Address & TxtE6E12.Value.ToString & " "
        End If

        'Same option than orientation, then the record format is added too
        oProgramText = oProgramText.Trim().Replace(",", ".") & " (0,0,0,0,0,1,1,0,0)"

        ' The text built above is trimmed, which drops the last space. Commas are turned into dots
        ' because Double.ToString can write a comma decimal separator under some cultures, so 12,5
        ' becomes 12.5; a comma in an axis address would change too. The fixed suffix in
        ' parentheses is added after that replacement, so its commas stay. The point is then
        ' parsed from this text with oMatrix and the current point.
        Dim oPowerMillSimuPointToMove As RobotSimulationLibrary.PowerMILLSimuPoint = New RobotSimulationLibrary.PowerMILLSimuPoint(oProgramText, oMatrix, oCurrentPowerMILLSimuPoint, False)

        'Robot and external axis moves
        GlobalVariables.Pmill.DialogsAndMessagesOFF()

        ' The current point itself is the reference here. JOINT is the jog type, and both
        ' smoothing values are passed as in the Cartesian path.
        Dim MovingIsOK As Boolean = PowerMILLFun.GoToPowerMILLPoint(oPowerMillSimuPointToMove, oCurrentPowerMILLSimuPoint, RobotSimulationLibrary.Enumerators.JogType.JOINT, JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Linear), JogSpeedSmoothing(RobotSimulationLibrary.Enumerators.RobotMoveType.Joint))
        GlobalVariables.Pmill.DialogsAndMessagesON()
        ' ExecuteCommonActionAfterJog runs before the move result is displayed.
        PowerMILLFun.ExecuteCommonActionAfterJog()

        DisplayMovingInformation(MovingIsOK)
    End Sub

#End Region

    Private Sub TSRTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSRTCP.Click
        ' Only flips the global RTCP flag; nothing on the form is refreshed here.
        PowerMillRobot.GlobalProperties.RTCP = Not PowerMillRobot.GlobalProperties.RTCP
    End Sub

    Private Sub TxtFeedrate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFeedrate.KeyDown
        ' The point count is checked on every key press, but only Enter writes. The typed feedrate
        ' goes to the point selected in ListPoints, and TeachAndLearnProgramHasChanged marks the
        ' program as modified.
        If (oTLMemory.Points.Count >= 1) Then
            If (e.KeyCode = Keys.Enter) Then
                oTLMemory.Points(ListPoints.SelectedIndex).Feedrate = TxtFeedrate.Value
                TeachAndLearnProgramHasChanged = True
            End If
        End If
    End Sub

    Private Sub TSSpaceBall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSSpaceBall.Click
        DisplaySpaceMouseSettingForm()
    End Sub

#Region "External axis display"

    ''' <summary>
    ''' Handles both radio buttons. The labels are renamed first, then the values are redisplayed
    ''' for the newly chosen axes, then the available external axes are shown.
    ''' </summary>
    Private Sub RadDisplayE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadDisplayE1E6.CheckedChanged, RadDisplayE7E12.CheckedChanged
        'The labels are updated
        SetExternalAxisJointNaming()
        UpdateTeachPendantDisplay(Nothing)
        DislpayAvailableExternalAxis()
    End Sub

#End Region

    Private Sub ButPPAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPPAdd.Click
        ' Looks up the segment and the distance along it on the active toolpath from the robot's
        ' current X, Y and Z. If no valid segment is found, the input form does not open.
        Dim ActiveToolpathSegmentInfo As PowerMillRobotPlugin.PowerMILLFun.PointParameters.ToolpathSegmentInfo = PowerMILLFun.PointParameters.GetSegmentInfoFromCartesianCoordinates(PowerMILLProject.ActiveToolpathName, PowerMILLProject.CurrentRobotPosition.X, PowerMILLProject.CurrentRobotPosition.Y, PowerMILLProject.CurrentRobotPosition.Z)
        If ActiveToolpathSegmentInfo.IsValid = False Then Exit Sub

        DisplayPPAddInputForm(True)
    End Sub

    Private Sub AddPointParameterAtCurrentLocation(ByVal ParameterName As String, ByVal Parametervalue As String)
        ' The location is looked up again when the parameter is added, instead of being reused
        ' from when the form was opened.
        Dim ActiveToolpathSegmentInfo As PowerMillRobotPlugin.PowerMILLFun.PointParameters.ToolpathSegmentInfo = PowerMILLFun.PointParameters.GetSegmentInfoFromCartesianCoordinates(PowerMILLProject.ActiveToolpathName, PowerMILLProject.CurrentRobotPosition.X, PowerMILLProject.CurrentRobotPosition.Y, PowerMILLProject.CurrentRobotPosition.Z)
        If Not ActiveToolpathSegmentInfo.IsValid Then Exit Sub

        'Add the point parameter
        Dim PointIndex As Integer = PowerMILLFun.PointParameters.GetOrCreatePointAtDistance(PowerMILLProject.ActiveToolpathName, ActiveToolpathSegmentInfo.Segment, ActiveToolpathSegmentInfo.Distance, GlobalVariables.PointParameterProximityTolerance)
        ' The point index comes from GetOrCreatePointAtDistance, given the segment, the distance
        ' and PointParameterProximityTolerance. The parameter is attached at that index.
        PowerMILLFun.PointParameters.AddToolpathPointParameter(PowerMILLProject.ActiveToolpathName, ActiveToolpathSegmentInfo.Segment, PointIndex, ParameterName, Parametervalue)
        ' All parameters of that point are re-read afterwards, so the panel shows every parameter
        ' on the point, not only the new one.
        Dim AllParms As System.Collections.Generic.Dictionary(Of String, String) = PowerMILLFun.PointParameters.GetToolpathPointParameters(PowerMILLProject.ActiveToolpathName, ActiveToolpathSegmentInfo.Segment, PointIndex)
        DisplayCurrentPointParameters(AllParms)
    End Sub

    Private Sub ButPPAddOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPPAddOK.Click
        ' The name is the combo text as it stands. The value is trimmed and its inner spaces
        ' become underscores, so " fast move " becomes "fast_move".
        AddPointParameterAtCurrentLocation(CboPPAddName.Text, TxtPPAddValue.Text.Trim.Replace(" ", "_"))

        'Toolpath simulation is executed
        PowerMILLFun.SimulateToolpathNearestPoint(";")
        ' The toolpath simulation has already run before the input group is hidden.
        DisplayPPAddInputForm(False)
    End Sub

    Private Sub ButPPAddCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPPAddCancel.Click
        DisplayPPAddInputForm(False)
    End Sub

    ''' <summary>
    ''' Runs both when showing and when hiding the input group. Each time it refills the name list
    ''' from the post-processor's point parameters, selects the first if there is one, clears the
    ''' value box and disables OK.
    ''' </summary>
    Private Sub DisplayPPAddInputForm(ByVal DisplayIt As Boolean)

        'Hide the Point parameters panel and display the input form
        CboPPAddName.Items.Clear()
        For Each oPP As RobotSimulationLibrary.NcProgram.PointParameter In GlobalVariables.Robot.PostProcessor.PointParameters
            CboPPAddName.Items.Add(oPP.Name)
        Next
        If CboPPAddName.Items.Count > 0 Then CboPPAddName.SelectedIndex = 0
        TxtPPAddValue.Text = ""
        ButPPAddOK.Enabled = False

        ' BringToFront keeps the group on top of the other panel controls it overlaps.
        GrpPPAdd.Visible = DisplayIt
        GrpPPAdd.BringToFront()

        ' While the group is shown, every other control in the panel is disabled, and the group
        ' itself is skipped by name so it stays usable. Hiding the group re-enables them all.
        For Each ctl As Control In PnlPointParameters.Controls
            If ctl.Name <> GrpPPAdd.Name Then
                ctl.Enabled = Not DisplayIt
            End If
        Next

        ' The background turns WhiteSmoke while the input group is open and goes back to White
        ' when it closes.
        If DisplayIt = True Then
            PnlPointParameters.BackColor = System.Drawing.Color.WhiteSmoke
        Else
            PnlPointParameters.BackColor = System.Drawing.Color.White
        End If

        'The delete button can cannot be enabled if a point parameters are available
        ButPPDelete.Enabled = False
    End Sub
End Class
