' Classifies a simulated robot pose by the side of the robot's main axis that its wrist lies on.
' It also encodes the wrist, elbow and alignment sides as a three-character configuration code.
' IsAlignmentSingularityPoint relies on GetPositionOnAxis, which carries a fixed origin back
' through the joint backward matrices and measures how far a main-axis direction ends up from Z.
' GetPositionOnAxis takes the robot type from aRobot but reads the axis transforms from
' GlobalVariables.oRobot, so LoadRobotAxesMatrix must have filled them first; while they are
' Nothing it returns False.
Partial Public Class SingularityChecking

    Public Enum enumAlignmentSide
        Back = 0
        Front = 1
        Aligned = 2
    End Enum

    ''' <summary>
    ''' Returns True when the wrist offset lies within ±Tolerance and, for industrial robots only,
    ''' VectorAngle is also within AngleTolerance; other robot types are judged on position alone.
    ''' AlignmentSide is written only when GetPositionOnAxis succeeds, otherwise the caller's value
    ''' is left untouched.
    ''' </summary>
    Public Shared Function IsAlignmentSingularityPoint(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Tolerance As Double, ByVal AngleTolerance As Double, ByRef AlignmentSide As enumAlignmentSide) As Boolean
        Dim PositionOnAxis As Double = 0
        Dim VectorAngle As Double = 0
        If (GetPositionOnAxis(aRobot, aPoint, aRobot.MainAxis, PositionOnAxis, VectorAngle) = True) Then
            ' The side follows the sign of the offset regardless of tolerance, e.g. 2.5 gives
            ' Front and -0.1 gives Back; only an exact 0 gives Aligned.
            If PositionOnAxis > 0 Then
                AlignmentSide = enumAlignmentSide.Front
            ElseIf PositionOnAxis < 0 Then
                AlignmentSide = enumAlignmentSide.Back
            Else
                AlignmentSide = enumAlignmentSide.Aligned
            End If

            If PositionOnAxis >= -Tolerance And PositionOnAxis <= Tolerance Then
                ' VectorAngle comes from Acos, so it lies between 0 and 180 and the lower bound is
                ' always met.
                If aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.IndustrialRobot AndAlso
                       VectorAngle >= -AngleTolerance And VectorAngle <= AngleTolerance Then
                    Return True
                ElseIf aRobot.MTDFile.RobotType <> MachineToolDefinition.enumRobotType.IndustrialRobot Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Emits wrist, then elbow, then alignment, with 1 for Up or Front, 0 for Down or Back and 9
    ''' for Aligned; e.g. Wrist Up, Elbow Down, Align Front gives "101". The digits are chosen here,
    ''' not taken from the enums' numeric values, and a value outside the listed cases adds nothing,
    ''' giving a shorter string.
    ''' </summary>
    Public Shared Function GetRobotConfigurationCode(ByVal Wrist As enumWristSide, ByVal Elbow As enumElbowSide, ByVal Align As enumAlignmentSide) As String
        Dim Code As String = ""

        Select Case Wrist
            Case enumWristSide.Up
                Code &= "1"
            Case enumWristSide.Down
                Code &= "0"
            Case enumWristSide.Aligned
                Code &= "9"
        End Select

        Select Case Elbow
            Case enumElbowSide.Up
                Code &= "1"
            Case enumElbowSide.Down
                Code &= "0"
            Case enumElbowSide.Aligned
                Code &= "9"
        End Select

        Select Case Align
            Case enumAlignmentSide.Front
                Code &= "1"
            Case enumAlignmentSide.Back
                Code &= "0"
            Case enumAlignmentSide.Aligned
                Code &= "9"
        End Select

        Return Code
    End Function

    ''' <summary>
    ''' For industrial robots it returns X, Y or Z of the A5 origin carried back through A5, A4, A3
    ''' and A2 at the point's joint values, plus the angle in degrees between Z and the main-axis
    ''' unit vector carried back from A6 (or A5) to A2. Universal robots use A4 to A2 and report
    ''' angle 0. Other types, or any exception, give False with both outputs zeroed.
    ''' </summary>
    Friend Shared Function GetPositionOnAxis(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Axis As Enumerators.XYZ, ByRef PositionOnAxis As Double, ByRef VectorAngleAxis6 As Double) As Boolean
        Try
            If aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.IndustrialRobot Then

                If GlobalVariables.oRobot.A5.AxisTransform Is Nothing Then Return False

                ' H is 1 for a point, so each backward matrix applies its translation as well as
                ' its rotation; A5 is applied first and A2 last, and reordering changes the
                ' result.
                Dim oPoint As New Coord4(New MathObjects.Point(0, 0, 0))

                Dim oNewPosA5 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5), oPoint)
                Dim oNewPosA4 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4), oNewPosA5)
                Dim oNewPosA3 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3), oNewPosA4)
                Dim oNewPosA2 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2), oNewPosA3)


                Select Case Axis
                    Case Enumerators.XYZ.X
                        PositionOnAxis = oNewPosA2.X
                    Case Enumerators.XYZ.Y
                        PositionOnAxis = oNewPosA2.Y
                    Case Enumerators.XYZ.Z
                        PositionOnAxis = oNewPosA2.Z
                End Select

                'Main Axis of robot
                Dim mainAxisVector As MathObjects.Vector
                ' Only X and Y main axes are supported here; Z throws, and the catch turns that
                ' into False and resets PositionOnAxis even though it was already set above.
                If Axis = Enumerators.XYZ.Y Then
                    mainAxisVector = New MathObjects.Vector(0, 1, 0)
                ElseIf Axis = Enumerators.XYZ.X Then
                    mainAxisVector = New MathObjects.Vector(1, 0, 0)
                Else
                    Throw New Exception("GetPositionOnAxis -> Robot main axis not supported: " & Axis)
                End If

                If GlobalVariables.oRobot.A6.Exists Then
                    ' Built from a vector, this has H = 0, so translations are ignored and only
                    ' rotations act, keeping the length at 1. The dot product with (0,0,1) is then
                    ' the cosine, e.g. a result of (0,0,1) gives 0 degrees and (1,0,0) gives 90.
                    Dim oVectorA As New Coord4(mainAxisVector)
                    Dim oNewVector As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2),
                                                GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3),
                                                    GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4),
                                                        GetMatrixTransform(GlobalVariables.oRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5),
                                                            GetMatrixTransform(GlobalVariables.oRobot.A6.AxisTransform.GetBackwardMatrix4x4(aPoint.A6), oVectorA)))))

                    Dim dotprod As Double = MathTools.ScalarProduct(New MathObjects.Vector(0, 0, 1), New MathObjects.Vector(oNewVector.X, oNewVector.Y, oNewVector.Z))
                    VectorAngleAxis6 = Math.Acos(dotprod) / Math.PI * 180
                Else
                    ' Without A6 the same direction is carried back starting from A5's matrix.
                    Dim oVectorA As New Coord4(mainAxisVector)
                    Dim oNewVector As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2),
                                                GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3),
                                                    GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4),
                                                        GetMatrixTransform(GlobalVariables.oRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5), oVectorA))))

                    Dim dotprod As Double = MathTools.ScalarProduct(New MathObjects.Vector(0, 0, 1), New MathObjects.Vector(oNewVector.X, oNewVector.Y, oNewVector.Z))
                    VectorAngleAxis6 = Math.Acos(dotprod) / Math.PI * 180
                End If
                Return True

            ElseIf aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.UniversalRobot Then
                If GlobalVariables.oRobot.A4.AxisTransform Is Nothing Then Return False

                Dim oPoint As New Coord4(New MathObjects.Point(0, 0, 0))

                ' One joint shorter than the industrial chain; PositionOnAxis is read from the
                ' point after A2 has been applied.
                Dim oNewPosA5 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4), oPoint)
                Dim oNewPosA4 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3), oNewPosA5)
                Dim oNewPosA3 As Coord4 = GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2), oNewPosA4)


                Select Case Axis
                    Case Enumerators.XYZ.X
                        PositionOnAxis = oNewPosA3.X
                    Case Enumerators.XYZ.Y
                        PositionOnAxis = oNewPosA3.Y
                    Case Enumerators.XYZ.Z
                        PositionOnAxis = oNewPosA3.Z
                End Select

                VectorAngleAxis6 = 0
                Return True
            Else
                VectorAngleAxis6 = 0
                PositionOnAxis = 0
                Return False
            End If
        Catch ex As Exception
            VectorAngleAxis6 = 0
            PositionOnAxis = 0
            Return False
        End Try
    End Function
End Class
