Imports PowerMillRobotPlugin

''' <summary>
''' The Robot Library pane: a robot added to the user's list, loaded from it, and removed.
''' </summary>
Public Class LibraryTests

    Private Shared Function FindNode(ByVal Nodes As TreeNodeCollection, ByVal Text As String) As TreeNode
        For Each n As TreeNode In Nodes
            If n.Text = Text Then Return n
            Dim found As TreeNode = FindNode(n.Nodes, Text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Adds a folder holding a copy of the library's six-axis robot as Workshop > Name (the
    ''' .mtd, no .RobConfig beside it) and double-clicks the .mtd, as the user loads it; its node.</summary>
    Private Shared Function AddAndLoadRobot(ByVal r As HostRun, ByVal Name As String) As TreeNode
        Dim dir As String = Path.Combine(r.Folder, "MyRobots", Name)
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "Robots", "Generic", "SixAxis", "SixAxis.mtd"), Path.Combine(dir, Name & ".mtd"))
        Dim pane As usrPRILibrary = GlobalVariables.oLibrary
        r.DialogAnswer = Sub(f)
                             f.Controls.Find("CboRobotFolder", True)(0).Text = "Workshop"
                             f.Controls.Find("TxtRobotName", True)(0).Text = Name
                             f.Controls.Find("TxtDirRobotFolder", True)(0).Text = dir
                             CType(f.Controls.Find("ButOk", True)(0), Button).PerformClick()
                         End Sub
        r.Click(pane.ButAddRobot)
        r.Pump()
        ' Workshop > Name > Name (the .mtd)
        Dim mtdNode As TreeNode = FindNode(FindNode(pane.TreeRobot.Nodes, "Workshop").Nodes, Name).Nodes(0)
        r.Raise(pane.TreeRobot, "NodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(mtdNode, MouseButtons.Left, 2, 0, 0))
        Return mtdNode
    End Function

    <Fact>
    Public Sub AddedRobotIsLoadedFromTheList_ItsMissingFileIsReported_ThenItIsRemoved()
        HostRun.Run(Sub(r)
                        Dim mtdNode As TreeNode = AddAndLoadRobot(r, "R1")
                        Dim robot As TreeNode = mtdNode.Parent
                        Dim mtd As String = Path.Combine(r.Folder, "MyRobots", "R1", "R1.mtd")
                        Dim pane As usrPRILibrary = GlobalVariables.oLibrary
                        Assert.Contains("IMPORT MACHINETOOL '" & mtd & "'", r.Services.CommandLog)
                        ' The host made it the active machine tool, and the plug-in loaded it as its robot.
                        Assert.Equal(mtd, r.Services.Project.Evaluate("entity('machinetool';'R1').PathName"))
                        Assert.Equal("R1", GlobalVariables.Robot.FileName)
                        ' Unloaded, it is deleted from the host.
                        r.Click(pane.ButUnloadCurrentRobot)
                        Assert.Contains("DELETE MACHINETOOL ALL", r.Services.CommandLog, StringComparer.OrdinalIgnoreCase)
                        Assert.Equal(0, r.Services.Project.MachineTools.Count)
                        Assert.Null(GlobalVariables.Robot)

                        IO.File.Delete(mtd)
                        r.Raise(pane.TreeRobot, "NodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(mtdNode, MouseButtons.Left, 2, 0, 0))
                        Assert.Contains(r.Messages, Function(m) m.Contains("File not found: " & mtd))
                        Assert.Null(GlobalVariables.Robot)

                        pane.TreeRobot.SelectedNode = robot
                        r.DialogAnswer = Sub(f) f.DialogResult = DialogResult.Yes
                        r.Click(pane.ButRemoveRobot)
                        Assert.Null(FindNode(pane.TreeRobot.Nodes, "Workshop"))
                        Assert.DoesNotContain("Workshop", IO.File.ReadAllText(GlobalVariables.oFiles.RobotLibraryFilePath))
                    End Sub)
    End Sub

    <Fact>
    Public Sub RobotThatFailsToLoad_CollisionCheckingIsBackOn()
        HostRun.Run(Sub(r)
                        Dim mtdNode As TreeNode = AddAndLoadRobot(r, "R3")
                        IO.File.Delete(Path.Combine(r.Folder, "MyRobots", "R3", "R3.mtd"))
                        r.Raise(GlobalVariables.oLibrary.TreeRobot, "NodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(mtdNode, MouseButtons.Left, 2, 0, 0))
                        ' Checking was on in the host: turned off for the load, it is turned on again after the failure.
                        Assert.EndsWith("CheckCollisions' 1", r.Services.CommandLog.Last(Function(l) l.Contains("CheckCollisions")))
                    End Sub, ProjectLines:="information CollisionDetectionOn = 1" & vbLf & HostRun.RobotPositionLines())
    End Sub

    <Fact>
    Public Sub RobotLoadedForTheFirstTime_ItsConfigurationWindowShowsTheSolver_TheChosenOneGoesToTheHost()
        HostRun.Run(Sub(r)
                        AddAndLoadRobot(r, "R2")
                        Dim config As frmRobotConfiguration = GlobalVariables.oRobotConfiguration
                        Assert.True(config.RadIKSimPost1.Checked)
                        config.RadIKSimPost2.Checked = True
                        r.Click(config.ButSave)
                        ' The host window stays, the robot is loaded and the machine tool has the chosen solver.
                        Assert.True(r.Host.Visible)
                        Assert.Equal("R2", GlobalVariables.Robot.FileName)
                        Assert.Equal("SimPost.2", r.Services.Project.Evaluate("entity('machinetool';'').Post"))
                    End Sub, ProjectLines:=HostRun.RobotPositionLines())
    End Sub

End Class
