Imports RobotSimulationLibrary

''' <summary>
''' The robot brands: each brand's cell loads and converts the simulated points, and each angle
''' convention gives the angles worked out by hand for known rotations. A point's tool frame has
''' its Z axis along IJK and its X axis along UVW.
''' </summary>
Public Class BrandTests

    Private Shared ReadOnly Brands() As String = {"AUTODESK", "KUKA", "ABB", "FANUC", "MOTOMAN", "STAUBLI", "HYUNDAI", "KAWASAKI", "COMAU", "NACHI", "UNIVERSAL", "EPSON", "HIWIN", "MITSUBISHI", "REIS", "PANASONIC"}

    ''' <summary>The brand's conversion of a point at (100, 200, 300) with the given tool axis and orientation vector.</summary>
    Private Shared Function Convert(ByVal oRobot As RobotSimulation, ByVal IJK As String, ByVal UVW As String) As PRIPostRobotPoint
        Dim oPoint As New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 (100,200,300," & IJK & "," & UVW & ")", Nothing, Nothing)
        Return oRobot.ConvertPowerMILLPointToPRIPostPoint(oPoint)
    End Function

    Private Shared Sub AssertAngles(ByVal R1 As Double, ByVal R2 As Double, ByVal R3 As Double, ByVal oPoint As PRIPostRobotPoint)
        Assert.Equal(R1, oPoint.R1, 6)
        Assert.Equal(R2, oPoint.R2, 6)
        Assert.Equal(R3, oPoint.R3, 6)
    End Sub

    <Fact>
    Public Sub EveryBrand_LoadsAndConvertsTheToolpath()
        For Each sBrand As String In Brands
            Dim sCell As String = RobotCellTests.MakeCell(sBrand)
            Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(sCell)
            Dim oManufacturer As RobotSimulation.emunRobotManufacturer = RobotSimulation.GetRobotManufacturerFromName(sBrand)
            Assert.True(oRobot.IsRobotValid(oManufacturer), sBrand)
            Dim oPoints As PowerMILLSimuPointList = NcProgram.LoadPowerMILLPointList(Path.Combine(sCell, "toolpath.robsim"), Nothing, False)
            For Each oPoint As PowerMILLSimuPoint In oPoints.Points
                Dim oConverted As PRIPostRobotPoint = oRobot.ConvertPowerMILLPointToPRIPostPoint(oPoint)
                Assert.Equal(oPoint.X, oConverted.X)
                Assert.Equal(oPoint.Y, oConverted.Y)
                Assert.Equal(oRobot.BaseDataConventionType, oConverted.RotaryConvention)
            Next
            ' The base and tool workplanes of the robot's own frame have no rotation in any convention.
            Dim oQuaternion As MathObjects.Quaternion = Nothing
            Dim oAxisAngle As MathObjects.AxisAngle4 = Nothing
            For Each oEuler As MathObjects.EulerAngle In {oRobot.GetBaseWorkplaneAngles(New MathObjects.Matrix3x3(True), oQuaternion, oAxisAngle), oRobot.GetToolWorkplaneAngles(New MathObjects.Matrix3x3(True), oQuaternion, oAxisAngle)}
                Assert.Equal(0.0, Math.Abs(oEuler.R1) + Math.Abs(oEuler.R2) + Math.Abs(oEuler.R3), 9)
            Next
            Assert.NotEqual("", oRobot.OutputWorkplaneName(oManufacturer, Enumerators.PartPosition.Table))
            Assert.NotEqual("", oRobot.AxisNameInRobotConvention(Enumerators.Joint.A1))
        Next
    End Sub

    <Fact>
    Public Sub EulerZYX_Kuka()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("KUKA"))
        ' 90 degrees about Z: X axis along +Y.
        AssertAngles(90, 0, 0, Convert(oRobot, "0,0,1", "0,1,0"))
        ' 90 degrees about X: tool axis along -Y.
        AssertAngles(0, 0, 90, Convert(oRobot, "0,-1,0", "1,0,0"))
        ' 90 about Z, then 90 about the new X: A = 90, B = 0, C = 90.
        AssertAngles(90, 0, 90, Convert(oRobot, "1,0,0", "0,1,0"))
        Assert.Equal("C", oRobot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.R3))
    End Sub

    <Fact>
    Public Sub Configuration_KukaStatusAndTurnFromTheJoints()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("KUKA"))
        ' In front of axis 1, A3 above the arm angle (atan(200 / 1200) = 9.5 deg), A5 positive; only A2 negative.
        Assert.Equal("Status='B010' (2) Turn='B000010' (2)", oRobot.GetRobotConfigurationInformation(New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0)", Nothing, Nothing)))
        ' Behind axis 1, A3 below the arm angle, A5 negative; A2, A3 and A5 negative.
        Assert.Equal("Status='B101' (5) Turn='B010110' (22)", oRobot.GetRobotConfigurationInformation(New PowerMILLSimuPoint("A0 B-90 C-30 D0 E-30 F0 (-1000,0,500,0,0,-1,1,0,0)", Nothing, Nothing)))
        ' A1 at 180 turns the front side round: the point at X -1000 is in front again.
        Assert.StartsWith("Status='B010' (2)", oRobot.GetRobotConfigurationInformation(New PowerMILLSimuPoint("A180 B-90 C90 D0 E30 F0 (-1000,0,500,0,0,-1,1,0,0)", Nothing, Nothing)))
    End Sub

    <Fact>
    Public Sub EulerFixedXYZ_Fanuc()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("FANUC"))
        ' W turns about the fixed X axis, R about the fixed Z axis: the order is the reverse of ZYX.
        AssertAngles(90, 0, 0, Convert(oRobot, "0,-1,0", "1,0,0"))
        AssertAngles(0, 0, 90, Convert(oRobot, "0,0,1", "0,1,0"))
        AssertAngles(90, 0, 90, Convert(oRobot, "1,0,0", "0,1,0"))
        ' Configuration: wrist not flipped, elbow up, in front of axis 1, no turns.
        Assert.Equal("'N U T, 0, 0, 0'", oRobot.GetRobotConfigurationInformation(New PowerMILLSimuPoint("A0 B-90 C0 D0 E30 F0 (100,200,300,0,0,1,1,0,0)", Nothing, Nothing)))
    End Sub

    <Fact>
    Public Sub EulerMovingXYZ_Staubli()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("STAUBLI"))
        AssertAngles(90, 0, 0, Convert(oRobot, "0,-1,0", "1,0,0"))
        AssertAngles(0, 0, 90, Convert(oRobot, "0,0,1", "0,1,0"))
        ' 90 about X, then 90 about the new Z: X axis along +Z, tool axis along -Y.
        AssertAngles(90, 0, 90, Convert(oRobot, "0,-1,0", "0,0,1"))
    End Sub

    <Fact>
    Public Sub EulerZYZ_KawasakiAndComauBaseWorkplane()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("KAWASAKI"))
        ' 90 about Y: tool axis along +X.
        AssertAngles(0, 90, 0, Convert(oRobot, "1,0,0", "0,0,-1"))
        ' 90 about Z, then 90 about the new Y: O = 90, A = 90, T = 0.
        AssertAngles(90, 90, 0, Convert(oRobot, "0,1,0", "0,0,-1"))
        ' COMAU shares the convention; its base workplane angles come from the COMAU object.
        Dim oComau As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("COMAU"))
        Dim oFrame As New MathObjects.Matrix3x3(New MathObjects.Vector(0, 0, -1), New MathObjects.Vector(-1, 0, 0), New MathObjects.Vector(0, 1, 0))
        Dim oEuler As MathObjects.EulerAngle = oComau.GetBaseWorkplaneAngles(oFrame, Nothing, Nothing)
        Assert.Equal(90.0, oEuler.R1, 6)
        Assert.Equal(90.0, oEuler.R2, 6)
        Assert.Equal(0.0, oEuler.R3, 6)
    End Sub

    <Fact>
    Public Sub Quaternion_Abb()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("ABB"))
        Dim oPoint As PRIPostRobotPoint = Convert(oRobot, "0,0,1", "0,1,0")
        Assert.Equal(Enumerators.RotaryConventionType.Quaternion, oPoint.RotaryConvention)
        ' 90 about Z: q = (cos 45, 0, 0, sin 45).
        Assert.Equal(Math.Sqrt(0.5), oPoint.Q1, 6)
        Assert.Equal(0.0, oPoint.Q2, 6)
        Assert.Equal(0.0, oPoint.Q3, 6)
        Assert.Equal(Math.Sqrt(0.5), oPoint.Q4, 6)
        ' Tool pointing down (180 about X): q = (0, 1, 0, 0).
        oPoint = Convert(oRobot, "0,0,-1", "1,0,0")
        Assert.Equal(0.0, oPoint.Q1, 6)
        Assert.Equal(1.0, oPoint.Q2, 6)
        ' Base workplane: the quaternion and the Euler angles derived from it.
        Dim oQuaternion As MathObjects.Quaternion = Nothing
        Dim oEuler As MathObjects.EulerAngle = oRobot.GetBaseWorkplaneAngles(New MathObjects.Matrix3x3(New MathObjects.Vector(0, 1, 0), New MathObjects.Vector(-1, 0, 0), New MathObjects.Vector(0, 0, 1)), oQuaternion, Nothing)
        Assert.Equal(Math.Sqrt(0.5), oQuaternion.Q4, 6)
        Assert.Equal(90.0, oEuler.R3, 6)
    End Sub

    <Fact>
    Public Sub AxisAngle_Universal()
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(RobotCellTests.MakeCell("UNIVERSAL"))
        Dim oPoint As PRIPostRobotPoint = Convert(oRobot, "0,0,1", "0,1,0")
        Assert.Equal(Enumerators.RotaryConventionType.AxisAngle, oPoint.RotaryConvention)
        ' 90 about Z: rotation vector (0, 0, pi / 2).
        AssertAngles(0, 0, Math.PI / 2, oPoint)
        ' 180 about X: (pi, 0, 0).
        AssertAngles(Math.PI, 0, 0, Convert(oRobot, "0,0,-1", "1,0,0"))
    End Sub

End Class
