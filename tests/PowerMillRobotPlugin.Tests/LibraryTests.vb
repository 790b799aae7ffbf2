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

    <Fact>
    Public Sub AddedRobotIsLoadedFromTheList_ItsMissingFileIsReported_ThenItIsRemoved()
        HostRun.Run(Sub(r)
                        Dim dir As String = Path.Combine(r.Folder, "MyRobots", "R1")
                        Directory.CreateDirectory(dir)
                        Dim mtd As String = Path.Combine(dir, "R1.mtd")
                        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "Robots", "Generic", "SixAxis", "SixAxis.mtd"), mtd)
                        Dim pane As usrPRILibrary = GlobalVariables.oLibrary
                        r.DialogAnswer = Sub(f)
                                             f.Controls.Find("CboRobotFolder", True)(0).Text = "Workshop"
                                             f.Controls.Find("TxtRobotName", True)(0).Text = "R1"
                                             f.Controls.Find("TxtDirRobotFolder", True)(0).Text = dir
                                             CType(f.Controls.Find("ButOk", True)(0), Button).PerformClick()
                                         End Sub
                        r.Click(pane.ButAddRobot)
                        r.Pump()
                        ' Workshop > R1 > R1 (the .mtd)
                        Dim robot As TreeNode = FindNode(FindNode(pane.TreeRobot.Nodes, "Workshop").Nodes, "R1")
                        Dim mtdNode As TreeNode = robot.Nodes(0)
                        r.Raise(pane.TreeRobot, "NodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(mtdNode, MouseButtons.Left, 2, 0, 0))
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

End Class
