Imports PowerMillRobotPlugin

''' <summary>
''' Teach and learn, opened from the Robot Program pane: robot positions recorded, saved as a
''' simulation file and opened back.
''' </summary>
Public Class TeachAndLearnTests

    <Fact>
    Public Sub PositionsRecordedAreSavedAndPlayedBackFromTheFile()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The Robot Program pane's "new transition" menu opens it.
                        GlobalVariables.oPRIPost.MenuAddNewNCTransition.PerformClick()
                        r.Pump()
                        Dim f As frmTeachAndLearn = GlobalVariables.oTeachAndLearn
                        Assert.True(f.Visible)
                        f.TSAdd.PerformClick()
                        r.Pump()
                        ' The robot moved in the host.
                        r.MoveRobot(10, 20, 0, 0, 0, 0)
                        f.TSAdd.PerformClick()
                        r.Pump()
                        Assert.Equal(2, f.ListPoints.Items.Count)
                        r.FileAnswer = "taught"
                        f.TSSave.PerformClick()
                        r.Pump()
                        Dim saved As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfTransitions, "taught.RobSim")
                        Dim lines As String() = File.ReadAllLines(saved).Where(Function(l) Not l.StartsWith("(")).ToArray()
                        Assert.Equal(2, lines.Length)
                        Assert.StartsWith("A0 B0 C0 D0 E0 F0 (1075,0,1250,", lines(0))
                        Assert.StartsWith("A10 B20 C0 D0 E0 F0 (1000,0,1200,", lines(1))
                        f.TSNew.PerformClick()
                        r.Pump()
                        Assert.Equal(0, f.ListPoints.Items.Count)
                        r.MoveRobot(0, 0, 0, 0, 0, 0)
                        Dim n As Integer = r.Services.CommandLog.Count
                        r.FileAnswer = "taught"
                        f.TSOpen.PerformClick()
                        r.Pump()
                        ' Opened back, the robot goes through the points, each added to the list again.
                        Assert.Equal(2, f.ListPoints.Items.Count)
                        Assert.Equal({"SIMULATE JOG ABS A0 B0 C0 D0 E0 F0", "SIMULATE JOG ABS A10 B20 C0 D0 E0 F0"}, r.Services.CommandLog.Skip(n).Where(Function(l) l.StartsWith("SIMULATE JOG ABS")).ToArray())
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

End Class
