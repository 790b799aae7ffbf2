' Densifies a list of simulation points so that no step between two consecutive points goes over a
' linear or angular limit, for both the Cartesian tool data and the robot joint values.
' GetLinearizedPointList can first wrap controlled rotary external axes with Mod 360 through the
' modulation overloads. Unless joint-only smoothing is requested, it then runs three Cartesian
' subdivision passes: position, I,J,K vector and U,V,W vector. A final joint pass takes its step
' count from GetMaxJointAngleDifference and GetMaxJointStepRatio. Every subdivision goes through
' the segment interpolator at the end, which builds each new point by writing interpolated values
' into a text line and parsing it, while the robot description in oRobot decides which axes exist,
' their type and whether they are controlled.
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.GlobalVariables
Imports RobotSimulationLibrary.MathTools
Imports RobotSimulationLibrary.MathObjects

Public Class JointAngleSmoothing

    ''' <summary>
    ''' Returns a densified list built in the stages listed above; the limits apply per step, so in
    ''' the position pass a 1 mm move with MaxLinearValue 0.1 gives CInt(10)+1 = 11 segments, that
    ''' is 10 new points between the two ends.
    ''' </summary>
    Public Shared Function GetLinearizedPointList(ByVal oPowerMILLSimuPointList As PowerMILLSimuPointList, ByVal DataToSmooth As JogType, ByVal MaxLinearValue As Double, ByVal MaxAngularValue As Double, ByVal ModulateExternalRotaryAxes As Boolean, ByVal oPointType As PowerMILLSimuPoint.enumPointType, Optional ByVal IncludeFirstPoint As Boolean = True, Optional ByVal IncludeLastPoint As Boolean = True) As PowerMILLSimuPointList
        'Creates a linearized DCartesian or Joint List to user given maximum angle (by default 0.1°) or distance (by default 0.1 mm)

        If MaxLinearValue <= 0 Then MaxLinearValue = 0.1
        ' Zero or negative limits fall back to 0.1, so the divisions below never divide by zero
        ' and never produce negative step counts.
        If MaxAngularValue <= 0 Then MaxAngularValue = 0.1

        ' With fewer than two points there is no segment to split; the caller gets back the very
        ' same list object, and the include-first and include-last flags are not applied.
        If oPowerMILLSimuPointList.Points.Count < 2 Then Return oPowerMILLSimuPointList

        ' ToolpathPointFirst is read as a request to reuse the type of the input's first point for
        ' every inserted point, instead of a fixed type.
        If oPointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst Then
            oPointType = oPowerMILLSimuPointList.Points(0).PointType
        End If

        Dim oModulatedPointList As New PowerMILLSimuPointList
        ' Modulation runs point by point through the single-point overload, so each point is
        ' checked and rebuilt on its own; without external axes, or with the flag off, the input
        ' list itself flows on.
        If oRobot.HasExternalAxes AndAlso ModulateExternalRotaryAxes = True Then
            oModulatedPointList = New PowerMILLSimuPointList
            For i As Integer = 0 To oPowerMILLSimuPointList.Points.Count - 1
                oModulatedPointList.Points.Add(GetPowerMILLSimuPointWithExternalAxisModulated(oPowerMILLSimuPointList.Points(i)))
            Next i
        Else
            oModulatedPointList = oPowerMILLSimuPointList
        End If

        Dim oLinearizedPointList As New PowerMILLSimuPointList

        'DiscretisierungsleistungsList for Cartesian motion
        If DataToSmooth = JogType.JOINT Then
            ' Joint-only smoothing skips all three Cartesian passes and feeds the points,
            ' modulated or not, straight into the joint pass below.
            oLinearizedPointList = oModulatedPointList
        Else
            'Do normal CartesianCoordinate Discretisation

            'Cartesian Position Discretisation
            Dim oCartesianDiscretisationPointList As New PowerMILLSimuPointList
            ' Each pass walks consecutive pairs and appends the whole sub-list of each pair, both
            ' endpoints included, so the point shared by two segments appears twice in the output;
            ' the filter at the end removes these adjacent repeats.
            For i As Integer = 0 To oModulatedPointList.Points.Count - 2
                Dim oPoint1 As PowerMILLSimuPoint = oModulatedPointList.Points(i)
                Dim oPoint2 As PowerMILLSimuPoint = oModulatedPointList.Points(i + 1)
                ' Straight-line distance between the two tool positions; like every coordinate
                ' read in this file it passes False to the accessor.
                Dim Distance As Double = GetDistanceBetween2Points(oPoint1.X(False), oPoint1.Y(False), oPoint1.Z(False), oPoint2.X(False), oPoint2.Y(False), oPoint2.Z(False))

                ' The segment count is the distance over the step limit, rounded by CInt to the
                ' nearest integer, plus one; a zero distance gives one segment, and the
                ' interpolator then just returns the two points unchanged.
                Dim oSmoothPointList As PowerMILLSimuPointList = GetLinearizedPowerMILLPointList(oPoint1, oPoint2, CInt(Distance / MaxLinearValue) + 1, oPointType)
                For Each oPoint As PowerMILLSimuPoint In oSmoothPointList.Points
                    oCartesianDiscretisationPointList.Points.Add(oPoint)
                Next
            Next

            'Angular Vector Discretisation
            Dim oAngularDiscretisationPointList As New PowerMILLSimuPointList
            ' This pass works on the output of the position pass, so only segments whose tool
            ' direction still turns by more than the angular limit are split again; the new
            ' sub-segments are also linear in position, so position steps only get shorter.
            For i As Integer = 0 To oCartesianDiscretisationPointList.Points.Count - 2
                Dim oPoint1 As PowerMILLSimuPoint = oCartesianDiscretisationPointList.Points(i)
                Dim oPoint2 As PowerMILLSimuPoint = oCartesianDiscretisationPointList.Points(i + 1)
                ' Angle between the I,J,K direction vectors of the pair, which is compared below
                ' against MaxAngularValue.
                Dim dAngle As Double = GetAngleBetweenTwoVectors(oPoint1.I(False), oPoint1.J(False), oPoint1.K(False), oPoint2.I(False), oPoint2.J(False), oPoint2.K(False))

                Dim oSmoothPointList As PowerMILLSimuPointList = GetLinearizedPowerMILLPointList(oPoint1, oPoint2, CInt(dAngle / MaxAngularValue) + 1, oPointType)
                For Each oPoint As PowerMILLSimuPoint In oSmoothPointList.Points
                    oAngularDiscretisationPointList.Points.Add(oPoint)
                Next
            Next

            'ExternalAxis Discretisation
            For i As Integer = 0 To oAngularDiscretisationPointList.Points.Count - 2
                ' The third pass applies the same angular rule to the U,V,W vectors and writes
                ' straight into the list that the joint pass reads.
                Dim oPoint1 As PowerMILLSimuPoint = oAngularDiscretisationPointList.Points(i)
                Dim oPoint2 As PowerMILLSimuPoint = oAngularDiscretisationPointList.Points(i + 1)
                Dim dAngle As Double = GetAngleBetweenTwoVectors(oPoint1.U(False), oPoint1.V(False), oPoint1.W(False), oPoint2.U(False), oPoint2.V(False), oPoint2.W(False))

                ' For example an angle of 2 with a limit of 0.1 gives CInt(20)+1 = 21 segments,
                ' each turning by about 0.095.
                Dim oSmoothPointList As PowerMILLSimuPointList = GetLinearizedPowerMILLPointList(oPoint1, oPoint2, CInt(dAngle / MaxAngularValue) + 1, oPointType)
                For Each oPoint As PowerMILLSimuPoint In oSmoothPointList.Points
                    oLinearizedPointList.Points.Add(oPoint)
                Next
            Next
        End If

        ' The joint pass runs in both modes and is the only stage that looks at the A and E joint
        ' values.
        Dim oDiscretizedPointList As New PowerMILLSimuPointList

        'Now we want to discertize the robot Axes.
        For i As Integer = 0 To oLinearizedPointList.Points.Count - 2
            Dim oPoint1 As PowerMILLSimuPoint = oLinearizedPointList.Points(i)
            Dim oPoint2 As PowerMILLSimuPoint = oLinearizedPointList.Points(i + 1)
            Dim oAxisType As AxisType
            ' Returns the largest absolute joint change of the pair and sets oAxisType to the type
            ' of the axis that produced it; when A1 does not exist or a point is Nothing it
            ' returns 0 and oAxisType keeps the value it was declared with.
            Dim dMaxAngularDifference As Double = GetMaxJointAngleDifference(oPoint1, oPoint2, oAxisType)

            Dim NumberOfPointsToInsert As Integer = 0
            ' The raw largest change is divided by the limit that matches its axis type; unlike
            ' the Cartesian passes, the +1 is added only at the interpolator call below.
            If oAxisType = AxisType.Linear Then
                NumberOfPointsToInsert = CInt(dMaxAngularDifference / MaxLinearValue)
            Else
                NumberOfPointsToInsert = CInt(dMaxAngularDifference / MaxAngularValue)
            End If
            ' Each axis is also measured against the limit of its own type, so a larger change on
            ' an axis of one type cannot leave a step over the limit on an axis of the other type.
            NumberOfPointsToInsert = Math.Max(NumberOfPointsToInsert, CInt(GetMaxJointStepRatio(oPoint1, oPoint2, MaxLinearValue, MaxAngularValue)))

            ' With MaxLinearValue 1 and MaxAngularValue 0.1, take a pair where a linear axis moves
            ' 3 and a rotary axis moves 2: the raw maximum picks the linear axis (3/1 = 3), but
            ' the ratio helper returns 2/0.1 = 20. The count becomes 20, the call asks for 21
            ' segments, and the rotary step shrinks to about 0.095.
            Dim oSmoothPointList As PowerMILLSimuPointList = GetLinearizedPowerMILLPointList(oPoint1, oPoint2, NumberOfPointsToInsert + 1, oPointType)
            For Each oPoint As PowerMILLSimuPoint In oSmoothPointList.Points
                oDiscretizedPointList.Points.Add(oPoint)
            Next
        Next

        ' Trimming happens after densifying, so only the single very first entry is dropped, not
        ' the whole first segment.
        If (IncludeFirstPoint = False) Then
            oDiscretizedPointList.Points.Remove(oDiscretizedPointList.FirstPoint)
        End If

        ' In the same way only the final entry is dropped here.
        If (IncludeLastPoint = False) Then
            oDiscretizedPointList.Points.Remove(oDiscretizedPointList.LastPoint)
        End If

        ' Lists of two entries or fewer are returned without filtering. Otherwise a point is kept
        ' unless it matches the last kept point in both TCP (IsSameTCP) and trimmed
        ' JointPositionsExact text; only neighbours are compared, so a pose visited again later in
        ' the path stays.
        If oDiscretizedPointList.Points.Count > 2 Then
            Dim oOrderedPowerMILLSimuPointList As New PowerMILLSimuPointList
            oOrderedPowerMILLSimuPointList.Points.Add(oDiscretizedPointList.Points(0))
            For i As Integer = 1 To oDiscretizedPointList.Points.Count - 1
                If oOrderedPowerMILLSimuPointList.LastPoint.IsSameTCP(oDiscretizedPointList.Points(i)) = False Then
                    oOrderedPowerMILLSimuPointList.Points.Add(oDiscretizedPointList.Points(i))
                Else 'if its the same, check the joint angles
                    ' The same TCP with different joint text is the same tool pose reached with
                    ' other joint values, so both entries are kept.
                    If oOrderedPowerMILLSimuPointList.LastPoint.JointPositionsExact.Trim() <> oDiscretizedPointList.Points(i).JointPositionsExact.Trim() Then
                        oOrderedPowerMILLSimuPointList.Points.Add(oDiscretizedPointList.Points(i))
                    Else 'if its absolutely similar, right or wrong, take the right, not possible to do more so much complexity filtering here.
                    End If
                End If
            Next
            Return oOrderedPowerMILLSimuPointList
        Else
            Return oDiscretizedPointList
        End If

    End Function

    ''' <summary>
    ''' Wraps the point in a one-item list so the list overload does the work; the same point object
    ''' comes back when no axis qualifies, otherwise a newly parsed point.
    ''' </summary>
    Public Shared Function GetPowerMILLSimuPointWithExternalAxisModulated(ByVal oPoint As PowerMILLSimuPoint) As PowerMILLSimuPoint
        Dim oList As New PowerMILLSimuPointList
        oList.Points.Add(oPoint)
        oList = GetPowerMILLSimuPointWithExternalAxisModulated(oList)
        Return oList.FirstPoint
    End Function

    ''' <summary>
    ''' Returns the input list itself when no external axis qualifies; otherwise it returns a new
    ''' list in which every point is rebuilt, including points whose values did not change.
    ''' </summary>
    Public Shared Function GetPowerMILLSimuPointWithExternalAxisModulated(ByVal oList As PowerMILLSimuPointList) As PowerMILLSimuPointList
        Dim oFinalList As New PowerMILLSimuPointList

        Dim Modulate As Boolean = False
        ' An axis qualifies only if it exists, is rotary, has modulo enabled for simulation and is
        ' controlled; one qualifying axis out of the twelve is enough to rebuild every point.
        If oRobot.E1.Exists AndAlso oRobot.E1.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E1) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E1) Then Modulate = True
        If oRobot.E2.Exists AndAlso oRobot.E2.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E2) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E2) Then Modulate = True
        If oRobot.E3.Exists AndAlso oRobot.E3.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E3) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E3) Then Modulate = True
        If oRobot.E4.Exists AndAlso oRobot.E4.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E4) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E4) Then Modulate = True
        If oRobot.E5.Exists AndAlso oRobot.E5.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E5) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E5) Then Modulate = True
        If oRobot.E6.Exists AndAlso oRobot.E6.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E6) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E6) Then Modulate = True
        If oRobot.E7.Exists AndAlso oRobot.E7.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E7) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E7) Then Modulate = True
        If oRobot.E8.Exists AndAlso oRobot.E8.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E8) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E8) Then Modulate = True
        If oRobot.E9.Exists AndAlso oRobot.E9.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E9) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E9) Then Modulate = True
        If oRobot.E10.Exists AndAlso oRobot.E10.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E10) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E10) Then Modulate = True
        If oRobot.E11.Exists AndAlso oRobot.E11.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E11) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E11) Then Modulate = True
        If oRobot.E12.Exists AndAlso oRobot.E12.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E12) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E12) Then Modulate = True

        If Modulate Then
            For Each oPoint As PowerMILLSimuPoint In oList.Points
                ' The value is changed on the text form of the point, by replacing the substring
                ' made of address plus old value with address plus new value. That works only when
                ' the text holds the value exactly as ToString renders it with a dot decimal
                ' separator; if it does not, Replace leaves the line as it was.
                Dim TextLine As String = oPoint.TextLine(False)
                'That is the MAIN PART, take the Axis value actually (aa), and modulate it by 360
                If oRobot.E1.Exists AndAlso oRobot.E1.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E1) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E1) Then
                    ' VB Mod on a Double keeps the sign of the dividend: 725 gives 5, -370 gives
                    ' -10 and 360 gives 0.
                    Dim ModulatedAxisValue As Double = oPoint.E1 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E1.Address & oPoint.E1.ToString.Replace(",", "."), oRobot.E1.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E2.Exists AndAlso oRobot.E2.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E2) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E2) Then
                    Dim ModulatedAxisValue As Double = oPoint.E2 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E2.Address & oPoint.E2.ToString.Replace(",", "."), oRobot.E2.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E3.Exists AndAlso oRobot.E3.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E3) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E3) Then
                    Dim ModulatedAxisValue As Double = oPoint.E3 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E3.Address & oPoint.E3.ToString.Replace(",", "."), oRobot.E3.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E4.Exists AndAlso oRobot.E4.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E4) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E4) Then
                    Dim ModulatedAxisValue As Double = oPoint.E4 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E4.Address & oPoint.E4.ToString.Replace(",", "."), oRobot.E4.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E5.Exists AndAlso oRobot.E5.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E5) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E5) Then
                    Dim ModulatedAxisValue As Double = oPoint.E5 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E5.Address & oPoint.E5.ToString.Replace(",", "."), oRobot.E5.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E6.Exists AndAlso oRobot.E6.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E6) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E6) Then
                    Dim ModulatedAxisValue As Double = oPoint.E6 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E6.Address & oPoint.E6.ToString.Replace(",", "."), oRobot.E6.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E7.Exists AndAlso oRobot.E7.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E7) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E7) Then
                    Dim ModulatedAxisValue As Double = oPoint.E7 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E7.Address & oPoint.E7.ToString.Replace(",", "."), oRobot.E7.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E8.Exists AndAlso oRobot.E8.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E8) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E8) Then
                    Dim ModulatedAxisValue As Double = oPoint.E8 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E8.Address & oPoint.E8.ToString.Replace(",", "."), oRobot.E8.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E9.Exists AndAlso oRobot.E9.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E9) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E9) Then
                    Dim ModulatedAxisValue As Double = oPoint.E9 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E9.Address & oPoint.E9.ToString.Replace(",", "."), oRobot.E9.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E10.Exists AndAlso oRobot.E10.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E10) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E10) Then
                    Dim ModulatedAxisValue As Double = oPoint.E10 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E10.Address & oPoint.E10.ToString.Replace(",", "."), oRobot.E10.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E11.Exists AndAlso oRobot.E11.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E11) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E11) Then
                    Dim ModulatedAxisValue As Double = oPoint.E11 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E11.Address & oPoint.E11.ToString.Replace(",", "."), oRobot.E11.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                If oRobot.E12.Exists AndAlso oRobot.E12.AxisType = AxisType.Rotary AndAlso oRobot.Configuration.IsSimulationExternalAxisModulo(Joint.E12) AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E12) Then
                    Dim ModulatedAxisValue As Double = oPoint.E12 Mod 360.0
                    TextLine = TextLine.Replace(oRobot.E12.Address & oPoint.E12.ToString.Replace(",", "."), oRobot.E12.Address & ModulatedAxisValue.ToString.Replace(",", "."))
                End If
                ' Every point of the list, changed or not, is replaced by a new object parsed from
                ' its edited text line.
                Dim oFinalPoint As New PowerMILLSimuPoint(TextLine, Nothing, Nothing, False)
                oFinalList.Points.Add(oFinalPoint)
            Next
            Return oFinalList
        Else
            Return oList
        End If
    End Function

    ''' <summary>
    ''' The maximum compares linear and rotary changes as raw numbers, which is why the caller also
    ''' uses GetMaxJointStepRatio; on a tie the earlier axis wins because the comparison is strict.
    ''' </summary>
    Private Shared Function GetMaxJointAngleDifference(ByVal oPoint1 As PowerMILLSimuPoint, ByVal oPoint2 As PowerMILLSimuPoint, ByRef AxisType As AxisType) As Double
        'Gets the maximum angle in degrees between two poses
        Dim CurrentDifference As Double = 0
        Dim MaxDifference As Double = 0

        ' Without A1 there is no joint data to compare, so 0 comes back and the caller's own count
        ' decides alone.
        If oRobot.A1.Exists = False Then Return 0

        If oPoint1 Is Nothing Or oPoint2 Is Nothing Then
            Return 0
        End If

        ' A1 seeds the maximum without any check on whether it is controlled.
        MaxDifference = Math.Abs(oPoint1.A1 - oPoint2.A1)
        AxisType = oRobot.A1.AxisType

        ' Axes from index 2 up to _TotalNumberOfAxis count only when they exist and
        ' IsExternalAxisControlled is true for them; absolute values make the direction of motion
        ' irrelevant.
        For i As Integer = 2 To GlobalVariables._TotalNumberOfAxis 'not joint 1
            Dim oJoint As Joint = PublicFunctions.GetJointFromIndex(i)
            If oRobot.Axis(oJoint).Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(oJoint) Then
                CurrentDifference = Math.Abs(oPoint1.Axis(oJoint) - oPoint2.Axis(oJoint))
                If CurrentDifference > MaxDifference Then
                    MaxDifference = CurrentDifference
                    AxisType = oRobot.Axis(oJoint).AxisType
                End If
            End If
        Next

        Return MaxDifference

    End Function

    ''' <summary>
    ''' Returns the largest ratio of absolute change to the limit of the axis type, over the same
    ''' axes as GetMaxJointAngleDifference.
    ''' </summary>
    Private Shared Function GetMaxJointStepRatio(ByVal oPoint1 As PowerMILLSimuPoint, ByVal oPoint2 As PowerMILLSimuPoint, ByVal MaxLinearValue As Double, ByVal MaxAngularValue As Double) As Double
        ' Uses the same guards and axis filter as GetMaxJointAngleDifference, but divides each
        ' change by the limit of its own axis type: a rotary change of 2 with MaxAngularValue 0.1
        ' gives 20, a linear change of 3 with MaxLinearValue 1 gives 3, so 20 is returned.
        If oRobot.A1.Exists = False Then Return 0
        If oPoint1 Is Nothing Or oPoint2 Is Nothing Then Return 0

        ' The caller converts the ratio with CInt, so a ratio of 20 means 20 inserted points, that
        ' is 21 segments.
        Dim MaxRatio As Double = Math.Abs(oPoint1.A1 - oPoint2.A1) / If(oRobot.A1.AxisType = AxisType.Linear, MaxLinearValue, MaxAngularValue)

        For i As Integer = 2 To GlobalVariables._TotalNumberOfAxis
            Dim oJoint As Joint = PublicFunctions.GetJointFromIndex(i)
            If oRobot.Axis(oJoint).Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(oJoint) Then
                Dim CurrentRatio As Double = Math.Abs(oPoint1.Axis(oJoint) - oPoint2.Axis(oJoint)) / If(oRobot.Axis(oJoint).AxisType = AxisType.Linear, MaxLinearValue, MaxAngularValue)
                If CurrentRatio > MaxRatio Then MaxRatio = CurrentRatio
            End If
        Next

        Return MaxRatio
    End Function

    ''' <summary>
    ''' Discretizes one motion between two given points
    ''' </summary>
    ''' <param name="oPoint1">First Point</param>
    ''' <param name="oPoint2">Second Point</param>
    ''' <param name="NumberOfPointsToInsert">Number of segments to divide the motion between the two points into.</param>
    ''' <param name="oPointType">Point Type of the inserted points in order to schedule them accordingly for later simulation</param>
    ''' <returns>PowerMILLSimuPointList object with the interpolated points</returns>
    Private Shared Function GetLinearizedPowerMILLPointList(ByVal oPoint1 As PowerMILLSimuPoint, ByVal oPoint2 As PowerMILLSimuPoint, ByVal NumberOfPointsToInsert As Integer, ByVal oPointType As PowerMILLSimuPoint.enumPointType) As PowerMILLSimuPointList

        ' NumberOfPointsToInsert is used as a segment count N: the result holds oPoint1, N-1
        ' interpolated points and oPoint2, so N+1 entries. For example N=4 with A1 going from 0 to
        ' 1 gives A1 values 0, 0.25, 0.5, 0.75 and 1.
        Dim oPowerMILLSimuPointList As New PowerMILLSimuPointList

        ' One segment or fewer, including zero or negative counts, returns just the two given
        ' points; this is how zero-length moves pass through unchanged.
        If NumberOfPointsToInsert <= 1 Then
            oPowerMILLSimuPointList.Points.Add(oPoint1)
            oPowerMILLSimuPointList.Points.Add(oPoint2)
            Return oPowerMILLSimuPointList
        End If

        ' Per-step increments; axes that do not exist keep a delta of 0 and are not written out
        ' below.
        Dim Delta_A1 As Double
        Dim Delta_A2 As Double
        Dim Delta_A3 As Double
        Dim Delta_A4 As Double
        Dim Delta_A5 As Double
        Dim Delta_A6 As Double

        Dim Delta_E1 As Double
        Dim Delta_E2 As Double
        Dim Delta_E3 As Double
        Dim Delta_E4 As Double
        Dim Delta_E5 As Double
        Dim Delta_E6 As Double
        Dim Delta_E7 As Double
        Dim Delta_E8 As Double
        Dim Delta_E9 As Double
        Dim Delta_E10 As Double
        Dim Delta_E11 As Double
        Dim Delta_E12 As Double

        If oRobot.A1.Exists Then Delta_A1 = (oPoint2.A1 - oPoint1.A1) / NumberOfPointsToInsert
        If oRobot.A2.Exists Then Delta_A2 = (oPoint2.A2 - oPoint1.A2) / NumberOfPointsToInsert
        If oRobot.A3.Exists Then Delta_A3 = (oPoint2.A3 - oPoint1.A3) / NumberOfPointsToInsert
        If oRobot.A4.Exists Then Delta_A4 = (oPoint2.A4 - oPoint1.A4) / NumberOfPointsToInsert
        If oRobot.A5.Exists Then Delta_A5 = (oPoint2.A5 - oPoint1.A5) / NumberOfPointsToInsert
        If oRobot.A6.Exists Then Delta_A6 = (oPoint2.A6 - oPoint1.A6) / NumberOfPointsToInsert

        If oRobot.E1.Exists Then Delta_E1 = (oPoint2.E1 - oPoint1.E1) / NumberOfPointsToInsert
        If oRobot.E2.Exists Then Delta_E2 = (oPoint2.E2 - oPoint1.E2) / NumberOfPointsToInsert
        If oRobot.E3.Exists Then Delta_E3 = (oPoint2.E3 - oPoint1.E3) / NumberOfPointsToInsert
        If oRobot.E4.Exists Then Delta_E4 = (oPoint2.E4 - oPoint1.E4) / NumberOfPointsToInsert
        If oRobot.E5.Exists Then Delta_E5 = (oPoint2.E5 - oPoint1.E5) / NumberOfPointsToInsert
        If oRobot.E6.Exists Then Delta_E6 = (oPoint2.E6 - oPoint1.E6) / NumberOfPointsToInsert
        If oRobot.E7.Exists Then Delta_E7 = (oPoint2.E7 - oPoint1.E7) / NumberOfPointsToInsert
        If oRobot.E8.Exists Then Delta_E8 = (oPoint2.E8 - oPoint1.E8) / NumberOfPointsToInsert
        If oRobot.E9.Exists Then Delta_E9 = (oPoint2.E9 - oPoint1.E9) / NumberOfPointsToInsert
        If oRobot.E10.Exists Then Delta_E10 = (oPoint2.E10 - oPoint1.E10) / NumberOfPointsToInsert
        If oRobot.E11.Exists Then Delta_E11 = (oPoint2.E11 - oPoint1.E11) / NumberOfPointsToInsert
        If oRobot.E12.Exists Then Delta_E12 = (oPoint2.E12 - oPoint1.E12) / NumberOfPointsToInsert

        ' Holds the point emitted last, which is passed to each new point's constructor; it starts
        ' as oPoint1 and moves forward after every insert.
        Dim oInterpolatedEndPoint As PowerMILLSimuPoint = oPoint1

        ' Position and both direction vectors use the same N as the joints, so every intermediate
        ' point lies on the straight blend between the two poses.
        Dim Delta_X As Double = (oPoint2.X(False) - oPoint1.X(False)) / NumberOfPointsToInsert
        Dim Delta_Y As Double = (oPoint2.Y(False) - oPoint1.Y(False)) / NumberOfPointsToInsert
        Dim Delta_Z As Double = (oPoint2.Z(False) - oPoint1.Z(False)) / NumberOfPointsToInsert

        Dim Delta_I As Double = (oPoint2.I(False) - oPoint1.I(False)) / NumberOfPointsToInsert
        Dim Delta_J As Double = (oPoint2.J(False) - oPoint1.J(False)) / NumberOfPointsToInsert
        Dim Delta_K As Double = (oPoint2.K(False) - oPoint1.K(False)) / NumberOfPointsToInsert

        Dim Delta_U As Double = (oPoint2.U(False) - oPoint1.U(False)) / NumberOfPointsToInsert
        Dim Delta_V As Double = (oPoint2.V(False) - oPoint1.V(False)) / NumberOfPointsToInsert
        Dim Delta_W As Double = (oPoint2.W(False) - oPoint1.W(False)) / NumberOfPointsToInsert

        ' The original endpoint objects go into the result as they are; only the intermediate
        ' points are new objects.
        oPowerMILLSimuPointList.Points.Add(oPoint1)

        For i As Integer = 1 To NumberOfPointsToInsert - 1
            Dim TextLine As String = ""

            ' Each joint is written as its address followed by the value rounded to 6 decimals;
            ' the 0.###### format drops trailing zeros, and the comma replacement keeps a dot
            ' separator under any culture. The order is A1 to A6, then E1 to E12, each followed by
            ' a space.
            If oRobot.A1.Exists Then TextLine &= oRobot.A1.Address & Math.Round(oPoint1.A1 + Delta_A1 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.A2.Exists Then TextLine &= oRobot.A2.Address & Math.Round(oPoint1.A2 + Delta_A2 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.A3.Exists Then TextLine &= oRobot.A3.Address & Math.Round(oPoint1.A3 + Delta_A3 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.A4.Exists Then TextLine &= oRobot.A4.Address & Math.Round(oPoint1.A4 + Delta_A4 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.A5.Exists Then TextLine &= oRobot.A5.Address & Math.Round(oPoint1.A5 + Delta_A5 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.A6.Exists Then TextLine &= oRobot.A6.Address & Math.Round(oPoint1.A6 + Delta_A6 * i, 6).ToString("0.######").Replace(",", ".") & " "

            ' External axes are written only when controlled, so an uncontrolled axis is missing
            ' from the text of the interpolated point even though its delta was computed.
            If oRobot.E1.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E1) Then TextLine &= oRobot.E1.Address & Math.Round(oPoint1.E1 + Delta_E1 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E2.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E2) Then TextLine &= oRobot.E2.Address & Math.Round(oPoint1.E2 + Delta_E2 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E3.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E3) Then TextLine &= oRobot.E3.Address & Math.Round(oPoint1.E3 + Delta_E3 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E4.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E4) Then TextLine &= oRobot.E4.Address & Math.Round(oPoint1.E4 + Delta_E4 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E5.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E5) Then TextLine &= oRobot.E5.Address & Math.Round(oPoint1.E5 + Delta_E5 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E6.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E6) Then TextLine &= oRobot.E6.Address & Math.Round(oPoint1.E6 + Delta_E6 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E7.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E7) Then TextLine &= oRobot.E7.Address & Math.Round(oPoint1.E7 + Delta_E7 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E8.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E8) Then TextLine &= oRobot.E8.Address & Math.Round(oPoint1.E8 + Delta_E8 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E9.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E9) Then TextLine &= oRobot.E9.Address & Math.Round(oPoint1.E9 + Delta_E9 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E10.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E10) Then TextLine &= oRobot.E10.Address & Math.Round(oPoint1.E10 + Delta_E10 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E11.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E11) Then TextLine &= oRobot.E11.Address & Math.Round(oPoint1.E11 + Delta_E11 * i, 6).ToString("0.######").Replace(",", ".") & " "
            If oRobot.E12.Exists AndAlso oRobot.Configuration.IsExternalAxisControlled(Joint.E12) Then TextLine &= oRobot.E12.Address & Math.Round(oPoint1.E12 + Delta_E12 * i, 6).ToString("0.######").Replace(",", ".") & " "

            Dim X As Double = Math.Round(oPoint1.X(False) + Delta_X * i, 4) 'round to four digits in accordance to PowerMILL tpl tolerance
            Dim Y As Double = Math.Round(oPoint1.Y(False) + Delta_Y * i, 4) 'round to four digits in accordance to PowerMILL tpl tolerance
            Dim Z As Double = Math.Round(oPoint1.Z(False) + Delta_Z * i, 4) 'round to four digits in accordance to PowerMILL tpl tolerance

            ' Vector components are rounded to 6 decimals before they are normalized.
            Dim TCP_I As Double = Math.Round(oPoint1.I(False) + Delta_I * i, 6)
            Dim TCP_J As Double = Math.Round(oPoint1.J(False) + Delta_J * i, 6)
            Dim TCP_K As Double = Math.Round(oPoint1.K(False) + Delta_K * i, 6)

            Dim U As Double = Math.Round(oPoint1.U(False) + Delta_U * i, 6)
            Dim V As Double = Math.Round(oPoint1.V(False) + Delta_V * i, 6)
            Dim W As Double = Math.Round(oPoint1.W(False) + Delta_W * i, 6)

            'Normalize
            Dim TCPAxis As New Vector(TCP_I, TCP_J, TCP_K)
            ' A linear blend of two unit vectors is shorter than unit length: halfway between
            ' (1,0,0) and (0,1,0) it is (0.5,0.5,0) with a length of about 0.707, and normalizing
            ' brings it back to about (0.7071,0.7071,0).
            TCPAxis = NormalizeVector(TCPAxis)
            Dim ZeroTCPAxis As New Vector(U, V, W)
            ZeroTCPAxis = NormalizeVector(ZeroTCPAxis)

            ' The nine Cartesian values follow the joint values in parentheses, separated by
            ' commas, in the order X,Y,Z, then the I,J,K vector, then the U,V,W vector.
            TextLine &= "(" & X.ToString("0.######").Replace(",", ".") & "," & Y.ToString("0.######").Replace(",", ".") & "," & Z.ToString("0.######").Replace(",", ".") & "," & TCPAxis.X.ToString("0.######").Replace(",", ".") & "," & TCPAxis.Y.ToString("0.######").Replace(",", ".") & "," & TCPAxis.Z.ToString("0.######").Replace(",", ".") & "," & ZeroTCPAxis.X.ToString("0.######").Replace(",", ".") & "," & ZeroTCPAxis.Y.ToString("0.######").Replace(",", ".") & "," & ZeroTCPAxis.Z.ToString("0.######").Replace(",", ".") & ")"

            ' The new point is parsed from this text; its point type comes from the caller, and
            ' its move type is taken from oPoint2, the end of the segment.
            Dim oOutputPoint As New PowerMILLSimuPoint(TextLine, Nothing, oInterpolatedEndPoint, False)
            oOutputPoint.PointType = oPointType
            oOutputPoint.RobotMoveType = oPoint2.RobotMoveType
            oPowerMILLSimuPointList.Points.Add(oOutputPoint)
            oInterpolatedEndPoint = oOutputPoint
        Next
        ' oPoint2 closes the list, so joining two adjacent segments repeats the point they share.
        oPowerMILLSimuPointList.Points.Add(oPoint2)
        Return oPowerMILLSimuPointList

    End Function

End Class
