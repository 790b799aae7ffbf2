''' <summary>
''' Densifies a robot point list so that no step between neighbouring points goes past a linear or
''' an angular limit; new points are written as text lines and parsed back into PowerMILLSimuPoint
''' objects. GetLinearizedPointList drives the work. It can first reduce controlled rotary external
''' axes modulo 360 through GetPowerMILLSimuPointWithExternalAxisModulated. For WORLD data it then
''' splits by position, by the I,J,K vector and by the U,V,W vector, and for both JOINT and WORLD it
''' finally splits by joint values. Every split goes through GetLinearizedPowerMILLPointList, and
''' the joint pass sizes its step count with GetMaxJointAngleDifference and GetMaxJointStepRatio.
''' Axis existence, type, address and controlled flags all come from the shared
''' GlobalVariables.oRobot, so that object must be set up before any call.
''' </summary>
Public Class JointAngleSmoothing

    ''' <summary>
    ''' With fewer than two points the input list itself comes back; otherwise the result is a new
    ''' list. MaxLinearValue caps X,Y,Z steps and linear axes. MaxAngularValue caps the value
    ''' GetAngleBetweenTwoVectors returns for I,J,K and U,V,W, and also rotary axes.
    ''' IncludeFirstPoint and IncludeLastPoint drop the end points only after densifying, so the
    ''' points next to them stay.
    ''' </summary>
    Public Shared Function GetLinearizedPointList(ByVal oPowerMILLSimuPointList As PowerMILLSimuPointList, _
                                                                  ByVal DataToSmooth As Enumerators.JogType, _
                                                                  ByVal MaxLinearValue As Double, _
                                                                  ByVal MaxAngularValue As Double, _
                                                                  ByVal ModulateExternalRotaryAxes As Boolean, _
                                                                  ByVal oPointType As PowerMILLSimuPoint.enumPointType, _
                                                                  Optional ByVal IncludeFirstPoint As Boolean = True, _
                                                                  Optional ByVal IncludeLastPoint As Boolean = True _
                                                                  ) As PowerMILLSimuPointList

        ' We do not accept negligible values:
        If MaxLinearValue <= 0 Then MaxLinearValue = 0.1
        ' Clamping both limits to 0.1 also means the divisions by these limits further down never
        ' divide by zero or by a negative number.
        If MaxAngularValue <= 0 Then MaxAngularValue = 0.1

        ' With fewer than two points there is nothing to interpolate:
        If oPowerMILLSimuPointList.Points.Count < 2 Then
            ' This early return skips modulation and point-type stamping, so the caller gets back
            ' the same list object with the point types it already had.
            Return oPowerMILLSimuPointList
        End If

        ' ToolpathPointFirst works as a request to reuse the first input point's type. The chosen
        ' type is stamped on every point that is returned.
        If oPointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst Then oPointType = oPowerMILLSimuPointList.Points(0).PointType

        ' We do a little mathematical gymnastics if the controller regulates paths smoothing for Joint or Linear jog types. 

        ' Firstly, if the controller regulates the Modulus functionality for rotary external axes, we have to review our point list.
        ' We always modulate rotary external axes modulo 360°.

        Dim oModulatedPointList As New PowerMILLSimuPointList
        ' Modulation needs both a robot with external axes and the caller's flag. The rules for
        ' each axis are checked again inside GetPowerMILLSimuPointWithExternalAxisModulated.
        If GlobalVariables.oRobot.HasExternalAxes AndAlso ModulateExternalRotaryAxes Then


            oModulatedPointList = New PowerMILLSimuPointList
            For i As Integer = 0 To oPowerMILLSimuPointList.Points.Count - 1
                ' Each point goes through the single-point overload, which wraps it in a one-point
                ' list, so the axis tests run again for every point.
                oModulatedPointList.Points.Add(GetPowerMILLSimuPointWithExternalAxisModulated(oPowerMILLSimuPointList.Points(i)))
            Next i

        Else

            ' With no modulation, the input list object itself is used and no new list is built.
            oModulatedPointList = oPowerMILLSimuPointList ' End of tangency controller modulates rotary external axes

        End If ' Robot has external axes.


        ' Secondly, we will calculate with a temporary point list with linearized x,y,x,I,J,K,U,V,W! 
        ' The purpose here is that that temporary point list is consistent with the coordinates and axes delivered by the controller.

        Dim oLinearPointList As New PowerMILLSimuPointList

        ' JOINT input is densified only by the joint pass below. The Cartesian and vector passes
        ' apply to WORLD data only.
        If DataToSmooth = Enumerators.JogType.JOINT Then

            ' We are entering an already tangentially interpolated point list whose point coordinates and vectors are already available..
            ' In that case, we are done with pre-processing the point list.
            oLinearPointList = oModulatedPointList


        Else ' The enumerator DataToSmooth is Enumerators.JogType.WORLD

            ' We temporarily insert linear-based intermediate X,Y,Z,A1..A6,..,E10 points into oPowerMILLSimuPointList.Points:

            Dim oTempPointList As New PowerMILLSimuPointList
            ' First WORLD pass: each segment is split by its straight-line length. Example: a
            ' length of 3.2 with MaxLinearValue 1 gives CInt(3.2)+1 = 4 steps of 0.8, which is
            ' five points counting both ends. CInt rounds halves to even, so 2.5 gives 2 and 3.5
            ' gives 4.
            For i As Integer = 0 To oModulatedPointList.Points.Count - 2

                Dim oPoint1 As PowerMILLSimuPoint = oModulatedPointList.Points(i)
                Dim oPoint2 As PowerMILLSimuPoint = oModulatedPointList.Points(i + 1)

                Dim dLinearDistance As Double =
                        MathTools.GetDistanceBetween2Points(oPoint1.X, oPoint1.Y, oPoint1.Z, oPoint2.X, oPoint2.Y, oPoint2.Z)
                Dim oResultPointList As PowerMILLSimuPointList =
                        GetLinearizedPowerMILLPointList(oPoint1, oPoint2, CInt(dLinearDistance / MaxLinearValue) + 1, oPointType)
                ' Both end points of every segment are appended, so the end of one segment and the
                ' start of the next sit side by side here as two entries.
                For Each oPoint As PowerMILLSimuPoint In oResultPointList.Points
                    oTempPointList.Points.Add(oPoint)
                Next

            Next


            Dim TempPointListWithoutDuplicateConsecutivePoints As New PowerMILLSimuPointList
            ' Second pass: every step left by the first pass is split again by the angle between
            ' the I,J,K vectors at its ends. A short move with a large tool-axis change gets its
            ' extra points here.
            For i As Integer = 0 To oTempPointList.Points.Count - 2

                Dim oPoint1 As PowerMILLSimuPoint = oTempPointList.Points(i)
                Dim oPoint2 As PowerMILLSimuPoint = oTempPointList.Points(i + 1)

                Dim dAngularDistance As Double =
                        MathTools.GetAngleBetweenTwoVectors(oPoint1.I, oPoint1.J, oPoint1.K, oPoint2.I, oPoint2.J, oPoint2.K)
                Dim oResultPointList As PowerMILLSimuPointList =
                        GetLinearizedPowerMILLPointList(oPoint1, oPoint2, CInt(dAngularDistance / MaxAngularValue) + 1, oPointType)
                For Each oPoint As PowerMILLSimuPoint In oResultPointList.Points
                    TempPointListWithoutDuplicateConsecutivePoints.Points.Add(oPoint)
                Next

            Next


            Dim Temp2PointListWithoutDuplicateConsecutivePoints As New PowerMILLSimuPointList
            ' Third pass: the same split again, now by the angle between the U,V,W vectors,
            ' applied to every step the second pass produced.
            For i As Integer = 0 To TempPointListWithoutDuplicateConsecutivePoints.Points.Count - 2

                Dim oPoint1 As PowerMILLSimuPoint = TempPointListWithoutDuplicateConsecutivePoints.Points(i)
                Dim oPoint2 As PowerMILLSimuPoint = TempPointListWithoutDuplicateConsecutivePoints.Points(i + 1)

                Dim dAngularDistance As Double =
                        MathTools.GetAngleBetweenTwoVectors(oPoint1.U, oPoint1.V, oPoint1.W, oPoint2.U, oPoint2.V, oPoint2.W)
                Dim oResultPointList As PowerMILLSimuPointList =
                        GetLinearizedPowerMILLPointList(oPoint1, oPoint2, CInt(dAngularDistance / MaxAngularValue) + 1, oPointType)
                For Each oPoint As PowerMILLSimuPoint In oResultPointList.Points
                    Temp2PointListWithoutDuplicateConsecutivePoints.Points.Add(oPoint)
                Next

            Next



            ' Done with all transformations.

            oLinearPointList = Temp2PointListWithoutDuplicateConsecutivePoints

        End If

        ' No matter if the enumeration is JOINT or WORLD, we finally insert linear-based intermediate A1..A6,..,E10 points into oPowerMILLSimuPointList.Points:

        Dim oFinalPointList As New PowerMILLSimuPointList
        ' Joint pass, used for JOINT and WORLD alike. Each segment is split so that no axis moves
        ' more than the limit of its own type in one step.
        For i As Integer = 0 To oLinearPointList.Points.Count - 2

            Dim oPoint1 As PowerMILLSimuPoint = oLinearPointList.Points(i)
            Dim oPoint2 As PowerMILLSimuPoint = oLinearPointList.Points(i + 1)

            Dim MaxJointAngleDifference As Double
            Dim AxisType As Enumerators.AxisType
            ' The axis with the largest raw change picks the limit here, and every axis is also
            ' measured against the limit of its own type below. On an early 0 return AxisType keeps
            ' its default, but a zero difference gives one step under either limit.
            MaxJointAngleDifference = GetMaxJointAngleDifference(oPoint1, oPoint2, AxisType)
            Dim NumberOfIntermediatePoints As Integer = 0

            If AxisType = Enumerators.AxisType.Linear Then
                ' The raw change is divided by the limit for the type of the axis that changed
                ' most. Example: a rotary A1 change of 3.6 with MaxAngularValue 1 gives CInt(3.6)
                ' = 4, and the call below then makes 5 steps.
                NumberOfIntermediatePoints = CInt(MaxJointAngleDifference / MaxLinearValue)
            Else
                NumberOfIntermediatePoints = CInt(MaxJointAngleDifference / MaxAngularValue)
            End If
            ' The ratio measure catches an axis whose own limit is tighter than the raw maximum
            ' suggests. Example: A2 moves 5 (angular limit 1, ratio 5) and a linear E1 moves 3
            ' (linear limit 0.5, ratio 6). The raw maximum picks A2 and gives 5, but the ratio
            ' gives 6, so the segment gets 7 steps.
            NumberOfIntermediatePoints = Math.Max(NumberOfIntermediatePoints, CInt(GetMaxJointStepRatio(oPoint1, oPoint2, MaxLinearValue, MaxAngularValue)))

            ' Here the number of joint-based points is established and required for iterating jointangles in newly formated Points:

            Dim oIntermediatePowerMILLSimuPointList As PowerMILLSimuPointList =
            GetLinearizedPowerMILLPointList(oPoint1, oPoint2, NumberOfIntermediatePoints + 1, oPointType)
            ' As in the WORLD passes, the shared point between two segments is appended twice. The
            ' filter below folds those repeats.
            For Each oPoint As PowerMILLSimuPoint In oIntermediatePowerMILLSimuPointList.Points
                oFinalPointList.Points.Add(oPoint)
            Next

        Next

        ' End points are dropped only after all splitting is done.
        If IncludeFirstPoint = False Then oFinalPointList.Points.Remove(oFinalPointList.FirstPoint)
        If IncludeLastPoint = False Then oFinalPointList.Points.Remove(oFinalPointList.LastPoint)

        ' Temporary point list relocates points according to process path but assigned joint angles 
        ' are not necessarily "next to each other on the path".
        ' The InverseKinematics function assigns joint angles on copied points depending on their proximity
        ' to joint angles of the previous point.
        ' With that said, it's possible to have a point "split in two without altering its Cartesian coordinates.

        If oFinalPointList.Points.Count > 2 Then
            ' Repeated points at segment joins are folded here. A point whose TCP matches the last
            ' kept point is kept only when its trimmed JointPositionsExact text differs, so the
            ' same pose reached with other joint values stays visible.
            Dim oCleanPointList As New PowerMILLSimuPointList
            ' Seeding with the first point gives every later point a kept point to compare with.
            oCleanPointList.Points.Add(oFinalPointList.Points(0))
            For i As Integer = 1 To oFinalPointList.Points.Count - 1
                If oCleanPointList.LastPoint.IsSameTCP(oFinalPointList.Points(i)) = False Then
                    oCleanPointList.Points.Add(oFinalPointList.Points(i))
                Else
                    ' Joint positions are compared as trimmed text, not as numbers. Two joint sets
                    ' that print the same count as equal.
                    If oCleanPointList.LastPoint.JointPositionsExact.Trim <> oFinalPointList.Points(i).JointPositionsExact.Trim Then
                        ' Adding the point to show the rotation error.
                        oCleanPointList.Points.Add(oFinalPointList.Points(i))
                    Else
                        ' Dropping it and do not show it at all. There is Not_A_Rotation.
                    End If
                End If
            Next

            ' The end point of a segment can be the caller's own object, because
            ' GetLinearizedPowerMILLPointList appends oPoint2 itself. This stamping can therefore
            ' change PointType on objects in the input list too.
            For Each oPoint As PowerMILLSimuPoint In oCleanPointList.Points
                oPoint.PointType = oPointType
            Next
            Return oCleanPointList
        Else
            ' With two points or fewer, no filtering is done, so two points at the same TCP both
            ' stay.
            For Each oPoint As PowerMILLSimuPoint In oFinalPointList.Points
                oPoint.PointType = oPointType
            Next
            Return oFinalPointList
        End If
    End Function

    ''' <summary>
    ''' When no axis is in modulo mode, this returns the very point object it was given. Otherwise
    ''' it returns a new point built from edited text.
    ''' </summary>
    Public Shared Function GetPowerMILLSimuPointWithExternalAxisModulated(ByVal oPoint As PowerMILLSimuPoint) As PowerMILLSimuPoint
        Dim oPointList As New PowerMILLSimuPointList
        oPointList.Points.Add(oPoint)
        oPointList = GetPowerMILLSimuPointWithExternalAxisModulated(oPointList)
        Return oPointList.FirstPoint
    End Function


    ''' <summary>
    ''' When no rotary external axis is both modulo and controlled, the same list object is
    ''' returned. Otherwise every point is rebuilt from its edited text line, including points whose
    ''' values did not change.
    ''' </summary>
    Public Shared Function GetPowerMILLSimuPointWithExternalAxisModulated(ByVal oList As PowerMILLSimuPointList) As PowerMILLSimuPointList
        Dim ModOutputPointList As New PowerMILLSimuPointList

        ' The tangency controller forces rotary axes values modulo 360.
        Dim IsModuloMode As Boolean = False
        ' IsModuloMode turns on when any one of E1 to E12 exists, is rotary, is set to modulo in
        ' simulation and is controlled. The same four tests choose which axes get edited below.
        If GlobalVariables.oRobot.E1.Exists AndAlso GlobalVariables.oRobot.E1.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E1) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E1) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E2.Exists AndAlso GlobalVariables.oRobot.E2.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E2) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E2) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E3.Exists AndAlso GlobalVariables.oRobot.E3.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E3) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E3) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E4.Exists AndAlso GlobalVariables.oRobot.E4.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E4) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E4) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E5.Exists AndAlso GlobalVariables.oRobot.E5.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E5) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E5) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E6.Exists AndAlso GlobalVariables.oRobot.E6.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E6) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E6) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E7.Exists AndAlso GlobalVariables.oRobot.E7.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E7) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E7) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E8.Exists AndAlso GlobalVariables.oRobot.E8.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E8) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E8) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E9.Exists AndAlso GlobalVariables.oRobot.E9.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E9) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E9) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E10.Exists AndAlso GlobalVariables.oRobot.E10.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E10) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E10) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E11.Exists AndAlso GlobalVariables.oRobot.E11.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E11) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E11) Then
            IsModuloMode = True
        End If
        If GlobalVariables.oRobot.E12.Exists AndAlso GlobalVariables.oRobot.E12.AxisType = Enumerators.AxisType.Rotary AndAlso
        GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E12) AndAlso
        GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E12) Then
            IsModuloMode = True
        End If


        If IsModuloMode = True Then
            For Each oPoint As PowerMILLSimuPoint In oList.Points
                ' The reduction works on the point's text line and relies on the new point being
                ' parsed from it. No E value is set on a point directly.
                Dim sTextline As String = oPoint.TextLine
                Dim ModuloOutputPoint As PowerMILLSimuPoint

                If GlobalVariables.oRobot.E1.Exists AndAlso GlobalVariables.oRobot.E1.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E1) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E1) Then
                    Dim E1 As Double = oPoint.E1
                    ' Mod on a Double keeps the sign of the dividend: 725 gives 5, -370 gives -10
                    ' and 360 gives 0.
                    Dim ModulusE1 As Double = E1 Mod 360.0
                    ' The text searched for is the axis address followed by the value as
                    ' Double.ToString prints it, with commas turned into dots. If the text line
                    ' spells the value another way, for example with other decimals, Replace finds
                    ' nothing and that axis keeps its old value.
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E1.Address & oPoint.E1.ToString.Replace(",", "."), GlobalVariables.oRobot.E1.Address & ModulusE1.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E2.Exists AndAlso GlobalVariables.oRobot.E2.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E2) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E2) Then
                    Dim E2 As Double = oPoint.E2
                    Dim ModulusE2 As Double = E2 Mod 360.0
                    ' E2 to E12 repeat the E1 steps. Each edit works on the text already changed
                    ' by the axes before it.
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E2.Address & oPoint.E2.ToString.Replace(",", "."), GlobalVariables.oRobot.E2.Address & ModulusE2.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E3.Exists AndAlso GlobalVariables.oRobot.E3.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E3) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E3) Then
                    Dim E3 As Double = oPoint.E3
                    Dim ModulusE3 As Double = E3 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E3.Address & oPoint.E3.ToString.Replace(",", "."), GlobalVariables.oRobot.E3.Address & ModulusE3.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E4.Exists AndAlso GlobalVariables.oRobot.E4.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E4) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E4) Then
                    Dim E4 As Double = oPoint.E4
                    Dim ModulusE4 As Double = E4 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E4.Address & oPoint.E4.ToString.Replace(",", "."), GlobalVariables.oRobot.E4.Address & ModulusE4.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E5.Exists AndAlso GlobalVariables.oRobot.E5.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E5) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E5) Then
                    Dim E5 As Double = oPoint.E5
                    Dim ModulusE5 As Double = E5 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E5.Address & oPoint.E5.ToString.Replace(",", "."), GlobalVariables.oRobot.E5.Address & ModulusE5.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E6.Exists AndAlso GlobalVariables.oRobot.E6.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E6) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E6) Then
                    Dim E6 As Double = oPoint.E6
                    Dim ModulusE6 As Double = E6 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E6.Address & oPoint.E6.ToString.Replace(",", "."), GlobalVariables.oRobot.E6.Address & ModulusE6.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E7.Exists AndAlso GlobalVariables.oRobot.E7.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E7) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E7) Then
                    Dim E7 As Double = oPoint.E7
                    Dim ModulusE7 As Double = E7 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E7.Address & oPoint.E7.ToString.Replace(",", "."), GlobalVariables.oRobot.E7.Address & ModulusE7.ToString.Replace(",", "."))
                End If


                If GlobalVariables.oRobot.E8.Exists AndAlso GlobalVariables.oRobot.E8.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E8) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E8) Then
                    Dim E8 As Double = oPoint.E8
                    Dim ModulusE8 As Double = E8 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E8.Address & oPoint.E8.ToString.Replace(",", "."), GlobalVariables.oRobot.E8.Address & ModulusE8.ToString.Replace(",", "."))
                End If


                If GlobalVariables.oRobot.E9.Exists AndAlso GlobalVariables.oRobot.E9.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E9) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E9) Then
                    Dim E9 As Double = oPoint.E9
                    Dim ModulusE9 As Double = E9 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E9.Address & oPoint.E9.ToString.Replace(",", "."), GlobalVariables.oRobot.E9.Address & ModulusE9.ToString.Replace(",", "."))
                End If


                If GlobalVariables.oRobot.E10.Exists AndAlso GlobalVariables.oRobot.E10.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E10) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E10) Then
                    Dim E10 As Double = oPoint.E10
                    Dim ModulusE10 As Double = E10 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E10.Address & oPoint.E10.ToString.Replace(",", "."), GlobalVariables.oRobot.E10.Address & ModulusE10.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E11.Exists AndAlso GlobalVariables.oRobot.E11.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E11) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E11) Then
                    Dim E11 As Double = oPoint.E11
                    Dim ModulusE11 As Double = E11 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E11.Address & oPoint.E11.ToString.Replace(",", "."), GlobalVariables.oRobot.E11.Address & ModulusE11.ToString.Replace(",", "."))
                End If

                If GlobalVariables.oRobot.E12.Exists AndAlso GlobalVariables.oRobot.E12.AxisType = Enumerators.AxisType.Rotary AndAlso
                GlobalVariables.oRobot.Configuration.IsSimulationExternalAxisModulo(Enumerators.Joint.E12) AndAlso
                GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(Enumerators.Joint.E12) Then
                    Dim E12 As Double = oPoint.E12
                    Dim ModulusE12 As Double = E12 Mod 360.0
                    sTextline = sTextline.Replace(GlobalVariables.oRobot.E12.Address & oPoint.E12.ToString.Replace(",", "."), GlobalVariables.oRobot.E12.Address & ModulusE12.ToString.Replace(",", "."))
                End If

                ' The new point is built from the edited text alone through the one-argument
                ' constructor. The point type and other settings come only from what that text
                ' carries.
                ModuloOutputPoint = New PowerMILLSimuPoint(sTextline)
                ModOutputPointList.Points.Add(ModuloOutputPoint)
            Next
            Return ModOutputPointList

        Else
            Return oList
        End If


    End Function

    ''' <summary>
    ''' Returns the largest absolute change over A1 and over every later axis index that exists and
    ''' is marked controlled. Through AxisType it also returns the type of the axis that gave that
    ''' change. Linear and rotary changes are compared as raw numbers, so a change of 2 on a linear
    ''' axis outranks 1.5 on a rotary one.
    ''' </summary>
    Private Shared Function GetMaxJointAngleDifference(ByVal oPoint1 As PowerMILLSimuPoint, ByVal oPoint2 As PowerMILLSimuPoint, ByRef AxisType As Enumerators.AxisType) As Double
        Dim dDifference As Double = 0
        Dim dMaxDifference As Double = 0

        ' This method and GetMaxJointStepRatio return 0 under the same conditions. The caller then
        ' asks for a single step and gets back only the two end points.
        If GlobalVariables.oRobot.A1.Exists = False Then Return 0
        If oPoint1 Is Nothing Or oPoint2 Is Nothing Then Return 0

        dMaxDifference = Math.Abs(oPoint1.A1 - oPoint2.A1)
        AxisType = GlobalVariables.oRobot.A1.AxisType
        ' Indices start at 2 because A1 seeds the maximum. GetJointFromIndex maps each index to
        ' its joint, and the IsExternalAxisControlled test is applied to every index, not only to
        ' E axes.
        For iAxis As Integer = 2 To GlobalVariables._TotalNumberOfAxis ' We don't need to validate A1.
            If GlobalVariables.oRobot.Axis(PublicFunctions.GetJointFromIndex(iAxis)).Exists AndAlso GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(PublicFunctions.GetJointFromIndex(iAxis)) Then
                dDifference = Math.Abs(oPoint1.Axis(PublicFunctions.GetJointFromIndex(iAxis)) - oPoint2.Axis(PublicFunctions.GetJointFromIndex(iAxis)))
                ' The strict comparison keeps the earlier axis on a tie, so AxisType then reports
                ' the lower index.
                If dDifference > dMaxDifference Then
                    dMaxDifference = dDifference
                    AxisType = GlobalVariables.oRobot.Axis(PublicFunctions.GetJointFromIndex(iAxis)).AxisType
                End If
            End If

        Next

        Return dMaxDifference
    End Function

    ''' <summary>
    ''' Returns the largest ratio of absolute change to the limit of the axis type, over the same
    ''' axes as GetMaxJointAngleDifference.
    ''' </summary>
    Private Shared Function GetMaxJointStepRatio(ByVal oPoint1 As PowerMILLSimuPoint, ByVal oPoint2 As PowerMILLSimuPoint, ByVal MaxLinearValue As Double, ByVal MaxAngularValue As Double) As Double
        If GlobalVariables.oRobot.A1.Exists = False Then Return 0
        If oPoint1 Is Nothing Or oPoint2 Is Nothing Then Return 0

        ' A1 seeds the maximum with its change divided by the limit for its own axis type.
        Dim dMaxRatio As Double = Math.Abs(oPoint1.A1 - oPoint2.A1) / If(GlobalVariables.oRobot.A1.AxisType = Enumerators.AxisType.Linear, MaxLinearValue, MaxAngularValue)
        For iAxis As Integer = 2 To GlobalVariables._TotalNumberOfAxis
            Dim oJoint As Enumerators.Joint = PublicFunctions.GetJointFromIndex(iAxis)
            If GlobalVariables.oRobot.Axis(oJoint).Exists AndAlso GlobalVariables.oRobot.Configuration.IsExternalAxisControlled(oJoint) Then
                ' Each ratio is the number of limit-sized steps that axis would need. The caller
                ' rounds the largest one with CInt and compares it with the raw-difference count.
                dMaxRatio = Math.Max(dMaxRatio, Math.Abs(oPoint1.Axis(oJoint) - oPoint2.Axis(oJoint)) / If(GlobalVariables.oRobot.Axis(oJoint).AxisType = Enumerators.AxisType.Linear, MaxLinearValue, MaxAngularValue))
            End If
        Next

        Return dMaxRatio
    End Function

    ''' <summary>
    ''' Splits the move from oPoint1 to oPoint2 into NumberOfPointsToInsert equal steps and returns
    ''' that many points plus one: a new point from oPoint1, the interpolated points, then oPoint2
    ''' itself. Example: 4 gives quarter increments and points at 0, 1/4, 2/4, 3/4 and the end, five
    ''' in all.
    ''' </summary>
    Private Shared Function GetLinearizedPowerMILLPointList(ByVal oPoint1 As PowerMILLSimuPoint, ByVal oPoint2 As PowerMILLSimuPoint, ByVal NumberOfPointsToInsert As Integer, ByVal oPointType As PowerMILLSimuPoint.enumPointType) As PowerMILLSimuPointList
        Dim oPowerMILLSimuPointList As New PowerMILLSimuPointList
        Dim A1 As Double
        Dim A2 As Double
        Dim A3 As Double
        Dim A4 As Double
        Dim A5 As Double
        Dim A6 As Double

        Dim E1 As Double
        Dim E2 As Double
        Dim E3 As Double
        Dim E4 As Double
        Dim E5 As Double
        Dim E6 As Double
        Dim E7 As Double
        Dim E8 As Double
        Dim E9 As Double
        Dim E10 As Double
        Dim E11 As Double
        Dim E12 As Double

        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim I As Double
        Dim J As Double
        Dim K As Double
        Dim U As Double
        Dim V As Double
        Dim W As Double

        Dim PreviousPowerMILLSimuPoint As PowerMILLSimuPoint


        ' A count of 1 or less, including 0, makes no split. Both ends come back as points built
        ' from the inputs, each stamped with oPointType. Unlike the main path, the last point here
        ' is not oPoint2 itself.
        If NumberOfPointsToInsert <= 1 Then
            Dim oFirstPoint As New PowerMILLSimuPoint(oPoint1)
            Dim oSecondPoint As New PowerMILLSimuPoint(oPoint2)

            oFirstPoint.PointType = oPointType
            oSecondPoint.PointType = oPointType

            oPowerMILLSimuPointList.Points.Add(oFirstPoint)
            oPowerMILLSimuPointList.Points.Add(oSecondPoint)
            Return oPowerMILLSimuPointList
        End If

        ' Setting incremental values for the robot axes and the external axes, if they do exist:
        If GlobalVariables.oRobot.A1.Exists Then A1 = (oPoint2.A1 - oPoint1.A1) / NumberOfPointsToInsert
        ' Increments are per step. An axis that does not exist keeps 0 and is also left out when
        ' the text line is written.
        If GlobalVariables.oRobot.A2.Exists Then A2 = (oPoint2.A2 - oPoint1.A2) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.A3.Exists Then A3 = (oPoint2.A3 - oPoint1.A3) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.A4.Exists Then A4 = (oPoint2.A4 - oPoint1.A4) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.A5.Exists Then A5 = (oPoint2.A5 - oPoint1.A5) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.A6.Exists Then A6 = (oPoint2.A6 - oPoint1.A6) / NumberOfPointsToInsert

        If GlobalVariables.oRobot.E1.Exists Then E1 = (oPoint2.E1 - oPoint1.E1) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E2.Exists Then E2 = (oPoint2.E2 - oPoint1.E2) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E3.Exists Then E3 = (oPoint2.E3 - oPoint1.E3) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E4.Exists Then E4 = (oPoint2.E4 - oPoint1.E4) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E5.Exists Then E5 = (oPoint2.E5 - oPoint1.E5) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E6.Exists Then E6 = (oPoint2.E6 - oPoint1.E6) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E7.Exists Then E7 = (oPoint2.E7 - oPoint1.E7) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E8.Exists Then E8 = (oPoint2.E8 - oPoint1.E8) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E9.Exists Then E9 = (oPoint2.E9 - oPoint1.E9) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E10.Exists Then E10 = (oPoint2.E10 - oPoint1.E10) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E11.Exists Then E11 = (oPoint2.E11 - oPoint1.E11) / NumberOfPointsToInsert
        If GlobalVariables.oRobot.E12.Exists Then E12 = (oPoint2.E12 - oPoint1.E12) / NumberOfPointsToInsert

        ' Setting incremental values for X, Y, Z, I, J, K, U, V and W:
        X = (oPoint2.X - oPoint1.X) / NumberOfPointsToInsert
        ' Vector components are interpolated one by one and normalised afterwards, so intermediate
        ' directions are not spaced at equal angles.
        Y = (oPoint2.Y - oPoint1.Y) / NumberOfPointsToInsert
        Z = (oPoint2.Z - oPoint1.Z) / NumberOfPointsToInsert
        I = (oPoint2.I - oPoint1.I) / NumberOfPointsToInsert
        J = (oPoint2.J - oPoint1.J) / NumberOfPointsToInsert
        K = (oPoint2.K - oPoint1.K) / NumberOfPointsToInsert
        U = (oPoint2.U - oPoint1.U) / NumberOfPointsToInsert
        V = (oPoint2.V - oPoint1.V) / NumberOfPointsToInsert
        W = (oPoint2.W - oPoint1.W) / NumberOfPointsToInsert

        ' Adding the initial point to the return list:
        PreviousPowerMILLSimuPoint = New PowerMILLSimuPoint(oPoint1)
        ' The first point is new and built from oPoint1. It is also the first previous point
        ' handed to the constructor of the next point.
        PreviousPowerMILLSimuPoint.PointType = oPointType
        oPowerMILLSimuPointList.Points.Add(PreviousPowerMILLSimuPoint)

        ' Adding the intermediate points to the list:

        For iStep As Integer = 1 To NumberOfPointsToInsert - 1

            ' Each intermediate point is written as text: space-separated address and value pairs
            ' for the axes that exist, then X,Y,Z,I,J,K,U,V,W in brackets.
            Dim CurrentLine As String = ""

            ' Setting new values for A1..A6, E1..E10 and adding them to the string:

            If GlobalVariables.oRobot.A1.Exists Then CurrentLine += GlobalVariables.oRobot.A1.Address & Math.Round(oPoint1.A1 + (A1 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            ' Axis values are rounded to six decimals and formatted with "0.######", so 12.5
            ' prints as 12.5 and 3.0000004 prints as 3. Turning commas into dots gives a dot as
            ' the decimal separator even under cultures that use a comma.
            If GlobalVariables.oRobot.A2.Exists Then CurrentLine += GlobalVariables.oRobot.A2.Address & Math.Round(oPoint1.A2 + (A2 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.A3.Exists Then CurrentLine += GlobalVariables.oRobot.A3.Address & Math.Round(oPoint1.A3 + (A3 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.A4.Exists Then CurrentLine += GlobalVariables.oRobot.A4.Address & Math.Round(oPoint1.A4 + (A4 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.A5.Exists Then CurrentLine += GlobalVariables.oRobot.A5.Address & Math.Round(oPoint1.A5 + (A5 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.A6.Exists Then CurrentLine += GlobalVariables.oRobot.A6.Address & Math.Round(oPoint1.A6 + (A6 * iStep), 6).ToString("0.######").Replace(",", ".") & " "

            If GlobalVariables.oRobot.E1.Exists Then CurrentLine += GlobalVariables.oRobot.E1.Address & Math.Round(oPoint1.E1 + (E1 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E2.Exists Then CurrentLine += GlobalVariables.oRobot.E2.Address & Math.Round(oPoint1.E2 + (E2 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E3.Exists Then CurrentLine += GlobalVariables.oRobot.E3.Address & Math.Round(oPoint1.E3 + (E3 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E4.Exists Then CurrentLine += GlobalVariables.oRobot.E4.Address & Math.Round(oPoint1.E4 + (E4 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E5.Exists Then CurrentLine += GlobalVariables.oRobot.E5.Address & Math.Round(oPoint1.E5 + (E5 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E6.Exists Then CurrentLine += GlobalVariables.oRobot.E6.Address & Math.Round(oPoint1.E6 + (E6 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E7.Exists Then CurrentLine += GlobalVariables.oRobot.E7.Address & Math.Round(oPoint1.E7 + (E7 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E8.Exists Then CurrentLine += GlobalVariables.oRobot.E8.Address & Math.Round(oPoint1.E8 + (E8 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E9.Exists Then CurrentLine += GlobalVariables.oRobot.E9.Address & Math.Round(oPoint1.E9 + (E9 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E10.Exists Then CurrentLine += GlobalVariables.oRobot.E10.Address & Math.Round(oPoint1.E10 + (E10 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E11.Exists Then CurrentLine += GlobalVariables.oRobot.E11.Address & Math.Round(oPoint1.E11 + (E11 * iStep), 6).ToString("0.######").Replace(",", ".") & " "
            If GlobalVariables.oRobot.E12.Exists Then CurrentLine += GlobalVariables.oRobot.E12.Address & Math.Round(oPoint1.E12 + (E12 * iStep), 6).ToString("0.######").Replace(",", ".") & " "

            ' Setting new values for X, Y, Z, I, J, K, U, V and W and adding them to the string:
            Dim NewX As Double = oPoint1.X + (X * iStep)
            Dim NewY As Double = oPoint1.Y + (Y * iStep)
            Dim NewZ As Double = oPoint1.Z + (Z * iStep)
            Dim NewI As Double = oPoint1.I + (I * iStep) + 0.000000000001 ' 1e-12
            Dim NewJ As Double = oPoint1.J + (J * iStep) + 0.000000000001 ' 1e-12
            Dim NewK As Double = oPoint1.K + (K * iStep) + 0.000000000001 ' 1e-12
            Dim NewU As Double = oPoint1.U + (U * iStep) + 0.000000000001 ' 1e-12
            Dim NewV As Double = oPoint1.V + (V * iStep) + 0.000000000001 ' 1e-12
            Dim NewW As Double = oPoint1.W + (W * iStep) + 0.000000000001 ' 1e-12

            Dim oVectorFirstResultLine As MathObjects.Vector = New MathObjects.Vector(NewI, NewJ, NewK)
            ' Both interpolated vectors are normalised, because a straight blend between two unit
            ' vectors is usually shorter than unit length.
            oVectorFirstResultLine = MathTools.NormalizeVector(oVectorFirstResultLine)
            Dim oVectorSecondResultLine As MathObjects.Vector = New MathObjects.Vector(NewU, NewV, NewW)
            oVectorSecondResultLine = MathTools.NormalizeVector(oVectorSecondResultLine)

            ' If the two directions end up parallel, the second one is replaced by a direction
            ' perpendicular to the first, so the point still carries two distinct directions.
            If MathTools.VectorsAreParallel(oVectorFirstResultLine, oVectorSecondResultLine) = True Then
                Dim oBinormalVector As MathObjects.Vector = _
                MathTools.VectorProduct(oVectorFirstResultLine, New MathObjects.Vector(1, 0, 0))
                ' Crossing the first vector with the X axis gives a vector perpendicular to both.
                ' Crossing that with the first vector again gives a vector perpendicular to the
                ' first, lying in the plane it shares with X.
                oVectorSecondResultLine = MathTools.NormalizeVector(MathTools.VectorProduct(oBinormalVector, oVectorFirstResultLine))
                ' When the first vector lies along X, its product with X is zero and the
                ' construction fails, so the check is repeated using the Z axis instead.
                If MathTools.VectorsAreParallel(oVectorFirstResultLine, oVectorSecondResultLine) = True Then
                    oBinormalVector = MathTools.VectorProduct(oVectorFirstResultLine, New MathObjects.Vector(0, 0, 1))
                    oVectorSecondResultLine = MathTools.NormalizeVector(MathTools.VectorProduct(oBinormalVector, oVectorFirstResultLine))
                End If
            End If

            ' X,Y,Z are not rounded first, but the "0.######" format still limits them to six
            ' decimals. The two direction vectors are written as normalised.
            CurrentLine += "(" & NewX.ToString("0.######").Replace(",", ".") & "," & NewY.ToString("0.######").Replace(",", ".") & "," & NewZ.ToString("0.######").Replace(",", ".") & _
                                "," & oVectorFirstResultLine.X.ToString("0.######").Replace(",", ".") & "," & oVectorFirstResultLine.Y.ToString("0.######").Replace(",", ".") & "," & oVectorFirstResultLine.Z.ToString("0.######").Replace(",", ".") & _
                                "," & oVectorSecondResultLine.X.ToString("0.######").Replace(",", ".") & "," & oVectorSecondResultLine.Y.ToString("0.######").Replace(",", ".") & "," & oVectorSecondResultLine.Z.ToString("0.######").Replace(",", ".") & ")"

            ' Creating a new Point:

            Dim oPowerMILLSimuPoint As New PowerMILLSimuPoint(CurrentLine, , PreviousPowerMILLSimuPoint)
            oPowerMILLSimuPoint.PointType = oPointType
            ' Intermediate points take their RobotMoveType from oPoint2, the point the move leads
            ' to.
            oPowerMILLSimuPoint.RobotMoveType = oPoint2.RobotMoveType

            ' Adding the Point to the PointList to return:
            oPowerMILLSimuPointList.Points.Add(oPowerMILLSimuPoint)
            ' Chaining PreviousPowerMILLSimuPoint gives each new point the one built just before
            ' it, in path order.
            PreviousPowerMILLSimuPoint = oPowerMILLSimuPoint
        Next

        ' Adding the final point to the list to return:
        oPowerMILLSimuPointList.Points.Add(oPoint2)
        ' oPoint2 is added as it is, without being rebuilt or stamped with oPointType. Its type is
        ' set only by the final loop in GetLinearizedPointList.
        Return oPowerMILLSimuPointList
    End Function


End Class
