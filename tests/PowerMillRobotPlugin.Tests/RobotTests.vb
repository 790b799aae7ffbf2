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
                        r.Services.RaiseHostEvent("MachineToolMovement", "A", "10", "B", "20", "C", "-30", "D", "0", "E", "45", "F", "5",
                                                  "PosX", "1000", "PosY", "0", "PosZ", "1200", "DirI", "1", "DirJ", "0", "DirK", "0",
                                                  "AuxI", "0", "AuxJ", "0", "AuxK", "-1", "Tool", "1", "Feed", "1000", "MoveType", "1",
                                                  "ComponentType", "0", "PointGeometry", "0", "CollisionState", "0", "SpindleSpeed", "0", "Time", "0")
                        r.Pump(800)
                        Assert.Equal(10.0, GlobalVariables.oRemote.RobotAxisA1.Value, 3)
                        Assert.Equal(-30.0, GlobalVariables.oRemote.RobotAxisA3.Value, 3)
                        Assert.Equal(45.0, GlobalVariables.oRemote.RobotAxisA5.Value, 3)
                    End Sub, WithRobot:=True)
    End Sub

End Class
