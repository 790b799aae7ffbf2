Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects

''' <summary>The library members the robot plug-in calls for jogging, constraints and replay.</summary>
Public Class RobotPluginCallsTests

    <Fact>
    Public Sub RotateAroundAxis_TurnsByTheRightHandRuleInDegrees()
        ' A point about the Z axis of its frame: X turns into Y.
        Dim oPoint As Point = MathTools.RotateAroundAxis(New Point(1, 0, 0), Enumerators.XYZ.Z, 90)
        Assert.Equal(0.0, oPoint.X, 9)
        Assert.Equal(1.0, oPoint.Y, 9)
        Assert.Equal(0.0, oPoint.Z, 9)
        ' A point about X, the other way: Y turns into -Z.
        oPoint = MathTools.RotateAroundAxis(New Point(0, 2, 0), Enumerators.XYZ.X, -90)
        Assert.Equal(0.0, oPoint.Y, 9)
        Assert.Equal(-2.0, oPoint.Z, 9)
        ' A tool axis about the tool's own X (the jog pendant's call): Z turns into -Y.
        Dim oVector As Vector = MathTools.RotateAroundAxis(New Vector(0, 0, 1), New Point(0, 0, 0), New Vector(1, 0, 0), 90)
        Assert.Equal(0.0, oVector.X, 9)
        Assert.Equal(-1.0, oVector.Y, 9)
        Assert.Equal(0.0, oVector.Z, 9)
    End Sub

    <Fact>
    Public Sub ToolpathToMachineToolSpace_TurnsWithTheRotaryTableAtThePointsAngle()
        Dim sCell As String = RobotCellTests.MakeCell("KUKA",
            Function(mtd) mtd.Replace("<machine_part NAME=""table"" />", "<machine_part NAME=""positioner""><axis><control_info ADDRESS=""T"" MIN=""-360"" MAX=""360"" HOME=""0"" PRIORITY=""AUTO"" /><simple_rotary X=""2000"" Y=""0"" Z=""0"" I=""0"" J=""0"" K=""1"" /></axis><machine_part NAME=""table"" /></machine_part>"))
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(sCell)
        Assert.Equal(Enumerators.MachinePart.Table, oRobot.E1.MachinePart)
        Dim oPoint As New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 T90 (100,0,0,0,0,-1,1,0,0)", Nothing)
        ' The toolpath's X direction lies along the machine's Y once the table has turned 90 degrees.
        Dim oVector As Vector = MathTools.TransformVectorFromToolpathSpaceToMachineToolSpace(oRobot, oPoint, New Vector(oPoint.U, oPoint.V, oPoint.W))
        Assert.Equal(0.0, oVector.X, 9)
        Assert.Equal(1.0, oVector.Y, 9)
        ' The tool axis along the table axis keeps its direction.
        oVector = MathTools.TransformVectorFromToolpathSpaceToMachineToolSpace(oRobot, oPoint, New Vector(oPoint.I, oPoint.J, oPoint.K))
        Assert.Equal(-1.0, oVector.Z, 9)
        ' A robot without external axes leaves every direction as it is.
        oVector = MathTools.TransformVectorFromToolpathSpaceToMachineToolSpace(RobotCellTests.LoadCell(), oPoint, New Vector(1, 0, 0))
        Assert.Equal(1.0, oVector.X, 9)
    End Sub

    <Fact>
    Public Sub Point_ReadWithoutArgumentGivesTheWorkplaneValues()
        RobotCellTests.LoadCell()
        ' A workplane turned 90 degrees about Z.
        Dim oWorkplane As New WorkplaneMatrix(New Point(0, 0, 0), New Matrix3x3(New Vector(0, 1, 0), New Vector(-1, 0, 0), New Vector(0, 0, 1)))
        Dim oPoint As New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 (100,0,500,0,0,-1,1,0,0)", oWorkplane)
        Assert.Equal(1.0, oPoint.U(False), 9)
        Assert.Equal(oPoint.U(True), oPoint.U, 9)
        Assert.Equal(oPoint.V(True), oPoint.V, 9)
        Assert.Equal(oPoint.X(True), oPoint.X, 9)
        Assert.NotEqual(oPoint.U(False), oPoint.U, 3)
    End Sub

    <Fact>
    Public Sub IsCollisionChecked_OnlyWhenAPointCarriesAState()
        RobotCellTests.LoadCell()
        Dim oList As New PowerMILLSimuPointList
        Assert.False(oList.IsCollisionChecked)
        oList.Points.Add(New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0) TIME=0", Nothing))
        Assert.False(oList.IsCollisionChecked)
        oList.Points.Add(New PowerMILLSimuPoint("A0 B-90 C90 D0 E30 F0 (1000,0,500,0,0,-1,1,0,0) TIME=1 COLLISION_STATE=NONE", Nothing))
        Assert.True(oList.IsCollisionChecked)
    End Sub

End Class
