''' <summary>
''' The plug-in started by the host stand-in the way the host starts it.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Test that the host shows every pane and both replay toolbars at startup, and that
    ''' Application.cfg is copied exactly once under the run's data folder.
    ''' </summary>
    <Fact>
    Public Sub HostStartsThePluginWithItsFourPanesAndReplayTab()
        HostRun.Run(Sub(r)
                        For Each pane As String In {"usrPRILibrary", "usrPRIRobotCell", "usrPRIRemote", "usrPRIPost", "SimulationReplayToolBarContainer"}
                            Assert.NotNull(r.Shown(pane))
                        Next
                        Assert.NotNull(r.Shown("SimulationReplayToolBarNC"))
                        ' Startup copied the settings to the user's folder.
                        Assert.True(Directory.GetFiles(Path.Combine(r.Folder, "data"), "Application.cfg", SearchOption.AllDirectories).Length = 1)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Test of PRINT PAR. The plug-in answers it for its own flags with "PRINT '1'" or "PRINT '0'".
    ''' The flag commands work in lower case, and TERSE gives the same answer. Any other command
    ''' reaches the host unchanged.
    ''' </summary>
    <Fact>
    Public Sub PrintParAnswersTheFlags_OtherCommandsGoToTheHost()
        HostRun.Run(Sub(r)
                        r.Command("PRINT PAR UPDATEONMACHINETOOLMOVEMENTEVENT")
                        ' The movement-event flag starts on, so the answer is '1'.
                        Assert.Equal("PRINT '1'", r.Services.CommandLog.Last())
                        r.Command("updateonmachinetoolmovementevent off")
                        r.Command("PRINT PAR TERSE UPDATEONMACHINETOOLMOVEMENTEVENT")
                        Assert.Equal("PRINT '0'", r.Services.CommandLog.Last())
                        r.Command("PREVIEW PANASONIC ON")
                        r.Command("PRINT PAR PREVIEW PANASONIC")
                        Assert.Equal("PRINT '1'", r.Services.CommandLog.Last())
                        ' A command the plug-in does not handle appears in the log exactly as
                        ' sent.
                        r.Command("ACTIVATE TOOL ""EM10""")
                        Assert.Equal("ACTIVATE TOOL ""EM10""", r.Services.CommandLog.Last())
                    End Sub)
    End Sub

    ''' <summary>
    ''' Test of a run without a robot: the robot panes are disabled and movement events are ignored.
    ''' </summary>
    <Fact>
    Public Sub WithoutARobotThePanesOfTheRobotAreOff_AndItsMovementEventsIgnored()
        HostRun.Run(Sub(r)
                        r.Pump(500)
                        Assert.Null(GlobalVariables.Robot)
                        Assert.False(GlobalVariables.oRemote.Enabled)
                        Assert.False(GlobalVariables.oRobotCell.Enabled)
                        Assert.False(GlobalVariables.oPRIPost.Enabled)
                        ' The log count is taken before the move, so any command sent by the move
                        ' event would show as a difference.
                        Dim sent As Integer = r.Services.CommandLog.Count
                        r.MoveRobot(10, 20, -30, 0, 45, 5)
                        Assert.Equal(sent, r.Services.CommandLog.Count)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Test that DEBUG opens the debug window and that commands sent afterwards are shown in it.
    ''' </summary>
    <Fact>
    Public Sub DebugCommandOpensTheDebugWindow_WhichListsTheCommandsSent()
        HostRun.Run(Sub(r)
                        r.Command("DEBUG")
                        ' Single fails unless exactly one debug form is open.
                        Dim debugForm As frmDEBUG = Application.OpenForms.OfType(Of frmDEBUG)().Single()
                        r.Command("DRAW TOOL ALL")
                        Assert.Contains("DRAW TOOL ALL", debugForm.Controls.Find("TxtInfo", True)(0).Text)
                    End Sub)
    End Sub

End Class
