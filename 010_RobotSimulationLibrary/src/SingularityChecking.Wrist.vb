' Decides whether A5 lies within a tolerance band around the reference value in Machine.Axes(4),
' and which side of that value the wrist is on.
Partial Public Class SingularityChecking

    Public Enum enumWristSide
        Up = 0
        Down = 1
        Aligned = 2
    End Enum

    ''' <summary>
    ''' Tolerance's sign is ignored. The side flips when A5's axis vector has Y exactly 1; e.g. with
    ''' reference 0, Tolerance 5 and A5 = 3, the result is True with Down for Y = 1 and Up
    ''' otherwise.
    ''' </summary>
    Public Shared Function IsWristSingularityPoint(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Tolerance As Double, ByRef WristSide As enumWristSide) As Boolean
        Dim LeftTolerance As Double = 0
        Dim RightTolerance As Double = 0
        Dim Value As Double = 0
        Dim p As Double = 0
        LeftTolerance = -Math.Abs(Tolerance)
        RightTolerance = Math.Abs(Tolerance)

        Value = GlobalVariables.oRobot.MTDFile.Machine.Axes(4).Value

        LeftTolerance = Value + LeftTolerance
        RightTolerance = Value + RightTolerance

        If aPoint.A5 > Value Then
            If (aRobot.A5.AxisVector.Y = 1) Then
                WristSide = enumWristSide.Down
            Else
                WristSide = enumWristSide.Up
            End If

        ElseIf aPoint.A5 < Value Then
            If (aRobot.A5.AxisVector.Y = 1) Then
                WristSide = enumWristSide.Up
            Else
                WristSide = enumWristSide.Down
            End If
        Else
            WristSide = enumWristSide.Aligned
        End If

        If aPoint.A5 >= LeftTolerance And aPoint.A5 <= RightTolerance Then
            Return True
        Else
            Return False
        End If

    End Function
End Class
