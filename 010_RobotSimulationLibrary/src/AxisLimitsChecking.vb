' Checks robot joint values against axis limits for the simulation. One function tests a single
' joint against its user-defined range and reports which bound was crossed. The other scans every
' axis of a simulated point in index order, using either the user-defined or the machine range
' plus a tolerance chosen by axis type, and reports the first axis and side found at or beyond a
' limit. Both treat an axis that does not exist, or has no limit set, as within range.
Option Strict On
Option Explicit On

Public Class AxisLimitsChecking

#Region "Enumerators"
    ''' <summary>
    ''' Which side of an axis range was reached; None means no limit was hit.
    ''' </summary>
    Public Enum enumAxisLimit
        None
        Min
        Max
    End Enum
#End Region

#Region "Private structures"
    Public Structure structAxisLimitsStatus
        Public AxisLimitReached As enumAxisLimit
        Public Joint As Enumerators.Joint
    End Structure
#End Region

#Region "Functions"
    ''' <summary>
    ''' Boundary values count as outside the range. With UserMin 0 and UserMax 100, a value of 100
    ''' returns False and sets ClosestLimitValueIfReached to 100. The ByRef argument is written only
    ''' when False is returned.
    ''' </summary>
    Public Shared Function IsAxisIntoTheUserDefinedLimits(ByVal oRobot As RobotSimulation, ByVal Axis As Enumerators.Joint, ByVal Value As Double, Optional ByRef ClosestLimitValueIfReached As Double = 0) As Boolean

        If oRobot.Axis(Axis).Exists AndAlso oRobot.Axis(Axis).IsAxisLimitSet Then
            Dim UserMin As Double = oRobot.Axis(Axis).UserDefineMin
            Dim UserMax As Double = oRobot.Axis(Axis).UserDefineMax

            If Value <= UserMin Then
                ClosestLimitValueIfReached = UserMin
                Return False
            ElseIf Value >= UserMax Then
                ClosestLimitValueIfReached = UserMax
                Return False
            Else
                Return True
            End If
        Else
            Return True ' If the limits of the axis are not tested return True
        End If
    End Function


    ''' <summary>
    ''' Returns at the first hit, so the status names only the lowest-indexed axis in breach, and
    ''' Min is tested before Max for that axis. The tolerance pulls both bounds inward: a rotary
    ''' axis with Min -180 and AngularTolerance 0.5 reports Min for any value up to -179.5.
    ''' </summary>
    Public Shared Function IsAxisLimitReached(ByVal oRobot As RobotSimulation, ByVal oPoint As PowerMILLSimuPoint, ByVal LinearTolerance As Double, ByVal AngularTolerance As Double, ByVal UseUserDefinedLimits As Boolean, ByRef AxisLimitsStatus As structAxisLimitsStatus) As Boolean
        If oRobot Is Nothing Then Return False
        If oPoint Is Nothing Then Return False

        ' This function return TRUE if an axis has reached a limit
        Dim Tolerance As Double = 0.0
        ' Reset so that a False result leaves None in the status.
        AxisLimitsStatus = New structAxisLimitsStatus
        AxisLimitsStatus.AxisLimitReached = enumAxisLimit.None

        For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis

            Dim ActualAxis As Enumerators.Joint = PublicFunctions.GetJointFromIndex(i)

            If oRobot.Axis(ActualAxis).Exists AndAlso oRobot.Axis(ActualAxis).IsAxisLimitSet Then

                ' Axes above the sixth whose priority is static are skipped and never reported.
                If (i > 6 AndAlso oRobot.Axis(ActualAxis).UserDefinedPriority = MachineToolDefinition.enumRobotAxisPriority.IsSTATIC) Then
                Else
                    ' If there is an error here test the field defined in Enumerators.vb like linear and angular
                    If oRobot.Axis(ActualAxis).AxisType = Enumerators.AxisType.Rotary Then
                        Tolerance = AngularTolerance
                    Else
                        Tolerance = LinearTolerance
                    End If

                    Dim MinLimit As Double
                    Dim MaxLimit As Double

                    If UseUserDefinedLimits Then
                        MinLimit = oRobot.Axis(ActualAxis).UserDefineMin
                        MaxLimit = oRobot.Axis(ActualAxis).UserDefineMax
                    Else
                        MinLimit = oRobot.Axis(ActualAxis).Min
                        MaxLimit = oRobot.Axis(ActualAxis).Max
                    End If

                    If oPoint.Axis(ActualAxis) <= MinLimit + Tolerance Then
                        AxisLimitsStatus.AxisLimitReached = enumAxisLimit.Min
                        AxisLimitsStatus.Joint = ActualAxis
                        Return True
                    End If

                    If oPoint.Axis(ActualAxis) >= MaxLimit - Tolerance Then
                        AxisLimitsStatus.AxisLimitReached = enumAxisLimit.Max
                        AxisLimitsStatus.Joint = ActualAxis
                        Return True
                    End If
                End If
            End If
        Next i
        Return False
    End Function
#End Region
End Class
