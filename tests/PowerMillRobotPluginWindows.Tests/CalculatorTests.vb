Imports PowerMillRobotPlugin

''' <summary>
''' The workplane calculator, opened from the Robot Cell pane.
''' </summary>
Public Class CalculatorTests

    ''' <summary>Two host workplanes: the flange of the robot reaching forward, and the tool frame
    ''' 40, 30, 180 mm from it, turned Rz 30, Ry' -15, Rx'' 10 from it.</summary>
    Private Shared ReadOnly Workplanes As String =
        "workplane Flange" & vbLf & "workplane ToolFrame" & vbLf &
        Frame("Flange", {1075, 0, 1250}, {0, 0, -1}, {0, 1, 0}, {1, 0, 0}) &
        Frame("ToolFrame", {1255, 30, 1210}, {0.258819, 0.482963, -0.836516}, {0.167731, 0.830397, 0.531326}, {0.951251, -0.277827, 0.133915})

    ''' <summary>The host's answers for a workplane's origin and axes.</summary>
    Private Shared Function Frame(ByVal Name As String, ByVal ParamArray Values As Double()()) As String
        Dim lines As New Text.StringBuilder
        Dim names As String() = {"Origin", "XAxis", "YAxis", "ZAxis"}
        For i As Integer = 0 To 3
            For j As Integer = 0 To 2
                lines.Append("parameter entity('workplane';'" & Name & "')." & names(i) & "." & "XYZ".Substring(j, 1) & " = " & Values(i)(j).ToString(Globalization.CultureInfo.InvariantCulture) & vbLf)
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
                        ' The tool frame seen from the flange, in the robot's Z, Y', X'' angles.
                        Dim shown As Double() = {f.TxtToolX.Value, f.TxtToolY.Value, f.TxtToolZ.Value, f.TxtToolR1.Value, f.TxtToolR2.Value, f.TxtToolR3.Value}
                        Assert.Equal("40 30 180 30 -15 10", String.Join(" ", shown.Select(Function(v) Math.Round(v, 2) + 0.0)))
                        Assert.Contains("ACTIVATE WORKPLANE 'ToolFrame'", r.Services.CommandLog)
                    End Sub, WithRobot:=True, ProjectLines:=Workplanes)
    End Sub

    <Fact>
    Public Sub BaseFrameIsCopiedToThePostProcessorsParametersWithItsPointOnX()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The robot's own post-processor asks for the base frame's point on its X axis.
                        Dim sample As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "PostProcessors", "Sample.PRIPost"))
                        File.WriteAllText(Path.Combine(r.Folder, "robot", "SixAxis.PRIPost"), sample.Replace("</Config>", "<UserParameters><Parameter Name=""Base OX.X"" Group=""Base"" Visible=""True"" Variable=""BaseOXX"" Value=""0"" Unit="""" Tag=""WkpBaseOX.X"" /></UserParameters></Config>"))
                        GlobalVariables.Robot.Configuration.PostProcessorName = "SixAxis"
                        Dim message As String = ""
                        Assert.True(GlobalVariables.oPRIPost.LoadPostProcessor(message), message)
                        r.Click(GlobalVariables.oRobotCell.ButWorkplaneSetting)
                        Dim f As frmWorkplaneCalculation = GlobalVariables.oWorkplaneCalculator
                        f.CboOriginWkp.SelectedItem = "Fixture"
                        r.Pump()
                        f.ChkTransferBase.Checked = True
                        r.Click(f.ButSendToUserParametersList)
                        Assert.Empty(r.Errors)
                        ' The point on X at the default offset (0): the frame's origin.
                        Assert.Equal("1400", GlobalVariables.oPRIPost.ListParameters.Items(0).SubItems(1).Text)
                    End Sub, WithRobot:=True, ProjectLines:="parameter error(project.UserParameters.WkpToolNumber) = 0" & vbLf & "workplane Fixture" & vbLf & Frame("Fixture", {1400, 250, 300}, {0, 1, 0}, {-1, 0, 0}, {0, 0, 1}))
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
                        r.Click(f.ButGoToPosition)
                        Assert.Equal("SIMULATE JOG TOOLTIP X900 Y100 Z1000", r.Services.CommandLog.Last())
                        ' The host's tool tip (1075, 0, 1250) loaded in a fixture turned a quarter turn about Z, then sent back.
                        f.CboWorldWkp.SelectedItem = "Fixture"
                        r.Click(f.ButLoadCurrentPosition)
                        Assert.Equal("-250 325 950", f.TxtX.Text & " " & f.TxtY.Text & " " & f.TxtZ.Text)
                        r.Click(f.ButGoToPosition)
                        Assert.Equal("SIMULATE JOG TOOLTIP X1075 Y0 Z1250", r.Services.CommandLog.Last())
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True, ProjectLines:="workplane Fixture" & vbLf & Frame("Fixture", {1400, 250, 300}, {0, 1, 0}, {-1, 0, 0}, {0, 0, 1}))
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
