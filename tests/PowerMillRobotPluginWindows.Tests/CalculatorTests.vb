Imports PowerMillRobotPlugin

''' <summary>
''' The workplane calculator, opened from the Robot Cell pane.
''' </summary>
Public Class CalculatorTests

    ''' <summary>Two host workplanes: the flange at the origin, and the tool frame 100 mm along its X, turned half a turn about Z.</summary>
    Private Shared ReadOnly Workplanes As String =
        "workplane Flange" & vbLf & "workplane ToolFrame" & vbLf &
        Frame("Flange", {0, 0, 0}, {1, 0, 0}, {0, 1, 0}, {0, 0, 1}) &
        Frame("ToolFrame", {100, 0, 0}, {-1, 0, 0}, {0, -1, 0}, {0, 0, 1})

    ''' <summary>The host's answers for a workplane's origin and axes.</summary>
    Private Shared Function Frame(ByVal Name As String, ByVal ParamArray Values As Integer()()) As String
        Dim lines As New Text.StringBuilder
        Dim names As String() = {"Origin", "XAxis", "YAxis", "ZAxis"}
        For i As Integer = 0 To 3
            For j As Integer = 0 To 2
                lines.Append("parameter entity('workplane';'" & Name & "')." & names(i) & "." & "XYZ".Substring(j, 1) & " = " & Values(i)(j) & vbLf)
            Next
        Next
        Return lines.ToString()
    End Function

    <Fact>
    Public Sub ToolFrameIsGivenRelativeToTheFlange()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButWorkplaneSetting)
                        Dim f As frmWorkplaneCalculation = GlobalVariables.oWorkplaneCalculator
                        Assert.True(f.Visible)
                        r.Raise(f.Cbo6thAxisWkp, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        f.Cbo6thAxisWkp.SelectedItem = "Flange"
                        r.Pump()
                        r.Raise(f.CboToolFrame, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        f.CboToolFrame.SelectedItem = "ToolFrame"
                        r.Pump()
                        Assert.Empty(r.Errors)
                        ' The tool frame's origin seen from the flange.
                        Assert.Equal("100", f.TxtToolX.Text)
                        Assert.Equal("0", f.TxtToolY.Text)
                        Assert.Equal("0", f.TxtToolZ.Text)
                        ' Half a turn about Z, whatever the robot's angle convention.
                        Dim angles As Double() = {f.TxtToolR1.Value, f.TxtToolR2.Value, f.TxtToolR3.Value}
                        Assert.Equal(180.0, angles.Sum(Function(a) Math.Abs(a)), 3)
                        Assert.Contains("ACTIVATE WORKPLANE 'ToolFrame'", r.Services.CommandLog)
                    End Sub, WithRobot:=True, ProjectLines:=Workplanes)
    End Sub

End Class
