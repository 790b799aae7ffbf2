Imports PowerMillRobotPlugin

''' <summary>
''' The Robot Program pane: a program built from the host's toolpath simulations, home moves and
''' user commands, written through the robot's post-processor.
''' </summary>
Public Class ProgramTests

    ''' <summary>The robot's own post-processor (beside its .mtd): the library's sample, with user
    ''' commands allowed and printed in the main program, chosen in the robot's configuration, which
    ''' then reloads it.</summary>
    Private Shared Sub UseRobotPostProcessor(ByVal r As HostRun)
        ' The sample post-processor ships in the test output's Library folder and is read from
        ' there, so the test never edits the shared file.
        Dim sample As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "PostProcessors", "Sample.PRIPost"))
        ' Three edits are made to the sample: user-defined actions are enabled, the Main program
        ' is told to print them, and call templates for the Home, Transition and Toolpath file
        ' types are inserted after SubProgramCallSingle. With !Program.Name! filled in, these give
        ' the main program lines "PTP Home", "approach()" and "tp1()" that the first test expects.
        ' The file goes into the robot folder AddRobot made, so callers need WithRobot.
        File.WriteAllText(Path.Combine(r.Folder, "robot", "SixAxis.PRIPost"),
                          sample.Replace("<UserDefinedAction Enabled=""False"" />", "<UserDefinedAction Enabled=""True"" />").Replace("Type=""Main""", "Type=""Main"" IncludeUserDefinedAction=""True""").
                          Replace("</SubProgramCallSingle>", "</SubProgramCallSingle>" &
                                  "<SubProgramCallFirst FileType=""Home"" Enabled=""True"">PTP !Program.Name!</SubProgramCallFirst>" &
                                  "<SubProgramCall FileType=""Transition"" Enabled=""True"">!Program.Name!()</SubProgramCall>" &
                                  "<SubProgramCallLast FileType=""Toolpath"" Enabled=""True"">!Program.Name!()</SubProgramCallLast>"))
        ' The name is the file's base name without .PRIPost, matching the file written above;
        ' LoadPostProcessor then reads it.
        GlobalVariables.Robot.Configuration.PostProcessorName = "SixAxis"
        Dim message As String = ""
        ' If loading fails, message carries the post-processor's error text into the assertion's
        ' failure message.
        Assert.True(GlobalVariables.oPRIPost.LoadPostProcessor(message), message)
    End Sub

    ''' <summary>A simulation of the host's toolpath tp1 (tool 3, 12000 rpm) in the simulation library, as
    ''' the Robot Control pane saves it, tp1 active.</summary>
    Friend Shared Function SaveToolpathSimulation(ByVal r As HostRun) As String
        ' These attributes end up in the saved program; the open-back test expects tool number 3
        ' from here.
        r.Services.Project.Toolpaths(CObj("tp1")).Attributes("Tool.Number.Value") = "3"
        r.Services.Project.Toolpaths(CObj("tp1")).Attributes("SpindleSpeed.Value") = "12000"
        Dim sim As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, "tp1.RobSim")
        ' There are three points. The first has MOVETYPE=1 and the other two have MOVETYPE=0, and
        ' the written tp1.src shows them as one PTP followed by LIN moves. Each line holds the six
        ' axis values and, in brackets, the position (X,Y,Z) followed by two direction vectors.
        File.WriteAllLines(sim, {"A0 B0 C0 D0 E30 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                 "A5 B10 C-10 D0 E35 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=0 FEED=1000 TIME=0.5",
                                 "A10 B20 C-20 D0 E40 F0 (900,100,1100,1,0,0,0,0,-1) MOVETYPE=0 FEED=1000 TIME=1"})
        ' Activating tp1 in the host makes it the toolpath that the menu's
        ' active-toolpath-simulation item adds.
        r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
        r.Pump()
        Return sim
    End Function

    ''' <summary>Right click in the program list, then the menu item (or its item named Name).</summary>
    Friend Shared Sub AddFromMenu(ByVal r As HostRun, ByVal Item As ToolStripMenuItem, Optional ByVal Name As String = Nothing)
        Dim post As usrPRIPost = GlobalVariables.oPRIPost
        ' Opens the context menu at (10,10) in the pane's coordinates, as a right click does, so
        ' the items can work out whether they are enabled.
        post.MenuAddNCEntity.Show(post, 10, 10)
        r.Pump()
        ' Item.Name is passed as the failure text, so a disabled item is named in the test output.
        Assert.True(Item.Enabled, Item.Name)
        ' With Name given, the submenu item with that exact text is clicked instead; First throws
        ' if no such item exists.
        If Name IsNot Nothing Then Item = CType(Item.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = Name), ToolStripMenuItem)
        Item.PerformClick()
        ' The menu is closed, because PerformClick on a submenu item may leave it open.
        post.MenuAddNCEntity.Close()
        r.Pump()
    End Sub

    ''' <summary>
    ''' One entry of each kind is built, home, transition, toolpath and command, then written under
    ''' the name Part1, and the main and sub-program files are checked.
    ''' </summary>
    <Fact>
    Public Sub ProgramOfHomeTransitionToolpathAndCommandIsWrittenByThePostProcessor()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        UseRobotPostProcessor(r)
                        SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuAddNCHome)
                        ' The transition file is written before its submenu is opened, so
                        ' "approach" can be found among that submenu's items.
                        File.WriteAllLines(Path.Combine(GlobalVariables.oAppConfig.LibraryOfTransitions, "approach.RobSim"),
                                           {"A0 B0 C0 D0 E30 F0 (1100,0,1400,1,0,0,0,0,-1) MOVETYPE=0 TIME=0",
                                            "A0 B0 C0 D0 E30 F0 (1075,0,1300,1,0,0,0,0,-1) MOVETYPE=0 TIME=1"})
                        AddFromMenu(r, post.MenuAddNCTransition, "approach")
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        AddFromMenu(r, post.MenuAddNCCommand)
                        ' The entries sit in the order they were added: home, transition,
                        ' toolpath, command; index 3 below is the command.
                        Assert.Equal(4, post.FlowLayoutPanelNC.Controls.Count)
                        CType(post.FlowLayoutPanelNC.Controls(3), ncCustomAction).TxtAction.Text = "$OUT[1]=TRUE"
                        ' GotFocus is raised before typing, as the user's click into the field
                        ' does.
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        post.TxtName.Text = "Part1"
                        r.Click(post.ButNCProgramWrite)
                        ' The main program calls the home move, the toolpath's program and the command, in the list's order.
                        Dim folder As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfOutputFiles, "Part1")
                        ' Blank lines are dropped before comparing, so only the order of the calls
                        ' and the command matters.
                        Assert.Equal({"DEF Part1()", "PTP Home", "approach()", "tp1()", "$OUT[1]=TRUE", "END"}, File.ReadAllLines(Path.Combine(folder, "Part1.src")).Where(Function(l) l <> "").ToArray())
                        ' The toolpath's program: its simulated points, as the robot's frames.
                        Dim toolpath As String() = File.ReadAllLines(Path.Combine(folder, "tp1.src"))
                        Assert.Equal("DEF tp1()", toolpath(0))
                        ' Lines are numbered in steps of 10: N010 is the first point, a PTP move
                        ' at (1075,0,1250), and N030 is the third, a LIN move at (900,100,1100).
                        Assert.StartsWith("N010 PTP {X 1075.00,Y 0.00,Z 1250.00", toolpath(1))
                        Assert.StartsWith("N030 LIN {X 900.00,Y 100.00,Z 1100.00", toolpath(3))
                        ' Index 2 of approach.src is N020, the transition's second point at
                        ' (1075,0,1300).
                        Assert.StartsWith("N020 LIN {X 1075.00,Y 0.00,Z 1300.00", File.ReadAllLines(Path.Combine(folder, "approach.src"))(2))
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub WritingIsRefusedWithoutNameOrSimulationFile_UnloadedRobotClearsThePane()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim sim As String = SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        Dim output As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfOutputFiles, "Part1")
                        ' No program name typed: the user is told, nothing is written.
                        Dim told As Integer = r.Messages.Count
                        r.Click(post.ButNCProgramWrite)
                        Assert.True(r.Messages.Count > told)
                        ' The search covers subfolders, so not even a partial Part1 folder may
                        ' hold a .src file.
                        Assert.Empty(Directory.GetFiles(GlobalVariables.oAppConfig.LibraryOfOutputFiles, "*.src", SearchOption.AllDirectories))
                        ' The toolpath's simulation file deleted: the user is told, nothing is written.
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        post.TxtName.Text = "Part1"
                        ' The simulation file is deleted after its entry was added, so the check
                        ' has to happen at write time.
                        File.Delete(sim)
                        told = r.Messages.Count
                        r.Click(post.ButNCProgramWrite)
                        Assert.True(r.Messages.Count > told)
                        Assert.False(File.Exists(Path.Combine(output, "Part1.src")), "written")
                        ' The write button is enabled again after the refused write.
                        Assert.True(post.ButNCProgramWrite.Enabled)
                        ' The robot unloaded (its machine tool deactivated in the host): the pane is off, its program cleared.
                        r.Services.Execute("DEACTIVATE MACHINETOOL ""SixAxis""")
                        r.Pump()
                        Assert.False(post.Enabled, "enabled")
                        Assert.Equal(0, post.FlowLayoutPanelNC.Controls.Count)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' The program is saved to the NC program library, cleared with New, loaded from the saved
    ''' file, and then has an entry deleted.
    ''' </summary>
    <Fact>
    Public Sub ProgramIsSavedAndOpenedBack_AnEntryIsDeleted()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        UseRobotPostProcessor(r)
                        SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuAddNCHome)
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        AddFromMenu(r, post.MenuAddNCCommand)
                        ' A command of two lines, joined with CRLF, must come back as two separate
                        ' lines.
                        CType(post.FlowLayoutPanelNC.Controls(2), ncCustomAction).TxtAction.Text = "WAIT SEC 1" & vbCrLf & "$OUT[1]=TRUE"
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        post.TxtName.Text = "Part1"
                        ' FileAnswer is used once by AnswerFileDialog, which types it into the
                        ' save window and clicks Save.
                        r.FileAnswer = "Part1"
                        r.Click(post.ButNcProgramSave)
                        Dim saved As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfNCPrograms, "Part1.Robnc")
                        Assert.True(File.Exists(saved), String.Join(" | ", r.Messages))
                        r.Click(post.ButNcProgramNew)
                        Assert.Equal(0, post.FlowLayoutPanelNC.Controls.Count)
                        ' The Open menu's item for Part1 (its click loads that file).
                        post.LoadNCProgram(saved)
                        r.Pump()
                        Assert.Equal("Part1", post.TxtName.Text)
                        ' The home move is also an ncToolpath; only its ToolpathType tells it
                        ' apart from the toolpath entry.
                        Assert.Equal({"ncToolpath", "ncToolpath", "ncCustomAction"}, post.FlowLayoutPanelNC.Controls.Cast(Of Control)().Select(Function(c) c.GetType().Name).ToArray())
                        Assert.Equal(ncEntityContainer.enumNcEntityType.Home, CType(post.FlowLayoutPanelNC.Controls(0), ncToolpath).ToolpathType)
                        Assert.Equal("tp1", CType(post.FlowLayoutPanelNC.Controls(1), ncToolpath).RobSimFileName)
                        Assert.Equal(3, CType(post.FlowLayoutPanelNC.Controls(1), ncToolpath).ToolNumber)
                        Assert.Equal({"WAIT SEC 1", "$OUT[1]=TRUE"}, CType(post.FlowLayoutPanelNC.Controls(2), ncCustomAction).TxtAction.Lines)
                        ' The home move's delete icon takes it out of the list.
                        Dim home As Control = post.FlowLayoutPanelNC.Controls(0)
                        ' PicDelete is searched for inside the home entry only, so the click
                        ' reaches that entry's own icon.
                        r.Raise(home.Controls.Find("PicDelete", True)(0), "Click", EventArgs.Empty)
                        Assert.Equal({"tp1", "Command"}, post.FlowLayoutPanelNC.Controls.Cast(Of Control)().Select(Function(c) If(TypeOf c Is ncToolpath, CType(c, ncToolpath).RobSimFileName, "Command")).ToArray())
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub EntryDraggedToAnotherPlace_TheListFollowsAndNewAsksToSave()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuAddNCHome)
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        post.TxtName.Text = "Part1"
                        r.FileAnswer = "Part1"
                        r.Click(post.ButNcProgramSave)
                        ' The toolpath's entry dragged onto the home move's, as its title's drag starts it.
                        GetType(usrPRIPost).GetField("dragtype", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(post, GetType(ncToolpath))
                        ' The drop point is 5 px inside the first entry. It is turned into screen
                        ' coordinates because DragEventArgs carries screen coordinates.
                        Dim target As Drawing.Point = post.FlowLayoutPanelNC.PointToScreen(New Drawing.Point(post.FlowLayoutPanelNC.Controls(0).Left + 5, post.FlowLayoutPanelNC.Controls(0).Top + 5))
                        ' The DataObject wraps the toolpath entry, with Move as both the allowed
                        ' effect and the chosen effect.
                        r.Raise(post.FlowLayoutPanelNC, "DragDrop", New DragEventArgs(New DataObject(post.FlowLayoutPanelNC.Controls(1)), 0, target.X, target.Y, DragDropEffects.Move, DragDropEffects.Move))
                        ' The project's program list is read instead of the panel, so the check
                        ' covers the stored order and not just the controls.
                        Assert.Equal(ncEntityContainer.enumNcEntityType.Home, PowerMILLProject.PRI_ActiveNCProgramToolPathList(1).ToolpathType)
                        ' New: "Do you want to save the changes?", closed: the program stays.
                        Dim told As Integer = r.Messages.Count
                        ' No DialogAnswer is set, so the timer closes the save question without an
                        ' answer, and the program must stay.
                        r.Click(post.ButNcProgramNew)
                        Assert.True(r.Messages.Count > told, "not asked")
                        Assert.Equal(2, post.FlowLayoutPanelNC.Controls.Count)
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub SaveOfTheChangedProgramCancelled_NewKeepsTheProgram()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        ' New: "Do you want to save the changes?" Yes, then the save window closed without saving.
                        r.DialogAnswer = Sub(f) f.DialogResult = DialogResult.Yes
                        r.Click(post.ButNcProgramNew)
                        Assert.Equal(1, post.FlowLayoutPanelNC.Controls.Count)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' The project holds a workplane wp1 with its origin at X 100 and axes parallel to the world
    ''' axes. Choosing it as the output origin shifts only X: 1075 - 100 = 975 and 900 - 100 = 800,
    ''' while Y and Z are unchanged.
    ''' </summary>
    <Fact>
    Public Sub ProgramIsWrittenInTheChosenOutputWorkplane()
        ' The workplane wp1, 100 mm along X.
        Dim workplane As String = "workplane wp1" & vbLf
        For Each v As String In {"Origin.X = 100", "Origin.Y = 0", "Origin.Z = 0", "XAxis.X = 1", "XAxis.Y = 0", "XAxis.Z = 0",
                                 "YAxis.X = 0", "YAxis.Y = 1", "YAxis.Z = 0", "ZAxis.X = 0", "ZAxis.Y = 0", "ZAxis.Z = 1"}
            workplane &= "  " & v & vbLf
        Next
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        ' The list is refreshed so that wp1 from the project lines appears in it
                        ' before it is selected by its name.
                        post.RefreshOutputWorkplaneList()
                        post.CboOrigin.SelectedItem = "wp1"
                        r.Pump()
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        post.TxtName.Text = "Part1"
                        r.Click(post.ButNCProgramWrite)
                        Dim toolpath As String() = File.ReadAllLines(Path.Combine(GlobalVariables.oAppConfig.LibraryOfOutputFiles, "Part1", "tp1.src"))
                        Assert.StartsWith("N010 PTP {X 975.00,Y 0.00,Z 1250.00", toolpath(1))
                        Assert.StartsWith("N030 LIN {X 800.00,Y 100.00,Z 1100.00", toolpath(3))
                    End Sub, WithRobot:=True, ProjectLines:=workplane)
    End Sub

    <Fact>
    Public Sub WritingWithMultipleFixtureOffsetsIsRefused_ThePaneStaysUsable()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        SaveToolpathSimulation(r)
                        Dim post As usrPRIPost = GlobalVariables.oPRIPost
                        AddFromMenu(r, post.MenuActiveToolpathSimulation)
                        ' The fixture offset type is set directly on the plug-in's project, with
                        ' no host command.
                        GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.MultipleFixtureOffset
                        r.Raise(post.TxtName, "GotFocus", EventArgs.Empty)
                        post.TxtName.Text = "Part1"
                        r.Click(post.ButNCProgramWrite)
                        ' The user is told; graphics are unlocked and the button can be used again.
                        Assert.Contains(r.Messages, Function(m) m.Contains("MultipleFixtureOffset not implemented"))
                        ' The last Graphics command logged must be the unlock, so the refused
                        ' write does not leave the host's graphics locked.
                        Assert.Equal("Graphics unlock", r.Services.CommandLog.Last(Function(l) l.StartsWith("Graphics")))
                        Assert.True(post.ButNCProgramWrite.Enabled)
                    End Sub, WithRobot:=True)
    End Sub

End Class
