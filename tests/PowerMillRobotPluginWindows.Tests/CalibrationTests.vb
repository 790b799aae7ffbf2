Imports PowerMillRobotPlugin

''' <summary>
''' The spindle and tool calibrations and the tool length database, opened from the Robot Cell
''' pane's tool calibration.
''' </summary>
Public Class CalibrationTests

    <Fact>
    Public Sub SpindleCalibrated_ToolPositionFromItsLength_ToolSavedInTheDatabaseAndReadBack()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButToolCalibration)
                        Dim calibration As frmToolCalibration = GlobalVariables.oToolCalibration
                        r.Click(calibration.ButAdd)
                        Dim spindle As frmSpindleCalibration = GlobalVariables.oSpindleCalibration
                        ' The spindle's attach point and axes typed in: tool axis along -Z from (100, 0, 200).
                        spindle.ChkOverrideSpindleInfo.Checked = True
                        r.Pump(50)
                        Dim fields As Control() = {spindle.TxtSpindleX, spindle.TxtSpindleY, spindle.TxtSpindleZ, spindle.TxtSpindleVectI, spindle.TxtSpindleVectJ, spindle.TxtSpindleVectK, spindle.TxtSpindleVectU, spindle.TxtSpindleVectV, spindle.TxtSpindleVectW}
                        Dim values As String() = {"100", "0", "200", "0", "0", "-1", "1", "0", "0"}
                        For i As Integer = 0 To fields.Length - 1
                            r.Type(fields(i), values(i))
                        Next
                        r.Type(spindle.TxtName, "Spindle 1")
                        r.Click(spindle.ButSave)
                        Assert.Equal("Spindle 1", calibration.CboSpindleCalibration.Text)
                        r.Type(calibration.TxtToolLenght, "150")
                        ' The tool tip 150 mm down the spindle axis: (100, 0, 50), the frame turned half a turn about X.
                        Assert.Equal("100 0 50", calibration.TxtToolX.Text & " " & calibration.TxtToolY.Text & " " & calibration.TxtToolZ.Text)
                        Assert.Equal(180.0, Math.Abs(calibration.TxtToolR1.Value) + Math.Abs(calibration.TxtToolR2.Value) + Math.Abs(calibration.TxtToolR3.Value), 3)
                        r.Click(calibration.ButToolBataBase)
                        Dim db As Form = GlobalVariables.oToolDatabase
                        Dim list As ListView = CType(db.Controls.Find("ListTool", True)(0), ListView)
                        list.Items(2).Selected = True
                        r.Pump(100)
                        r.Click(CType(db.Controls.Find("ButAddFromToolCalib", True)(0), Button))
                        r.Click(CType(db.Controls.Find("ButSave", True)(0), Button))
                        Assert.False(db.Visible)
                        Assert.Empty(r.Errors)
                        ' Tool 3 is kept in the robot's cell configuration.
                        Dim tool3 = GlobalVariables.Robot.Configuration.ToolsFromCalibration.First(Function(t) t.Number = 3)
                        Assert.Equal(150.0, tool3.MeasuredLength)
                        r.Click(calibration.ButToolBataBase)
                        list = CType(GlobalVariables.oToolDatabase.Controls.Find("ListTool", True)(0), ListView)
                        ' Opened again, the database shows it in row 3, the other rows empty.
                        Assert.Equal("New tool 150", list.Items(2).SubItems(1).Text & " " & list.Items(2).SubItems(2).Text)
                        Assert.Equal("", list.Items(1).SubItems(1).Text)
                    End Sub, WithRobot:=True)
    End Sub

End Class
