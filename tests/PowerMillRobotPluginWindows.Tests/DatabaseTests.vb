Imports PowerMillRobotPlugin

''' <summary>
''' The fixture offset database, opened from the Robot Program pane: a row edited, saved with the
''' project's robot data and read back.
''' </summary>
Public Class DatabaseTests

    ''' <summary>Double-clicks a cell of a list view the way the user does.</summary>
    Private Shared Sub DoubleClickCell(ByVal r As HostRun, ByVal List As ListView, ByVal Row As Integer, ByVal Column As Integer)
        ' Selecting the row and pumping first lets the list's selection handlers run before the
        ' double-click arrives, as they do when the user clicks.
        List.Items(Row).Selected = True
        r.Pump(50)
        ' The event's point lies 3 pixels inside the cell's top-left corner, so a hit test on the
        ' list lands in that row and column, not on a border.
        Dim bounds As Drawing.Rectangle = List.Items(Row).SubItems(Column).Bounds
        r.Raise(List, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, bounds.Left + 3, bounds.Top + 3, 0))
    End Sub

    <Fact>
    Public Sub FixtureOffsetEditedIsSavedAndReadBack()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase)
                        Dim f As frmFixtureOffsetDatabase = GlobalVariables.oFixtureOffsetDatabase
                        Assert.True(f.Visible)
                        ' Row 1 (the second) is read back below as fixture offset 2, and column 3
                        ' as its X.
                        DoubleClickCell(r, f.ListFixtureOffset, 1, 3)
                        f.TxtOverlay.Text = "250.5"
                        ' Enter in the overlay box commits its text to the cell under it.
                        r.Raise(f.TxtOverlay, "KeyDown", New KeyEventArgs(Keys.Enter))
                        r.Click(f.ButSave)
                        ' Save closes the window; an exception in its handler would show up in
                        ' r.Errors instead of failing here.
                        Assert.False(f.Visible)
                        Assert.Empty(r.Errors)
                        Assert.Equal(250.5, GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(2).X)
                        r.Click(GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase)
                        f = GlobalVariables.oFixtureOffsetDatabase
                        ' Opened again, the list shows the saved value, while row 0 keeps its 0,
                        ' so only the edited cell changed.
                        Assert.Equal("250.5", f.ListFixtureOffset.Items(1).SubItems(3).Text)
                        Assert.Equal("0", f.ListFixtureOffset.Items(0).SubItems(3).Text)
                        ' Kept with the host project's robot data.
                        Assert.Contains("250.5", File.ReadAllText(Path.Combine(r.Folder, "project", "RobotInterfaceProject.xml")))
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub FixtureOffsetCellClearedKeepsItsValue_TheTableIsSaved()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase)
                        Dim f As frmFixtureOffsetDatabase = GlobalVariables.oFixtureOffsetDatabase
                        DoubleClickCell(r, f.ListFixtureOffset, 1, 3)
                        ' An empty text is committed with Enter like any other value; the cell
                        ' then still shows the 0 it had.
                        f.TxtOverlay.Text = ""
                        r.Raise(f.TxtOverlay, "KeyDown", New KeyEventArgs(Keys.Enter))
                        Assert.Equal("0", f.ListFixtureOffset.Items(1).SubItems(3).Text)
                        ' Saving still works after the rejected edit: the window closes and no
                        ' handler throws.
                        r.Click(f.ButSave)
                        Assert.False(f.Visible)
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True)
    End Sub

End Class
