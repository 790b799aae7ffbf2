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

    <Fact>
    Public Sub SafetySettingsAcceptedReachTheHostAndTheSimulation_DefaultsKept()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim loaded As String = Nothing
                        r.OnModal = Sub(f)
                                        Dim safety As frmSimulationSafety = CType(f, frmSimulationSafety)
                                        loaded = safety.TxtMachineToolClearance.Text & " " & safety.TxtHolderClearance.Text
                                        r.Type(safety.TxtMachineToolClearance, "2.5")
                                        safety.ChkStopForSafetyReasons.Checked = True
                                        safety.ChkStopOnSingularity.Checked = True
                                        r.Type(safety.TxtStopOnSingularityAngle, "-12")
                                        r.Raise(safety.ButSetDefault, "Click", EventArgs.Empty)
                                        r.Raise(safety.ButAccept, "Click", EventArgs.Empty)
                                    End Sub
                        r.Click(GlobalVariables.oRobotCell.ButSimulationSafety)
                        Assert.Empty(r.Errors)
                        ' The host's clearances were shown; the new one is sent back to it.
                        Assert.Equal("1 3", loaded)
                        Assert.Contains(r.Services.CommandLog, Function(l) l.Contains("SimulationState.Issues.Collisions.Clearance") AndAlso l.Contains("2.5"))
                        ' The simulation stops at singularities closer than 12 degrees (the sign dropped).
                        Assert.True(PowerMillRobot.SimulationSafety.StopSimulationOnSingularity)
                        Assert.Equal(12.0, PowerMillRobot.SimulationSafety.StopSimulationOnSingularityAngle)
                        ' Set as default: kept in the user's settings for the next robot.
                        Assert.True(GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularity)
                        Assert.Equal(12.0, GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularityAngle)
                    End Sub, WithRobot:=True, ProjectLines:=
                        "parameter SimulationState.Issues.Collisions.Clearance = 1" & vbLf &
                        "parameter SimulationState.Issues.Collisions.CheckToolAndHolder = 1" & vbLf &
                        "parameter SimulationState.Issues.Collisions.HolderClearance = 3" & vbLf &
                        "parameter SimulationState.Issues.Collisions.ShankClearance = 0.5" & vbLf)
    End Sub

    <Fact>
    Public Sub LicenceCheckListsEachRobotLanguageAsUnlicensed()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim rows As New List(Of String)
                        r.OnModal = Sub(f)
                                        Dim list As ListView = CType(f.Controls.Find("ListLicense", True)(0), ListView)
                                        ' The licences are checked in the background.
                                        Dim by As DateTime = DateTime.Now.AddSeconds(10)
                                        While Not (list.Enabled AndAlso list.Items.Count > 1) AndAlso DateTime.Now < by
                                            r.Pump(100)
                                        End While
                                        rows.AddRange(list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(2).Text))
                                        f.Close()
                                    End Sub
                        ' The Robot Cell pane's tools menu (its entry hidden in this version).
                        GlobalVariables.oRobotCell.MenuLicenseCheck.PerformClick()
                        r.Pump()
                        ' The licence back end refuses: every robot language is listed without a licence.
                        Assert.Contains("KUKA|ROBOT--KUKA|No license available", rows)
                        Assert.True(rows.Count > 10)
                        Assert.All(rows, Sub(row) Assert.EndsWith("|No license available", row))
                        ' No check of r.Errors here: the worker fills the list from its own thread, and Mono's
                        ' ListView may meanwhile fail to paint a half-added row on the window's thread.
                    End Sub, WithRobot:=True)
    End Sub

End Class
