Imports PowerMillRobotPlugin

''' <summary>
''' The robot of the active machine tool loaded by the plug-in, and the host's events on it.
''' </summary>
Public Class RobotTests

    <Fact>
    Public Sub ActiveMachineToolLoadsTheRobot_MovementEventMovesItsAxes()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Assert.NotNull(GlobalVariables.Robot)
                        ' A new cell configuration was made beside the robot's file, and the user told.
                        Assert.True(File.Exists(Path.Combine(r.Folder, "robot", "SixAxis.RobConfig")))
                        Assert.Contains(r.Messages, Function(m) m <> "")
                        Assert.Equal("A", GlobalVariables.oRemote.RobotAxisA1.Address)
                        Assert.Equal("F", GlobalVariables.oRemote.RobotAxisA6.Address)
                        r.MoveRobot(10, 20, -30, 0, 45, 5)
                        Assert.Equal(10.0, GlobalVariables.oRemote.RobotAxisA1.Value, 3)
                        Assert.Equal(-30.0, GlobalVariables.oRemote.RobotAxisA3.Value, 3)
                        Assert.Equal(45.0, GlobalVariables.oRemote.RobotAxisA5.Value, 3)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub PositionIsSavedAndOpenedBack()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.MoveRobot(10, 20, -30, 0, 45, 5)
                        r.FileAnswer = "pos1"
                        r.Click(GlobalVariables.oRemote.ButSaveCurrentPosition)
                        Dim saved As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfPositions, "pos1.RobPos")
                        Assert.True(File.Exists(saved))
                        Assert.Contains("VALUE=""-30""", File.ReadAllText(saved))
                        r.MoveRobot(0, 0, 0, 0, 0, 0)
                        r.FileAnswer = "pos1"
                        r.Click(GlobalVariables.oRemote.ButOpenExistingPosition)
                        ' The robot is sent back to the saved axis values.
                        Assert.Contains(r.Services.CommandLog, Function(l) l.StartsWith("SIMULATE JOG ABS A10 B20 C-30 D0 E45 F5"))
                    End Sub, WithRobot:=True)
    End Sub

End Class
