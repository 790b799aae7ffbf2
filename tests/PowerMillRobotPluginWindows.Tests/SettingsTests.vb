Imports PowerMillRobotPlugin

''' <summary>
''' The options and simulation safety windows, opened from the Robot Cell pane.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub OptionsAcceptedAreSavedInTheUserSettings_AboutOpensFromThem()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim about As Form = Nothing
                        r.OnModal = Sub(f)
                                        Dim options As frmOptions = CType(f, frmOptions)
                                        r.Type(options.TxtWristAngleTol, "7.5")
                                        r.Raise(options.ButAbout, "Click", EventArgs.Empty)
                                        r.Pump()
                                        about = GlobalVariables.oAbout
                                        about.Close()
                                        r.Raise(options.ButAccept, "Click", EventArgs.Empty)
                                    End Sub
                        r.Click(GlobalVariables.oRobotCell.ButOption)
                        Assert.Empty(r.Errors)
                        Assert.NotNull(about)
                        Assert.Equal(7.5, GlobalVariables.oAppConfig.SingularityWristAngleTolerance)
                        Dim cfg As String = Directory.GetFiles(Path.Combine(r.Folder, "data"), "Application.cfg", SearchOption.AllDirectories)(0)
                        Assert.Contains("WristAngleTol=""7.5""", File.ReadAllText(cfg))
                        Assert.Null(GlobalVariables.oOptions)
                    End Sub, WithRobot:=True)
    End Sub

End Class
