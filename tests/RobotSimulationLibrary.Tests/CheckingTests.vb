Imports RobotSimulationLibrary

''' <summary>Singularity, axis limits, joint-angle smoothing and the PRIPost transform over simulated points.</summary>
Public Class CheckingTests

    Private Shared Function Point(ByVal Line As String) As PowerMILLSimuPoint
        Return New PowerMILLSimuPoint(Line, Nothing, Nothing)
    End Function

    <Fact>
    Public Sub WristSingularity_BandAroundA5ZeroAndSideFromTheAxisDirection()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell()
        Dim oSide As SingularityChecking.enumWristSide
        ' A5 turns about +Y in the sample cell, so a positive A5 is the Down side.
        Assert.True(SingularityChecking.IsWristSingularityPoint(oRobot, Point("A0 B-90 C90 D0 E1.5 F0 (1000,0,500,0,0,-1,1,0,0)"), 2, oSide))
        Assert.Equal(SingularityChecking.enumWristSide.Down, oSide)
        Assert.True(SingularityChecking.IsWristSingularityPoint(oRobot, Point("A0 B-90 C90 D0 E-2 F0 (1000,0,500,0,0,-1,1,0,0)"), 2, oSide))
        Assert.Equal(SingularityChecking.enumWristSide.Up, oSide)
        Assert.False(SingularityChecking.IsWristSingularityPoint(oRobot, Point("A0 B-90 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0)"), 2, oSide))
    End Sub

    <Fact>
    Public Sub AxisLimits_MachineAndUserDefinedLimits()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell()
        Dim dClosest As Double = 0
        Assert.False(AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(oRobot, Enumerators.Joint.A2, -150, dClosest))
        Assert.Equal(-140.0, dClosest)
        Assert.True(AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(oRobot, Enumerators.Joint.A2, -100, dClosest))

        Dim oStatus As AxisLimitsChecking.structAxisLimitsStatus
        ' A2 limit -140 narrowed by the 0.5 tolerance.
        Assert.True(AxisLimitsChecking.IsAxisLimitReached(oRobot, Point("A0 B-139.8 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0)"), 1, 0.5, False, oStatus))
        Assert.Equal(AxisLimitsChecking.enumAxisLimit.Min, oStatus.AxisLimitReached)
        Assert.Equal(Enumerators.Joint.A2, oStatus.Joint)
        Dim oInside As PowerMILLSimuPoint = Point("A0 B-90 C85 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0)")
        Assert.False(AxisLimitsChecking.IsAxisLimitReached(oRobot, oInside, 1, 0.5, False, oStatus))
        Assert.Equal(AxisLimitsChecking.enumAxisLimit.None, oStatus.AxisLimitReached)
        ' A user limit inside the machine range applies only when asked for.
        oRobot.A3.UserDefineMax = 80
        Assert.True(AxisLimitsChecking.IsAxisLimitReached(oRobot, oInside, 1, 0.5, True, oStatus))
        Assert.Equal(AxisLimitsChecking.enumAxisLimit.Max, oStatus.AxisLimitReached)
        Assert.Equal(Enumerators.Joint.A3, oStatus.Joint)
    End Sub

    <Fact>
    Public Sub JointSmoothing_SplitsJointStepsToTheMaximumAngle()
        RobotCellTests.LoadCell()
        Dim oList As New PowerMILLSimuPointList
        oList.Points.Add(Point("A0 B-90 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0)"))
        oList.Points.Add(Point("A10 B-86 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0)"))
        Dim oResult As PowerMILLSimuPointList = JointAngleSmoothing.GetLinearizedPointList(oList, Enumerators.JogType.JOINT, 0.1, 1.0, False, PowerMILLSimuPoint.enumPointType.ToolpathPoint)
        Assert.Equal(0.0, oResult.FirstPoint.A1)
        Assert.Equal(10.0, oResult.LastPoint.A1)
        ' The largest step (A1, 10 degrees) at 1 degree: CInt(10 / 1) + 1 = 11 equal steps, the other joints in proportion.
        Assert.Equal(12, oResult.Count)
        For i As Integer = 1 To oResult.Count - 1
            Assert.Equal(10.0 / 11, oResult.Points(i).A1 - oResult.Points(i - 1).A1, 5)
        Next
        Assert.Equal(-90.0 + 4.0 / 11, oResult.Points(1).A2, 5)
    End Sub

    <Fact>
    Public Sub JointSmoothing_EachAxisStaysUnderTheLimitOfItsType()
        ' A linear track (T) moves 10 mm at 2 mm a step, A1 turns 5 degrees at 0.5: A1 needs more steps.
        RobotCellTests.LoadCell(RobotCellTests.MakeCell("KUKA", Function(mtd) mtd.Replace("<machine_part NAME=""table"" />", "<machine_part NAME=""table""><axis><control_info ADDRESS=""T"" MIN=""-5000"" MAX=""5000"" HOME=""0"" PRIORITY=""AUTO"" /><simple_linear I=""1"" J=""0"" K=""0"" /></axis></machine_part>")))
        Dim oList As New PowerMILLSimuPointList
        oList.Points.Add(Point("A0 B-90 C90 D0 E30 F0 T0 (1000,0,500,0,0,-1,1,0,0)"))
        oList.Points.Add(Point("A5 B-90 C90 D0 E30 F0 T10 (1000,0,500,0,0,-1,1,0,0)"))
        Dim oResult As PowerMILLSimuPointList = JointAngleSmoothing.GetLinearizedPointList(oList, Enumerators.JogType.JOINT, 2.0, 0.5, False, PowerMILLSimuPoint.enumPointType.ToolpathPoint)
        Assert.Equal(10.0, oResult.LastPoint.E1)
        For i As Integer = 1 To oResult.Count - 1
            Assert.InRange(oResult.Points(i).A1 - oResult.Points(i - 1).A1, 0.0, 0.5)
        Next
    End Sub

    ''' <summary>The sample cell with a rotary table axis (along +Z through AxisXY) on the table
    ''' attach point at X 2000 (its X axis along AttachUVW), and the post-processor's automatic
    ''' transform about it.</summary>
    Private Shared Function TableCell(ByVal AxisXY As String, ByVal AttachUVW As String) As RobotSimulation
        Dim sCell As String = RobotCellTests.MakeCell("KUKA",
            Function(mtd) mtd.Replace("<machine_part NAME=""table"" />", "<machine_part NAME=""table""><axis><control_info ADDRESS=""T"" MIN=""-360"" MAX=""360"" HOME=""0"" PRIORITY=""AUTO"" /><simple_rotary " & AxisXY & " Z=""0"" I=""0"" J=""0"" K=""1"" /></axis></machine_part>") _
                             .Replace("<table_attach_point PART=""table"" X=""0"" Y=""0"" Z=""0"" I=""0"" J=""0"" K=""1"" U=""1"" V=""0"" W=""0""", "<table_attach_point PART=""table"" X=""2000"" Y=""0"" Z=""0"" I=""0"" J=""0"" K=""1"" " & AttachUVW),
            Function(post) post.Replace("<Arcs Enabled=""False"" />", "<Arcs Enabled=""False"" /><CoordinateTransform Enabled=""True"" TransformOrder=""E1""><E1 Enabled=""True"" Direction=""Positive"" Coord=""Auto"" /></CoordinateTransform>"))
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(sCell)
        Assert.True(oRobot.E1.Exists)
        oRobot.PostProcessor.MultiaxisCoordinateTransform = New PRIPostProcessor.CoordinateTransform(New MathObjects.WorkplaneMatrix)
        Return oRobot
    End Function

    <Fact>
    Public Sub PRIPostTransform_TurnsThePointWithTheRotaryTable()
        Dim oRobot As RobotSimulation = TableCell("X=""2000"" Y=""0""", "U=""1"" V=""0"" W=""0""")
        Dim oPoint As PowerMILLSimuPoint = Point("A0 B-90 C90 D0 E30 F0 T90 (100,0,0,0,0,-1,1,0,0)")
        Dim oTurned As PowerMILLSimuPoint = PowerMILLSimuPointTransform.TransformPowerMILLPointUsingPRIPostSettings(oRobot, oPoint, False)
        ' 90 degrees about the table axis (through the table attach point, along +Z).
        Assert.Equal(0.0, oTurned.X(False), 6)
        Assert.Equal(100.0, oTurned.Y(False), 6)
        Assert.Equal(0.0, oTurned.Z(False), 6)
        Assert.Equal(1.0, oTurned.V(False), 6)
        Assert.Equal(-1.0, oTurned.K(False), 6)
        Assert.True(oTurned.IsTransformPowerMILLPointUsingPRIPostSettings)
        ' Transforming back gives the recorded point.
        Dim oBack As PowerMILLSimuPoint = PowerMILLSimuPointTransform.TransformPowerMILLPointUsingPRIPostSettings(oRobot, New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 T90 (0,100,0,0,0,-1,0,1,0)", Nothing, Nothing), True)
        Assert.Equal(100.0, oBack.X(False), 6)
        Assert.Equal(0.0, oBack.Y(False), 6)
        ' With the attach frame turned 90 degrees about Z, an axis 500, 200 mm from it in world
        ' directions lies 200, -500 mm from it in its own.
        Dim oTransform As PRIPostProcessor.CoordinateTransform = TableCell("X=""2500"" Y=""200""", "U=""0"" V=""1"" W=""0""").PostProcessor.MultiaxisCoordinateTransform
        Assert.Equal("200 -500 0 0 0 1", String.Join(" ", {oTransform.E1Origin.X, oTransform.E1Origin.Y, oTransform.E1Origin.Z, oTransform.E1Vector.X, oTransform.E1Vector.Y, oTransform.E1Vector.Z}.Select(Function(v) Math.Round(v, 6) + 0.0)))
    End Sub

    <Fact>
    Public Sub PRIPostTransform_KeepsThePointParametersOnceAndItsGeometryCode()
        Dim oRobot As RobotSimulation = TableCell("X=""2000"" Y=""0""", "U=""1"" V=""0"" W=""0""")
        Dim oTurned As PowerMILLSimuPoint = PowerMILLSimuPointTransform.TransformPowerMILLPointUsingPRIPostSettings(oRobot, Point("A0 B-90 C90 D0 E30 F0 T90 (100,0,0,0,0,-1,1,0,0) GEOMETRY=2 NOZZLE=3"), False)
        Assert.Equal({"NOZZLE=3"}, oTurned.PointParameters.Select(Function(p) p.Name & "=" & p.Value).ToArray)
        ' The line written back reads as the recorded geometry code (2: arc mid).
        Assert.Equal(2, Point(oTurned.TextLine(False)).Geometry)
    End Sub

    <Fact>
    Public Sub Licence_TheStandInRefusesEveryRobotLanguage()
        Dim oResult As Dictionary(Of String, Integer) = New PRILicensingCheckResult().GetLicenseCheckResult()
        Assert.Equal([Enum].GetValues(GetType(RobotSimulation.emunRobotManufacturer)).Length, oResult.Count)
        Assert.Contains("KUKA|ROBOT--KUKA", oResult.Keys)
        Assert.All(oResult.Values, Sub(d) Assert.Equal(0, d))
        ' The refusal comes from the licence back end itself, not from a missing library.
        Dim oCheckOut As Licensing.CheckOutResult = Licensing.CheckOut("ROBOT--KUKA")
        Assert.Equal(Licensing.LicenseStatus.Invalid, oCheckOut.Status)
        Assert.Contains("refused", oCheckOut.Message)
        Assert.False(Licensing.IsAvailable("ROBOT--KUKA"))
    End Sub

End Class
