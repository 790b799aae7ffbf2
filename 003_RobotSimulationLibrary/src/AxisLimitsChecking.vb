''' <summary>
''' Checks the joint values of a simulated robot against its axis limits. One method tests a single
''' value against one axis's user-defined limits and hands back the limit it hit. The other walks
''' every axis index of a point and reports the first joint lying within a tolerance of its limits,
''' using either the user-defined or the standard limits. Axes that do not exist or have no limits
''' set pass both checks. The enum and structure carry the point-wide result back through a ByRef
''' argument.
''' </summary>
Public Class AxisLimitsChecking
    Public Shared Function IsAxisIntoTheUserDefinedLimits(ByVal oRobot As RobotSimulation,
                                                      ByVal Axis As Enumerators.Joint,
                                                      ByVal Value As Double,
                                                      Optional ByRef ClosestLimitValueIfReached As Double = 0) As Boolean
        ' A missing axis, or one without limits, counts as inside, and ClosestLimitValueIfReached
        ' is left untouched.
        If Not oRobot.Axis(Axis).Exists Then Return True
        If Not oRobot.Axis(Axis).IsAxisLimitSet Then Return True

        'Use declared axis limits instead of MaxEx and MinEx
        Dim Min As Double = oRobot.Axis(Axis).UserDefineMin
        Dim Max As Double = oRobot.Axis(Axis).UserDefineMax

        ' Both bounds are inclusive, so sitting exactly on a limit fails; with Min -90 and Max 90,
        ' a Value of 90 returns False and sets the closest limit to 90.
        If Value <= Min Then
            ClosestLimitValueIfReached = Min
            Return False
        ElseIf Value >= Max Then
            ClosestLimitValueIfReached = Max
            Return False
        Else
            Return True
        End If
    End Function

    Public Enum enumAxisLimit
        None
        Min
        Max
    End Enum

    Public Structure structAxisLimitsStatus
        Public AxisLimitReached As enumAxisLimit
        Public Joint As Enumerators.Joint
    End Structure

    Public Shared Function IsAxisLimitReached(ByVal oRobot As RobotSimulation,
                                                   ByVal oPoint As PowerMILLSimuPoint,
                                                  ByVal LinearTolerance As Double,
                                                  ByVal AngularTolerance As Double,
                                                  ByVal UseUserDefinedLimits As Boolean,
                                                        ByRef AxisLimitsStatus As structAxisLimitsStatus) As Boolean

        If oRobot Is Nothing Then Return False
        If oPoint Is Nothing Then Return False

        Dim Tolerance As Double = 0.0

        ' Clearing the status first keeps a Joint from an earlier call from surviving when no
        ' limit is found.
        AxisLimitsStatus = Nothing
        AxisLimitsStatus.AxisLimitReached = enumAxisLimit.None

        For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim J As Enumerators.Joint = PublicFunctions.GetJointFromIndex(i)
            If oRobot.Axis(J).Exists Then
                ' An existing axis with no limits set is skipped, and later axes
                ' are still checked.
                If Not oRobot.Axis(J).IsAxisLimitSet Then Continue For

                'If it's a static joint, skip the check
                If i > 6 AndAlso oRobot.Axis(J).UserDefinedPriority = MachineToolDefinition.enumRobotAxisPriority.IsSTATIC Then Continue For

                'Check if reached
                If oRobot.Axis(J).AxisType = Enumerators.AxisType.Rotary Then Tolerance = AngularTolerance Else Tolerance = LinearTolerance

                Dim AxisLimitMin As Double
                Dim AxisLimitMax As Double

                If UseUserDefinedLimits Then
                    AxisLimitMin = oRobot.Axis(J).UserDefineMin
                    AxisLimitMax = oRobot.Axis(J).UserDefineMax
                Else
                    AxisLimitMin = oRobot.Axis(J).Min
                    AxisLimitMax = oRobot.Axis(J).Max
                End If

                ' Tolerance pulls each limit inward, so with Min -170 and an angular tolerance of
                ' 0.5, a value of -169.6 already reports Min. Min is tested first and wins when
                ' the range is narrower than twice the tolerance.
                If oPoint.Axis(J) <= AxisLimitMin + Tolerance Then
                    AxisLimitsStatus.AxisLimitReached = enumAxisLimit.Min
                    AxisLimitsStatus.Joint = J
                    Return True
                ElseIf oPoint.Axis(J) >= AxisLimitMax - Tolerance Then
                    AxisLimitsStatus.AxisLimitReached = enumAxisLimit.Max
                    AxisLimitsStatus.Joint = J
                    Return True
                End If
            End If
        Next

        ' Reached only when no checked axis was near a limit, with the status still None.
        Return False

    End Function
End Class
