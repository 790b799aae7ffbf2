Imports PowerMillRobotPlugin

''' <summary>
''' The issues found window: recording a simulation in which the host found issues asks first.
''' </summary>
Public Class IssueFoundTests

    <Fact>
    Public Sub SimulationWithIssuesIsSavedOnlyWhenTheUserContinues()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' These two points fill the file that the project's tp2 reads its
                        ' simulation from; the second point's axis values (A5 B10 C-10) are what
                        ' the saved recording is checked for.
                        File.WriteAllLines(Path.Combine(r.Folder, "tp2.points"),
                                           {"A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                            "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5"})
                        ' Chr(34) puts double quotes around the toolpath name in the host command.
                        r.Services.Execute("ACTIVATE TOOLPATH " & Chr(34) & "tp2" & Chr(34))
                        r.Pump()
                        Dim remote As usrPRIRemote = GlobalVariables.oRemote
                        ' The simulation is attached and played, so there are previous moves to
                        ' record.
                        r.Click(remote.ButSimulationAttach)
                        r.Click(remote.ButPlay)
                        ' The recording is expected in the simulations library, named after the
                        ' toolpath.
                        Dim saved As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, "tp2.RobSim")
                        Dim warning As String = Nothing
                        ' Cancelled: nothing is saved.
                        r.OnModal = Sub(f)
                                        ' The window's type name and message are kept so they can
                                        ' be checked once the modal window has closed.
                                        warning = f.GetType().Name & ": " & f.Controls.Find("LabCollisionMessage", True)(0).Text
                                        r.Raise(CType(f.Controls.Find("ButCancel", True)(0), Button), "Click", EventArgs.Empty)
                                    End Sub
                        ' The project reports two simulation issues, so recording first opens the
                        ' issues window as a modal, handled by OnModal.
                        r.Click(remote.ButRecordPreviousMoves)
                        Assert.Equal("frmIssueFound: WARNING: Issues have been detected during simulation!", warning)
                        Assert.False(File.Exists(saved))
                        ' Continued: saved.
                        r.OnModal = Sub(f) r.Raise(CType(f.Controls.Find("ButOK", True)(0), Button), "Click", EventArgs.Empty)
                        ' After OK, the file dialog that follows is answered with "tp2", the name
                        ' the saved path expects.
                        r.FileAnswer = "tp2"
                        r.Click(remote.ButRecordPreviousMoves)
                        ' The saved file holds the second point's axes.
                        Assert.Contains("A5 B10 C-10", File.ReadAllText(saved))
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True, ProjectLines:=
                        "toolpath tp2" & vbLf & "  ID = 12" & vbLf & "  simulation = {folder}/tp2.points" & vbLf &
                        "parameter computed = 1" & vbLf & "parameter size(simulation_issues()) = 2" & vbLf & "parameter Simulation.Speed = 1" & vbLf)
    End Sub

End Class
