Imports PowerMillRobotPlugin

''' <summary>
''' The robot of the active machine tool loaded by the plug-in, and the host's events on it.
''' </summary>
Public Class RobotTests

    ''' <summary>
    ''' Test that the robot loads with the active machine tool. Loading finishes inside the first
    ''' 1500 pump, which every robot test here relies on. The six MoveRobot arguments feed A1 to A6
    ''' in order, so 10, -30 and 45 are read back on A1, A3 and A5, each compared to three decimal
    ''' places.
    ''' </summary>
    <Fact>
    Public Sub ActiveMachineToolLoadsTheRobot_MovementEventMovesItsAxes()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Assert.NotNull(GlobalVariables.Robot)
                        ' A new cell configuration was made beside the robot's file, and the user told.
                        Assert.True(File.Exists(Path.Combine(r.Folder, "robot", "SixAxis.RobConfig")))
                        ' Some non-empty message must have been shown; its wording is not fixed by
                        ' the test.
                        Assert.Contains(r.Messages, Function(m) m <> "")
                        ' A1 is bound to address "A" and A6 to "F". These letters are the ones
                        ' that prefix each axis value in the SIMULATE JOG commands checked in
                        ' later tests.
                        Assert.Equal("A", GlobalVariables.oRemote.RobotAxisA1.Address)
                        Assert.Equal("F", GlobalVariables.oRemote.RobotAxisA6.Address)
                        r.MoveRobot(10, 20, -30, 0, 45, 5)
                        Assert.Equal(10.0, GlobalVariables.oRemote.RobotAxisA1.Value, 3)
                        Assert.Equal(-30.0, GlobalVariables.oRemote.RobotAxisA3.Value, 3)
                        Assert.Equal(45.0, GlobalVariables.oRemote.RobotAxisA5.Value, 3)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that a position is saved and restored. The axis values 10, 20, -30, 0, 45, 5 go out
    ''' later as "A10 B20 C-30 D0 E45 F5", so the jog command shows that every saved axis came back.
    ''' </summary>
    <Fact>
    Public Sub PositionIsSavedAndOpenedBack()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.MoveRobot(10, 20, -30, 0, 45, 5)
                        ' FileAnswer stands in for the name the save dialog asks for, giving
                        ' pos1.RobPos in the library of positions.
                        r.FileAnswer = "pos1"
                        r.Click(GlobalVariables.oRemote.ButSaveCurrentPosition)
                        Dim saved As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfPositions, "pos1.RobPos")
                        Assert.True(File.Exists(saved))
                        ' A3 was moved to -30, and the file keeps it as a VALUE attribute.
                        Assert.Contains("VALUE=""-30""", File.ReadAllText(saved))
                        ' The robot is zeroed first, so only the reopened file can produce the
                        ' non-zero jog asserted below.
                        r.MoveRobot(0, 0, 0, 0, 0, 0)
                        ' The answer is set again for the open dialog, which asks for its own
                        ' name.
                        r.FileAnswer = "pos1"
                        r.Click(GlobalVariables.oRemote.ButOpenExistingPosition)
                        ' The robot is sent back to the saved axis values.
                        Assert.Contains(r.Services.CommandLog, Function(l) l.StartsWith("SIMULATE JOG ABS A10 B20 C-30 D0 E45 F5"))
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that typing a value into an axis control jogs that axis.
    ''' </summary>
    <Fact>
    Public Sub AxisValueTypedInTheControlJogsTheAxis()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' Find with True searches nested controls, so the TxtValue box inside the
                        ' A2 axis control is reached.
                        Dim box As TextBox = CType(GlobalVariables.oRemote.RobotAxisA2.Controls.Find("TxtValue", True)(0), TextBox)
                        ' An expression is evaluated by the host.
                        box.Text = "10*2+1.5"
                        ' The Enter key is what commits the typed text.
                        r.Raise(box, "KeyDown", New KeyEventArgs(Keys.Enter))
                        ' 10*2+1.5 gives 21.5, and A2 has address "B", so the command moves that
                        ' one axis only.
                        Assert.Contains("SIMULATE JOG ABS B21.5", r.Services.CommandLog)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that user-set axis limits are reset when the robot setup changes.
    ''' </summary>
    <Fact>
    Public Sub AxisLimitSetByTheUserIsResetWhenTheRobotSetupChanges()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The lambda reads GlobalVariables.Robot.A1 anew on every call, so each
                        ' assertion sees the axis of whatever robot is current at that moment.
                        Dim axis As Func(Of RobotSimulationLibrary.MachineToolDefinition.MachineAxis) = Function() GlobalVariables.Robot.A1
                        ' The user maximum of A1 is set 10 below the axis maximum, so a reset can
                        ' be told apart from the set value.
                        PowerMILLFun.SetRobotAxisLimit(RobotSimulationLibrary.Enumerators.Joint.A1, RobotSimulationLibrary.Enumerators.RobotAxisLimit.Max, axis().Max - 10)
                        Assert.Equal(axis().Max - 10, axis().UserDefineMax)
                        ' Raising the event runs the setup-change handler without changing the
                        ' selected index.
                        r.Raise(GlobalVariables.oRobotCell.CboRobotSetup, "SelectedIndexChanged", EventArgs.Empty)
                        Assert.Equal(axis().Max, axis().UserDefineMax)
                        ' The gray label colour goes with limits that are back at the axis values.
                        Assert.Equal(Drawing.Color.Gray, GlobalVariables.oRemote.RobotAxisA1.LabLimits.ForeColor)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test of the replay bar on a recorded simulation file.
    ''' </summary>
    <Fact>
    Public Sub ReplayBarStepsThroughARecordedSimulation_AndPlaysItFromTheStart()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim sim As String = Path.Combine(r.Folder, "tp1.RobSim")
                        ' The file holds a header line, three points and an end line. Only the
                        ' three points become positions on the bar.
                        File.WriteAllLines(sim, {"(Software: test)",
                                                 "A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                                 "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5",
                                                 "A10 B20 C-20 D0 E40 F0 (900,100,1100,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=1",
                                                 "(End)"})
                        ' Loading the robot deactivated the toolpath: the user activates it again.
                        r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
                        r.Pump()
                        GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sim)
                        r.Pump()
                        Dim bar As TrackBar = GlobalVariables.oReplayToolBarTP.TrackSimulation
                        ' Three points give positions 0 to 2, so Maximum is 2; the bracketed lines
                        ' add none.
                        Assert.Equal(2, bar.Maximum)
                        ' Moving the bar to 2 jogs to the third point, A10 B20 C-20.
                        bar.Value = 2
                        r.Pump()
                        ' The command log also holds earlier commands, so only the most recent ABS
                        ' jog is checked.
                        Assert.StartsWith("SIMULATE JOG ABS A10 B20 C-20", r.Services.CommandLog.Last(Function(l) l.StartsWith("SIMULATE JOG ABS")))
                        ' Back to the start, then Play runs through to the last point.
                        Dim tools As ToolStrip = GlobalVariables.oReplayToolBarTP.TSNCProgramSimulation
                        ' Start puts the bar back at 0 and jogs to the first point.
                        tools.Items("TSSimulationStart").PerformClick()
                        r.Pump()
                        Assert.Equal(0, bar.Value)
                        Assert.StartsWith("SIMULATE JOG ABS A0 B0 C0", r.Services.CommandLog.Last(Function(l) l.StartsWith("SIMULATE JOG ABS")))
                        ' After Play, one pump is enough for the bar to reach the last position,
                        ' 2.
                        tools.Items("TSSimulationPlay").PerformClick()
                        r.Pump()
                        Assert.Equal(2, bar.Value)
                        Assert.StartsWith("SIMULATE JOG ABS A10 B20 C-20", r.Services.CommandLog.Last(Function(l) l.StartsWith("SIMULATE JOG ABS")))
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that a collision on the final point is flagged. Only the third line has
    ''' COLLISION_STATE=COLLISION.
    ''' </summary>
    <Fact>
    Public Sub CollisionAtTheLastPointOfAReplayedSimulationIsASafetyIssue()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim sim As String = Path.Combine(r.Folder, "tp1.RobSim")
                        ' This file has no header or end lines, just the three points.
                        File.WriteAllLines(sim, {"A0 B0 C0 D0 E30 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0 COLLISION_STATE=NONE",
                                                 "A5 B10 C-10 D0 E35 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5 COLLISION_STATE=NONE",
                                                 "A10 B20 C-20 D0 E40 F0 (900,100,1100,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=1 COLLISION_STATE=COLLISION"})
                        r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
                        r.Pump()
                        GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sim)
                        r.Pump()
                        ' The flag is already set after loading and pumping, with no stepping
                        ' through the bar.
                        Assert.True(GlobalVariables.oReplayToolBarTP.IsSafetyIssueFound)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that an NC program is written from a simulation through the sample post-processor.
    ''' </summary>
    <Fact>
    Public Sub ProgramOfASimulationIsWrittenThroughThePostProcessor()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The file goes into the library of simulations because the "add all
                        ' simulations" menu takes its list from there.
                        Dim sim As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, "tp1.RobSim")
                        ' The library folder may not exist yet in a fresh run, so it is created
                        ' before the file is written.
                        Directory.CreateDirectory(GlobalVariables.oAppConfig.LibraryOfSimulations)
                        File.WriteAllLines(sim, {"(Software: test)",
                                                 "A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                                 "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5",
                                                 "(End)"})
                        ' The post pane is used through its controls, the way a user would.
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        post.MenuAddAllSimulations.PerformClick()
                        r.Pump()
                        ' The user clicks into the name box (its hint goes) and types the name.
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        ' The name is typed after the focus event, so the text is not overwritten
                        ' when the hint is removed.
                        post.TxtName.Text = "prog1"
                        r.Click(post.ButNCProgramWrite)
                        ' Writing needs the longer pump before the output folder is searched.
                        r.Pump(1500)
                        ' The sample post-processor writes the main program, which calls the toolpath's, in a
                        ' subfolder named after the program.
                        Dim written As String() = Directory.GetFiles(GlobalVariables.oAppConfig.LibraryOfOutputFiles, "*.src", SearchOption.AllDirectories)
                        ' If the count is wrong, the failure text shows the host messages and the
                        ' pane's warning, so the cause can be seen.
                        Assert.True(written.Length = 2, String.Join(" | ", r.Messages) & " / " & post.LabWarning.Text)
                        ' The main program calls the toolpath as tp1().
                        Assert.Contains("tp1()", File.ReadAllText(written.Single(Function(f) f.EndsWith("prog1.src"))))
                        ' The second point's bracketed 1000, 50, 1200 come out as the X, Y, Z of a
                        ' LIN move, written with two decimals.
                        Assert.Contains("LIN {X 1000.00,Y 50.00,Z 1200.00", File.ReadAllText(written.Single(Function(f) f.EndsWith("tp1.src"))))
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that a replayed simulation is handed to the analysis plug-in. WithAnalysis loads that
    ''' plug-in as well.
    ''' </summary>
    <Fact>
    Public Sub ReplayedSimulationGoesToTheAnalysisPlugin()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim sim As String = Path.Combine(r.Folder, "tp1.RobSim")
                        File.WriteAllLines(sim, {"(Software: test)",
                                                 "A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                                 "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5",
                                                 "(End)"})
                        ' Chr(34) is a double quote, so this is the same ACTIVATE command that
                        ' other tests write with doubled quotes.
                        r.Services.Execute("ACTIVATE TOOLPATH " & Chr(34) & "tp1" & Chr(34))
                        r.Pump()
                        GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sim)
                        ' The longer pump gives the analysis plug-in time to load the file.
                        r.Pump(1000)
                        ' The host handed the file to the analysis plug-in, which loaded it.
                        Dim analysis As Type = Type.GetType("PowerMillSimulationAnalysisPlugIn.VarPublic, PowerMillSimulationAnalysisPlugIn")
                        ' CurrentRobSimFileRecorded is a static field, read with
                        ' GetValue(Nothing), and must hold the exact path replayed.
                        Assert.Equal(sim, CStr(analysis.GetField("CurrentRobSimFileRecorded").GetValue(Nothing)))
                        ' Stepping to position 1 must send a command ending in " GotoPosition=1".
                        GlobalVariables.oReplayToolBarTP.TrackSimulation.Value = 1
                        r.Pump()
                        Assert.Contains(r.Services.CommandLog, Function(l) l.EndsWith(" GotoPosition=1"))
                    End Sub, WithRobot:=True, WithAnalysis:=True)
    End Sub

    ''' <summary>
    ''' Test of attaching, playing, recording and saving a toolpath's simulation, and of bringing it
    ''' back when the toolpath is activated again.
    ''' </summary>
    <Fact>
    Public Sub AttachedToolpathIsPlayedRecordedAndSaved_ActivatedAgainItsSimulationIsReplayed()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' What the host plays for the toolpath (its project file names this file).
                        File.WriteAllLines(Path.Combine(r.Folder, "tp1.points"),
                                           {"A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                            "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5"})
                        ' Activating tp1 makes it the toolpath that Attach and Play act on.
                        r.Services.Execute("ACTIVATE TOOLPATH " & Chr(34) & "tp1" & Chr(34))
                        r.Pump()
                        Dim remote As usrPRIRemote = GlobalVariables.oRemote
                        ' Attach comes before Play, and Play before recording the previous moves.
                        r.Click(remote.ButSimulationAttach)
                        r.Click(remote.ButPlay)
                        ' The answer "tp1" names the saved file tp1.RobSim in the library of
                        ' simulations.
                        r.FileAnswer = "tp1"
                        ' With the patching on, the saved simulation goes to the third-party macro.
                        r.Command("ABRASIVEFINISHINGSIMULATIONPATCHING ON")
                        ' The Finally switches the patching off again even if the click throws, so
                        ' the flag does not stay on.
                        Try
                            r.Click(remote.ButRecordPreviousMoves)
                        Finally
                            r.Command("ABRASIVEFINISHINGSIMULATIONPATCHING OFF")
                        End Try
                        Dim saved As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, "tp1.RobSim")
                        ' The macro gets the toolpath name and the full saved path, each in double
                        ' quotes.
                        Assert.Contains("MACRO 'AbrasiveFinishingSimulationPatching.mac' ""tp1"" """ & saved & """", r.Services.CommandLog)
                        Assert.True(File.Exists(saved), String.Join(" | ", r.Messages))
                        Assert.Contains("A5 B10 C-10", File.ReadAllText(saved))
                        ' The project's map now lists a simulation named tp1 for toolpath tp1.
                        Assert.Contains("tp1", GlobalVariables.oPRIProject.ToolpathSimulationMap.GetToolpathSimulationList("tp1"))

                        ' Activated again later, the toolpath brings its simulation into the replay bar.
                        GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
                        ' Deactivating first makes the next activation a fresh one, which is what
                        ' brings the simulation back into the bar.
                        r.Services.Execute("DEACTIVATE TOOLPATH")
                        r.Services.Execute("ACTIVATE TOOLPATH " & Chr(34) & "tp1" & Chr(34))
                        r.Pump()
                        ' FileToSimulate was cleared above, so only the activation can have set it
                        ' to the saved path.
                        Assert.Equal(saved, GlobalVariables.oReplayToolBarTP.FileToSimulate)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that the cell configurator adds a new cell to the robot's configuration file.
    ''' </summary>
    <Fact>
    Public Sub CellConfiguratorSavesANewCellInTheRobotsConfiguration()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' DialogAnswer receives the dialog form when it opens and fills it in as a
                        ' user would. It finds each control by name through nested controls.
                        r.DialogAnswer = Sub(f)
                                             CType(f.Controls.Find("RadNew", True)(0), RadioButton).Checked = True
                                             f.Controls.Find("TxtRobotName", True)(0).Text = "Cell2"
                                             CType(f.Controls.Find("ChkHeadAttachPoint", True)(0), CheckBox).Checked = True
                                             f.Controls.Find("TxtHeadAttachPointX", True)(0).Text = "12,5"
                                             CType(f.Controls.Find("ButSave", True)(0), Button).PerformClick()
                                             ' The form is closed after saving, so the click that
                                             ' opened it can return.
                                             f.Close()
                                         End Sub
                        r.Click(GlobalVariables.oRobotCell.ButOpenRobotCellConfig)
                        r.Pump()
                        Dim config As New Xml.XmlDocument
                        config.Load(Path.Combine(r.Folder, "robot", "SixAxis.RobConfig"))
                        ' The XPath picks the Setup element whose Name attribute is Cell2.
                        Dim cell As Xml.XmlNode = config.SelectSingleNode("/Config/Setups/Setup[@Name='Cell2']")
                        Assert.NotNull(cell)
                        Assert.Equal("12.5", cell.SelectSingleNode("head_attach_point/@X").Value)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that choosing a workplane as cell origin activates it and sets the cell origin matrix,
    ''' and that the RTCP check box switches RTCP on.
    ''' </summary>
    <Fact>
    Public Sub CellOriginIsChosen_RTCPIsSwitchedOn()
        ' The workplane wp1, 100 mm along X.
        Dim workplane As New Text.StringBuilder("workplane wp1" & vbLf)
        ' Four vectors with three components each give twelve parameter lines. For example, the
        ' first is "parameter entity('workplane';'wp1').Origin.X = 100".
        For Each v As String() In {({"Origin", "100", "0", "0"}), ({"XAxis", "1", "0", "0"}), ({"YAxis", "0", "1", "0"}), ({"ZAxis", "0", "0", "1"})}
            For i As Integer = 0 To 2
                workplane.Append("parameter entity('workplane';'wp1')." & v(0) & "." & "XYZ".Chars(i) & " = " & v(i + 1) & vbLf)
            Next
        Next
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim cell As usrPRIRobotCell = GlobalVariables.oRobotCell
                        ' The list is refreshed so that wp1, defined by ProjectLines, can be
                        ' selected.
                        cell.RefreshCellOriginWorkplaneList()
                        cell.CboRobotOrigin.SelectedItem = "wp1"
                        r.Pump()
                        Assert.Contains("ACTIVATE Workplane 'wp1'", r.Services.CommandLog)
                        ' The origin X of the matrix matches the workplane's 100, to six decimal
                        ' places.
                        Assert.Equal(100.0, PowerMillRobot.GlobalProperties.CellOriginWorkplaneMatrix.Origin.X, 6)
                        cell.ChkOnOffRTCP.Checked = True
                        r.Pump()
                        ' Only the latest RTCP command is checked, and it must be exactly
                        ' "SIMULATE JOG RTCP FULL".
                        Assert.Equal("SIMULATE JOG RTCP FULL", r.Services.CommandLog.Last(Function(l) l.StartsWith("SIMULATE JOG RTCP")))
                    End Sub, WithRobot:=True, ProjectLines:=workplane.ToString())
    End Sub

    ''' <summary>
    ''' Test that saving the robot configuration writes the chosen kinematic and imports the machine
    ''' tool again.
    ''' </summary>
    <Fact>
    Public Sub RobotConfigurationSaved_APartOnTheRobotIsWrittenAndTheRobotReloaded()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButRobotConfiguration)
                        Dim config As frmRobotConfiguration = GlobalVariables.oRobotConfiguration
                        ' The robot holds the end effector | the part is on the robot.
                        config.CboKinematic.SelectedIndex = 1
                        ' Saving does both steps checked below: PART="HEAD" goes into the
                        ' .RobConfig, and IMPORT MACHINETOOL is sent with the robot's .mtd path.
                        r.Click(config.ButSave)
                        Assert.Contains("PART=""HEAD""", File.ReadAllText(Path.Combine(r.Folder, "robot", "SixAxis.RobConfig")))
                        Assert.Equal("IMPORT MACHINETOOL '" & Path.Combine(r.Folder, "robot", "SixAxis.mtd") & "'", r.Services.CommandLog.Last(Function(l) l.StartsWith("IMPORT MACHINETOOL")))
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that a post-processor beside the robot is found for the kinematic chosen in the form,
    ''' before anything is saved.
    ''' </summary>
    <Fact>
    Public Sub PostProcessorListedForTheKinematicChosenInTheFormIsFound()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' A post-processor beside the robot for a part on the robot.
                        Dim sample As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "PostProcessors", "Sample.PRIPost"))
                        ' The new post-processor sits in the robot's folder as HeadPost.PRIPost.
                        Dim headPost As String = Path.Combine(r.Folder, "robot", "HeadPost.PRIPost")
                        ' It is the sample with Part="TABLE" changed to Part="HEAD", so it matches
                        ' only the part-on-robot kinematic.
                        File.WriteAllText(headPost, sample.Replace("Part=""TABLE""", "Part=""HEAD"""))
                        r.Click(GlobalVariables.oRobotCell.ButRobotConfiguration)
                        Dim config As frmRobotConfiguration = GlobalVariables.oRobotConfiguration
                        ' The robot holds the end effector | the part is on the robot, not saved yet.
                        config.CboKinematic.SelectedIndex = 1
                        ' The combo lists post-processors by file name without the extension.
                        config.CboPostprocessor.SelectedItem = "HeadPost"
                        r.Pump()
                        ' The path box must show the full path of the file in the robot folder.
                        Assert.Equal(headPost, config.TxtPPPath.Text)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that clearing a user workplane name moves the fixture offset choice to the last name
    ''' still set.
    ''' </summary>
    <Fact>
    Public Sub FixtureOffsetWorkplaneChosenLastStaysChosenWhenAUserWorkplaneNameIsCleared()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButRobotConfiguration)
                        Dim config As frmRobotConfiguration = GlobalVariables.oRobotConfiguration
                        ' Three user workplanes named, the third chosen, then the third's name cleared.
                        Dim boxes As TextBox() = {config.TxtWorkplaneNameUser1, config.TxtWorkplaneNameUser2, config.TxtWorkplaneNameUser3}
                        ' Each name is committed by raising LostFocus, giving User1, User2 and
                        ' User3.
                        For i As Integer = 0 To 2
                            boxes(i).Text = "User" & (i + 1)
                            r.Raise(boxes(i), "LostFocus", EventArgs.Empty)
                        Next
                        config.CboFixtureOffsetCoordinateSystem.SelectedIndex = 4
                        config.TxtWorkplaneNameUser3.Text = ""
                        r.Raise(config.TxtWorkplaneNameUser3, "LostFocus", EventArgs.Empty)
                        ' With User3 cleared, the choice falls back to User2.
                        Assert.Equal("User2", config.CboFixtureOffsetCoordinateSystem.Text)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Test that a machine tool that is not a robot is refused unless LOADANYMACHINETOOL is on.
    ''' </summary>
    <Fact>
    Public Sub MachineToolThatIsNoRobotIsRefused_UntilLoadAnyMachineToolIsOn()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' A machine tool whose .mtd names no robot solver.
                        Dim mill As String = Path.Combine(r.Folder, "robot", "Mill.mtd")
                        ' The copy of SixAxis.mtd differs only in POST, changed from "SIMPOST.1"
                        ' to "MILL". ProjectLines registers it as machine tool Mill, with {folder}
                        ' standing for the run folder.
                        File.WriteAllText(mill, File.ReadAllText(Path.Combine(r.Folder, "robot", "SixAxis.mtd")).Replace("POST=""SIMPOST.1""", "POST=""MILL"""))
                        r.Services.Execute("ACTIVATE MACHINETOOL ""Mill""")
                        r.Pump(1000)
                        ' The refusal shows up in the remote pane's warning label.
                        Assert.Contains("The machine tool is not a robot", GlobalVariables.oRemote.LabWarning.Text)
                        ' The Finally turns the flag off even if an assertion fails, so it does
                        ' not stay on.
                        Try
                            r.Command("LOADANYMACHINETOOL ON")
                            ' Deactivating and activating again makes the host raise a fresh
                            ' activation, now handled with the flag on.
                            r.Services.Execute("DEACTIVATE MACHINETOOL")
                            r.Services.Execute("ACTIVATE MACHINETOOL ""Mill""")
                            r.Pump(1500)
                            ' The loaded robot now comes from Mill.mtd.
                            Assert.Equal(mill, GlobalVariables.Robot.MTDFile.MTDFilePath)
                        Finally
                            r.Command("LOADANYMACHINETOOL OFF")
                        End Try
                    End Sub, WithRobot:=True, ProjectLines:="machinetool Mill" & vbLf & "  PathName = {folder}/robot/Mill.mtd" & vbLf)
    End Sub

    ''' <summary>
    ''' Test that the library pane's unload button leaves no robot loaded.
    ''' </summary>
    <Fact>
    Public Sub UnloadButtonUnloadsTheRobot()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Assert.NotNull(GlobalVariables.Robot)
                        r.Click(GlobalVariables.oLibrary.ButUnloadCurrentRobot)
                        Assert.Null(GlobalVariables.Robot)
                    End Sub, WithRobot:=True)
    End Sub

End Class
