Imports PowerMillRobotPlugin

''' <summary>
''' The rotary table calibration, opened from the Robot Cell pane: the table's centre and axes
''' from points measured on it.
''' </summary>
Public Class TableCalibrationTests

    <Fact>
    Public Sub TableCentreAndAxesFromThreePointsOnACircleAndADirection()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButRotaryTableCalibration)
                        Dim f As frmTableCalibration = GlobalVariables.oRotaryTableCalibration
                        Assert.True(f.Visible)
                        r.Click(f.ButAdd)
                        ' Three points of a circle of radius 100 about (500, 200, 50) in a level plane, then
                        ' a point towards the table's X, 25 mm above the plane.
                        Dim points As Double()() = {New Double() {600, 200, 50}, New Double() {500, 300, 50}, New Double() {500, 100, 50}, New Double() {600, 300, 75}}
                        Dim boxes As TextBoxEx()() = {New TextBoxEx() {f.TxtPt1X, f.TxtPt1Y, f.TxtPt1Z}, New TextBoxEx() {f.TxtPt2X, f.TxtPt2Y, f.TxtPt2Z}, New TextBoxEx() {f.TxtPt3X, f.TxtPt3Y, f.TxtPt3Z}, New TextBoxEx() {f.TxtPt4X, f.TxtPt4Y, f.TxtPt4Z}}
                        For i As Integer = 0 To 3
                            For j As Integer = 0 To 2
                                r.Type(boxes(i)(j), points(i)(j).ToString(Globalization.CultureInfo.InvariantCulture))
                            Next
                        Next
                        ' The centre of the circle, Z normal to its plane, X towards the fourth point in the plane.
                        Dim result As String = String.Join(" ", {f.TxtTableX, f.TxtTableY, f.TxtTableZ, f.TxtTableXi, f.TxtTableXj, f.TxtTableXk, f.TxtTableYi, f.TxtTableYj, f.TxtTableYk, f.TxtTableZi, f.TxtTableZj, f.TxtTableZk}.Select(Function(t) t.Text))
                        Assert.Equal("500 200 50 0.707 0.707 0 -0.707 0.707 0 0 0 1", result)
                        ' A calibration without a name is refused.
                        Dim messages As Integer = r.Messages.Count
                        r.Click(f.ButSave)
                        Assert.Equal(messages + 1, r.Messages.Count)
                        Assert.Empty(f.CboRotaryTableCalibration.Items)
                        r.Type(f.TxtName, "Table 1")
                        r.Click(f.ButSave)
                        Assert.Empty(r.Errors)
                        ' Saved in the robot's cell configuration; opened again, the window shows it.
                        Assert.Contains("Table 1", File.ReadAllText(Path.Combine(r.Folder, "robot", "SixAxis.RobConfig")))
                        r.Click(f.ButClose)
                        r.Click(GlobalVariables.oRobotCell.ButRotaryTableCalibration)
                        f = GlobalVariables.oRotaryTableCalibration
                        Assert.Equal("Table 1", f.CboRotaryTableCalibration.Text)
                        Assert.Equal("500 200 50", f.TxtTableX.Text & " " & f.TxtTableY.Text & " " & f.TxtTableZ.Text)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub TableCentreFromThreePointsWithTheFirstAndThirdAlongWorldX()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButRotaryTableCalibration)
                        Dim f As frmTableCalibration = GlobalVariables.oRotaryTableCalibration
                        r.Click(f.ButAdd)
                        ' The same circle and direction, its first and third points 200 mm apart along the world's X.
                        Dim values As String() = {"600", "200", "50", "500", "300", "50", "400", "200", "50", "600", "300", "75"}
                        Dim boxes As TextBoxEx() = {f.TxtPt1X, f.TxtPt1Y, f.TxtPt1Z, f.TxtPt2X, f.TxtPt2Y, f.TxtPt2Z, f.TxtPt3X, f.TxtPt3Y, f.TxtPt3Z, f.TxtPt4X, f.TxtPt4Y, f.TxtPt4Z}
                        For i As Integer = 0 To 11
                            r.Type(boxes(i), values(i))
                        Next
                        Dim result As String = String.Join(" ", {f.TxtTableX, f.TxtTableY, f.TxtTableZ, f.TxtTableXi, f.TxtTableXj, f.TxtTableXk, f.TxtTableYi, f.TxtTableYj, f.TxtTableYk, f.TxtTableZi, f.TxtTableZj, f.TxtTableZk}.Select(Function(t) t.Text))
                        Assert.Equal("500 200 50 0.707 0.707 0 -0.707 0.707 0 0 0 1", result)
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

End Class
