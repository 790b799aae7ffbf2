Imports PowerMillRobotPlugin

''' <summary>
''' The name dialog (frmGetName), on its only route: the robot configuration's post-processor page
''' makes an editable copy of a library post-processor under the name typed in it, then opens the
''' copy with the system's program (this machine has none for it: the step fails, starting nothing).
''' </summary>
Public Class GetNameTests

    ''' <summary>The edit button on the library's post-processor: Yes to the copy, then the name dialog as Answer leaves it.</summary>
    Private Shared Sub EditLibraryPostProcessor(ByVal r As HostRun, ByVal Answer As Action(Of Form))
        Dim config As frmRobotConfiguration = GlobalVariables.oRobotConfiguration
        config.CboPostprocessor.SelectedItem = "Sample"
        r.Pump()
        r.OnModal = Sub(box)
                        r.OnModal = Answer
                        box.Controls.OfType(Of Button)().First(Function(b) b.Text = "Yes").PerformClick()
                    End Sub
        config.ButEditPostprocessor.PerformClick()
        r.Pump()
    End Sub

    <Fact>
    Public Sub LibraryPostProcessorIsCopiedUnderTheTypedName()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButRobotConfiguration)
                        Dim config As frmRobotConfiguration = GlobalVariables.oRobotConfiguration
                        config.TreeViewOptions.SelectedNode = config.TreeViewOptions.Nodes("NodePostprocessor")
                        r.Pump()
                        Dim copy As String = Path.Combine(r.Folder, "robot", "My post.PRIPost")
                        ' A name that can't be a file's keeps OK disabled; Cancel copies nothing.
                        Dim okEnabled As Boolean = True
                        EditLibraryPostProcessor(r, Sub(f)
                                                        f.Controls.Find("TxtName", True)(0).Text = "My:post"
                                                        okEnabled = f.Controls.Find("ButOK", True)(0).Enabled
                                                        CType(f.Controls.Find("ButCancel", True)(0), Button).PerformClick()
                                                    End Sub)
                        Assert.False(okEnabled)
                        Assert.Equal(2, Directory.GetFiles(Path.Combine(r.Folder, "robot")).Length)
                        ' The copy beside the robot's .mtd, chosen in the list; opening it is the system's job.
                        Assert.Throws(Of ComponentModel.Win32Exception)(
                            Sub() EditLibraryPostProcessor(r, Sub(f)
                                                                  f.Controls.Find("TxtName", True)(0).Text = "My post"
                                                                  CType(f.Controls.Find("ButOK", True)(0), Button).PerformClick()
                                                              End Sub))
                        Assert.Equal(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "PostProcessors", "Sample.PRIPost")), File.ReadAllText(copy))
                        Assert.Equal("My post", config.CboPostprocessor.Text)
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

End Class
