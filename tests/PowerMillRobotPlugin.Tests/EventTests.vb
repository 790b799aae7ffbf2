Imports PowerMillRobotPlugin

''' <summary>
''' The host's project events as the plug-in follows them.
''' </summary>
Public Class EventTests

    ''' <summary>
    ''' The host's MachineToolCollisionTypeChanged event is raised twice, with STATIC and then with
    ''' none. The plug-in's label is read after each event, and after STATIC the command the plug-in
    ''' sent back is checked as well.
    ''' </summary>
    <Fact>
    Public Sub CollisionTypeChangedInTheHostSwitchesCollisionChecking()
        HostRun.Run(Sub(r)
                        ' Lets the plug-in's start-up messages run for 1.5 s, well past the
                        ' default 300 ms, before the first host event arrives.
                        r.Pump(1500)
                        r.Services.RaiseHostEvent("MachineToolCollisionTypeChanged", "MachineToolCollisionType", "STATIC")
                        r.Pump()
                        Assert.Equal("Collision checking is ON", GlobalVariables.oRobotCell.LabCollisionStateMessage.Text)
                        ' Last with a predicate takes the most recent logged command that mentions
                        ' CheckCollisions, so commands sent while loading do not count; it throws
                        ' if there is none.
                        Assert.Equal("EDIT PAR 'SimulationState.Issues.Collisions.CheckCollisions' 1", r.Services.CommandLog.Last(Function(l) l.Contains("CheckCollisions")))
                        r.Services.RaiseHostEvent("MachineToolCollisionTypeChanged", "MachineToolCollisionType", "none")
                        r.Pump()
                        Assert.Equal("Collision checking is OFF", GlobalVariables.oRobotCell.LabCollisionStateMessage.Text)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' The project starts with tp1 only, so a toolpath created in the host must be added after tp1
    ''' in the list, and a renamed one must keep its place.
    ''' </summary>
    <Fact>
    Public Sub ToolpathsCreatedAndRenamedInTheHostShowInTheBatchList()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRemote.ButBatchSimulate)
                        ' Find searches the window's nested controls (True), and (0) throws if the
                        ' list is missing; the batch window only exists after the Click above.
                        Dim list As CheckedListBox = CType(GlobalVariables.oBatchSimulate.Controls.Find("ListToolpaths", True)(0), CheckedListBox)
                        r.Services.Execute("CREATE TOOLPATH ""tp3""")
                        r.Pump()
                        Assert.Equal({"tp1", "tp3"}, list.Items.Cast(Of String)().ToArray())
                        r.Services.Execute("RENAME TOOLPATH ""tp3"" ""finish""")
                        r.Pump()
                        Assert.Equal({"tp1", "finish"}, list.Items.Cast(Of String)().ToArray())
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' The host's EntityActivated event is raised for a machine tool with an empty Name.
    ''' </summary>
    <Fact>
    Public Sub LastMachineToolDeleted_TheHostActivatesNoMachineTool_TheRobotIsUnloaded()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' With its last machine tool deleted, the host activates one with a blank name.
                        r.Services.RaiseHostEvent("EntityActivated", "EntityType", "Machinetool", "Name", "")
                        r.Pump()
                        Assert.Null(GlobalVariables.Robot)
                        Assert.False(GlobalVariables.oRemote.Enabled)
                    End Sub, WithRobot:=True)
    End Sub

    ''' <summary>
    ''' Saves the project to a new folder, closes it, then opens a third folder whose robot data
    ''' were edited by hand.
    ''' </summary>
    <Fact>
    Public Sub SavedAsProjectCarriesTheRobotData_ClosingUnloadsTheRobot_OpeningReadsThemBack()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' r.Folder is the run's temp folder, and Stop deletes it together with
                        ' both project folders.
                        Dim saved As String = Path.Combine(r.Folder, "project2")
                        Directory.CreateDirectory(saved)
                        r.Services.Execute("PROJECT SAVE AS '" & saved & "'")
                        r.Pump()
                        Dim data As String = Path.Combine(saved, "RobotInterfaceProject.xml")
                        ' The XML written beside the saved project names the SixAxis machine tool
                        ' that AddRobot put in the project.
                        Assert.Contains("MachineTool=""SixAxis""", File.ReadAllText(data))

                        r.Services.Execute("PROJECT CLOSE")
                        r.Pump()
                        Assert.Null(GlobalVariables.Robot)
                        Assert.False(GlobalVariables.oRemote.Enabled)

                        ' Another project, whose robot data name another machine tool.
                        Dim other As String = Path.Combine(r.Folder, "project3")
                        Directory.CreateDirectory(other)
                        ' The copied data name Other instead of SixAxis, so the later check can
                        ' only pass if the data were read from the opened folder and not kept from
                        ' the earlier project.
                        File.WriteAllText(Path.Combine(other, "RobotInterfaceProject.xml"), File.ReadAllText(data).Replace("SixAxis", "Other"))
                        r.Services.Execute("PROJECT OPEN '" & other & "'")
                        r.Pump()
                        Assert.Equal(other, PowerMILLProject.Path)
                        ' The plug-in's in-memory project XML must now hold the edited machine
                        ' tool name.
                        Assert.Contains("MachineTool=""Other""", GlobalVariables.oPRIProject.Xml.Xml.OuterXml)
                    End Sub, WithRobot:=True)
    End Sub

End Class
