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

    <Fact>
    Public Sub CartesianPositionerSendsTheToolToTheTypedPosition()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The Robot Cell pane's button (hidden in this version) opens it.
                        r.Raise(GlobalVariables.oRobotCell.ButDisplayCartesianPositioner, "Click", EventArgs.Empty)
                        Dim f As frmCartesianPositioner = GlobalVariables.oCartesianPositionner
                        Assert.True(f.Visible)
                        r.Type(f.TxtX, "900")
                        r.Type(f.TxtY, "100")
                        r.Type(f.TxtZ, "1000")
                        Dim n As Integer = r.Services.CommandLog.Count
                        r.Click(f.ButGoToPosition)
                        Assert.Equal("SIMULATE JOG TOOLTIP X900 Y100 Z1000", r.Services.CommandLog.Last())
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub SimulationInformationShowsTheToolTipInTheChosenWorkplane()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The Robot Cell pane's button (hidden in this version) opens it.
                        r.Raise(GlobalVariables.oRobotCell.ButDisplaySimulationInformation, "Click", EventArgs.Empty)
                        Dim f As frmSimulationInfo = GlobalVariables.oSimulationInfo
                        Assert.True(f.Visible)
                        Dim shown As Func(Of String) = Function() Double.Parse(f.TxtToolTipX.Text, Globalization.NumberStyles.Any) & " " & Double.Parse(f.TxtToolTipY.Text, Globalization.NumberStyles.Any) & " " & Double.Parse(f.TxtToolTipZ.Text, Globalization.NumberStyles.Any)
                        ' The host's tool tip, in world coordinates.
                        Assert.Equal("1075 0 1250", shown())
                        ' In a workplane 1000 mm along X (turned half a turn about Z).
                        f.CboWorldWkp.SelectedItem = "Base"
                        r.Pump()
                        Assert.Equal("-75 0 1250", shown())
                        Assert.Contains("Activate workplane 'Base'", r.Services.CommandLog)
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True, ProjectLines:="workplane Base" & vbLf & Frame("Base", {1000, 0, 0}, {-1, 0, 0}, {0, -1, 0}, {0, 0, 1}))
    End Sub

End Class
