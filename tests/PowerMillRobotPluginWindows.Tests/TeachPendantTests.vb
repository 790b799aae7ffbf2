Imports PowerMillRobotPlugin

''' <summary>
''' The teach pendant, opened from the Robot Cell pane: jogging in joint and Cartesian modes.
''' </summary>
Public Class TeachPendantTests

    <Fact>
    Public Sub JointAndCartesianJogsMoveTheRobot()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButTeachPendant)
                        Dim f As frmTeachPendant = GlobalVariables.oTeachPendant
                        Assert.True(f.Visible)
                        Dim n As Integer = r.Services.CommandLog.Count
                        r.Hold(f.ButA1Pos, 400)
                        ' Held, axis A1 steps up by a degree from 0 until released.
                        Dim jogs As List(Of String) = r.Services.CommandLog.Skip(n).ToList()
                        Assert.Equal("SIMULATE JOG ABS A1", jogs(0))
                        Assert.Equal("SIMULATE JOG ABS A2", jogs(1))
                        ' Never past the axis limit.
                        Assert.True(Double.Parse(jogs.Last().Substring("SIMULATE JOG ABS A".Length), Globalization.CultureInfo.InvariantCulture) <= GlobalVariables.Robot.A1.UserDefineMax, jogs.Last())
                        n = r.Services.CommandLog.Count
                        f.TxtA2.Text = "35"
                        r.Raise(f.TxtA2, "KeyDown", New KeyEventArgs(Keys.Enter))
                        ' A typed joint value: the robot moves there in steps, the other axes kept.
                        Assert.Equal("SIMULATE JOG ABS A0 B35 C0 D0 E0 F0", r.Services.CommandLog.Skip(n).Last(Function(l) l.StartsWith("SIMULATE")))
                        n = r.Services.CommandLog.Count
                        f.TSJOGTypeWorld.PerformClick()
                        r.Pump()
                        Assert.Equal("World", f.LabCS.Text)
                        n = r.Services.CommandLog.Count
                        r.Hold(f.ButXPos, 400)
                        ' In world coordinates, X+ moves the tool tip from (1075, 0, 1250) in 5 mm steps.
                        jogs = r.Services.CommandLog.Skip(n).Where(Function(l) l.StartsWith("SIMULATE JOG")).ToList()
                        Assert.Equal("SIMULATE JOG TOOLTIP X1080 Y0 Z1250", jogs(0))
                        Assert.Equal("SIMULATE JOG TOOLTIP X1085 Y0 Z1250", jogs(1))
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub SpaceballMotionFromTheHostJogsThroughTheOpenPendant()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The user's setting: a spaceball is used.
                        r.OnModal = Sub(o)
                                        Dim options As frmOptions = CType(o, frmOptions)
                                        options.ChkSpaceballEnabled.Checked = True
                                        r.Raise(options.ButAccept, "Click", EventArgs.Empty)
                                    End Sub
                        r.Click(GlobalVariables.oRobotCell.ButOption)
                        Dim plugin As PowerMILL.IPowerMILLPluginSpaceball = CType(r.Services.Plugins.Values.First(), PowerMILL.IPowerMILLPluginSpaceball)
                        ' Without the pendant open, the host's motion is not taken.
                        Assert.False(plugin.SpaceballMotion(0, 0, 500, 0, 0, 0))
                        r.Click(GlobalVariables.oRobotCell.ButTeachPendant)
                        Dim f As frmTeachPendant = GlobalVariables.oTeachPendant
                        f.TSSpaceBall.PerformClick()
                        r.Pump()
                        Dim settings As Form = GlobalVariables.oSpaceBallSettings
                        Assert.True(settings.Visible)
                        Dim n As Integer = r.Services.CommandLog.Count
                        Assert.True(plugin.SpaceballMotion(0, 0, 500, 0, 0, 0))
                        r.Pump()
                        ' The pendant jogs the robot by the device's reading.
                        Assert.Contains(r.Services.CommandLog.Skip(n), Function(l) l.StartsWith("SIMULATE JOG"))
                        ' The device's Z drives the first axis: locked in the settings, it moves nothing.
                        Dim lock1 As CheckBox = CType(settings.Controls.Find("ChkLock1", True)(0), CheckBox)
                        lock1.Checked = True
                        n = r.Services.CommandLog.Count
                        plugin.SpaceballMotion(0, 0, 500, 0, 0, 0)
                        r.Pump()
                        lock1.Checked = False
                        Assert.DoesNotContain(r.Services.CommandLog.Skip(n), Function(l) l.StartsWith("SIMULATE JOG"))
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub ReplayBarMovedAfterItsFileIsClearedLeavesThePendantAsItIs()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButTeachPendant)
                        Dim sim As String = Path.Combine(r.Folder, "tp1.RobSim")
                        File.WriteAllLines(sim, {"A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                                 "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5"})
                        r.Services.Execute("ACTIVATE TOOLPATH " & Chr(34) & "tp1" & Chr(34))
                        r.Pump()
                        GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sim)
                        r.Pump()
                        Assert.Equal(sim, GlobalVariables.oReplayToolBarTP.FileToSimulate)
                        ' The file cleared leaves no points and a 0..1 bar: moved to 1, nothing is shown for it.
                        GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
                        GlobalVariables.oReplayToolBarTP.TrackSimulation.Value = 1
                        r.Pump()
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub ProgramWithAProfiNetMoveIsRefusedAndThePendantStaysUsable()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButTeachPendant)
                        Dim f As frmTeachPendant = GlobalVariables.oTeachPendant
                        File.WriteAllLines(Path.Combine(GlobalVariables.oAppConfig.LibraryOfTransitions, "profinet.RobSim"),
                                           {"A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0 PRI:ROBOTMOVETYPE=10"})
                        r.FileAnswer = "profinet"
                        ' Its move type is not supported: the open fails.
                        Assert.Throws(Of Exception)(Sub() r.Click(f.ButTLOpen))
                        Assert.True(GlobalVariables.oRobotCell.CboRobotSetup.Enabled)
                        ' A new program: the point added is selected, the robot goes there and the pendant's toolbar is back on.
                        r.Click(f.ButTLNew)
                        f.TSTeachAddEnd.PerformClick()
                        r.Pump()
                        Assert.Equal(1, f.ListPoints.Items.Count)
                        Assert.Equal(0, f.ListPoints.SelectedIndex)
                        Assert.Equal("Position reached", f.LabInformations.Text)
                        Assert.True(f.ToolStripMain.Enabled)
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

End Class
