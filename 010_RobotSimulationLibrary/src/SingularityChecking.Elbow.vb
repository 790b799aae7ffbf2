' Measures how far the elbow is from a straight-arm pose and classifies it as Up, Down or Aligned.
' IsElbowSingularityPoint takes a signed angle from GetAngleFromArmAlign, whose sign comes from a
' 2D determinant in the plane picked by the robot's main axis. FixRange wraps a value into a
' range.
Partial Public Class SingularityChecking

    Public Enum enumElbowSide
        Up = 0
        Down = 1
        Aligned = 2
    End Enum

    ''' <summary>
    ''' With Tolerance 0 only an exact 0 counts as singular, otherwise any angle whose absolute
    ''' value is up to Tolerance does; e.g. -3 with Tolerance 5 gives Down and True.
    ''' </summary>
    Public Shared Function IsElbowSingularityPoint(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Tolerance As Double, ByRef ElbowSide As enumElbowSide) As Boolean
        Dim Angle As Double = GetAngleFromArmAlign(aRobot, aPoint, True)
        If Angle > 0 Then
            ElbowSide = enumElbowSide.Up   'Look from behind the robot
        ElseIf Angle < 0 Then
            ElbowSide = enumElbowSide.Down    'Look from behind the robot
        Else
            ElbowSide = enumElbowSide.Aligned
        End If

        If Tolerance = 0 Then
            If Math.Abs(Angle) = 0 Then
                Return True
            Else
                Return False
            End If
        Else
            If Math.Abs(Angle) >= -Tolerance And Math.Abs(Angle) <= Tolerance Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' For industrial robots, Arm5 runs to the A5 origin carried back through A5 and A4, and Arm3
    ''' runs from the A3 origin carried forward through A3; the result is the angle between their
    ''' normalised directions, 0 to 180 degrees, using aRobot's transforms. Any exception returns 0,
    ''' which IsElbowSingularityPoint reads as Aligned and singular. Types other than industrial and
    ''' universal also return 0.
    ''' </summary>
    Friend Shared Function GetAngleFromArmAlign(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, Optional ByVal SignedAngle As Boolean = False) As Double
        If aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.IndustrialRobot Then
            Try
                Dim ConstPointA5 As New MathObjects.Point(0, 0, 0)
                Dim PointA51 As MathObjects.Point = GetMatrixTransform(aRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5), ConstPointA5)
                Dim PointA52 As MathObjects.Point = GetMatrixTransform(aRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4), PointA51)

                Dim ConstPointA3 As New MathObjects.Point(0, 0, 0)
                Dim PointA3 As MathObjects.Point = GetMatrixTransform(aRobot.A3.AxisTransform.GetForwardMatrix4x4(aPoint.A3), ConstPointA3)

                Dim Arm5 As New MathObjects.Vector(New MathObjects.Point(0, 0, 0), PointA52)
                Dim Arm3 As New MathObjects.Vector(PointA3, New MathObjects.Point(0, 0, 0))

                Dim DotProduct As Double = MathTools.ScalarProduct(MathTools.NormalizeVector(Arm5), MathTools.NormalizeVector(Arm3))

                Dim Angle As Double
                ' Clamping to [-1, 1] keeps rounding error in the dot product from making Acos
                ' return NaN.
                Angle = Math.Acos(Math.Max(-1.0, Math.Min(1.0, DotProduct))) / Math.PI * 180

                If SignedAngle Then
                    Dim AngleSide As Double = 0
                    ' An unexpected main axis falls back to the ZX plane, as for X.
                    Select Case aRobot.MainAxis
                        Case Enumerators.XYZ.X
                            AngleSide = MathTools.GetDeterminantInZXplane(MathTools.NormalizeVector(Arm3), MathTools.NormalizeVector(Arm5))
                        Case Enumerators.XYZ.Y
                            AngleSide = MathTools.GetDeterminantInYZplane(MathTools.NormalizeVector(Arm3), MathTools.NormalizeVector(Arm5))
                        Case Enumerators.XYZ.Z
                            AngleSide = MathTools.GetDeterminantInXYplane(MathTools.NormalizeVector(Arm3), MathTools.NormalizeVector(Arm5))
                        Case Else
                            AngleSide = MathTools.GetDeterminantInZXplane(MathTools.NormalizeVector(Arm3), MathTools.NormalizeVector(Arm5))
                    End Select

                    If AngleSide < 0 Then
                        Return -Angle
                    Else
                        Return Angle
                    End If
                Else
                    Return Angle
                End If
            Catch ex As Exception
                Return 0
            End Try
        ElseIf aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.UniversalRobot Then

            Dim NullPosition As Double = 0
            If FixRange(aPoint.A3, 0, 360) < NullPosition AndAlso FixRange(aPoint.A3, 0, 360) > NullPosition Then
                Return -aPoint.A3
            Else
                Return aPoint.A3
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Wraps Value into [RangeMin, RangeMax). The second Mod is needed because VB's Mod keeps the
    ''' dividend's sign: -30 in 0..360 gives -30 Mod 360 = -30, plus 360 = 330, and 330 Mod 360 =
    ''' 330. Equal bounds make n zero and the Double result NaN.
    ''' </summary>
    Private Shared Function FixRange(ByVal Value As Double, ByVal RangeMin As Double, ByVal RangeMax As Double) As Double
        Dim y As Double = Value - RangeMin
        Dim n As Double = RangeMax - RangeMin
        Return ((y Mod n) + n) Mod n + RangeMin
    End Function
End Class
