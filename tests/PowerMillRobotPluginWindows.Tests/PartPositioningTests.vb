Imports PowerMillRobotPlugin

''' <summary>
''' Part positioning, opened from the Robot Cell pane: the part origin is typed as an offset and
''' ZYXr angles from the robot; the form creates the robot's origin workplane in the host, from
''' the workplane where the part was measured, and makes it the robot origin.
''' </summary>
Public Class PartPositioningTests

    ''' <summary>A workplane's origin and axes as the host answers them, rounded: "900 -50 -20 | 1 0 0 | ...".</summary>
    Private Shared Function Frame(ByVal r As HostRun, ByVal Workplane As String) As String
        Return String.Join(" | ", {"Origin", "XAxis", "YAxis", "ZAxis"}.Select(
            Function(a) String.Join(" ", "XYZ".Select(
                Function(c) Math.Round(Double.Parse(r.Services.Project.Evaluate("entity('workplane';'" & Workplane & "')." & a & "." & c), Globalization.CultureInfo.InvariantCulture), 6) + 0.0))))
    End Function

    <Fact>
    Public Sub RobotOriginIsThePartOffsetTakenBackFromTheMeasuredWorkplane()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButPartPositionning)
                        Dim f As frmPartPositioning = GlobalVariables.oPartPositioning
                        Assert.True(f.Visible)
                        ' The part was measured on the table, 1000 mm along the world's X.
                        f.CboPartOriginWkp.SelectedItem = "Table"
                        r.Type(f.TxtWorkplaneName, "Part")
                        ' The part 100, 50, 20 mm from the robot: the robot stands that far back from the table's origin.
                        r.Type(f.TxtX, "100")
                        r.Type(f.TxtY, "50")
                        r.Type(f.TxtZ, "20")
                        r.Click(f.ButCreateRobotWorkplane)
                        Dim first As String = GlobalVariables.oRobotCell.CboRobotOrigin.Text
                        Assert.StartsWith("Part (X100,Y50,Z20,", first)
                        Assert.Equal("900 -50 -20 | 1 0 0 | 0 1 0 | 0 0 1", Frame(r, first))
                        ' The part turned a quarter turn about Z from the robot: the robot is turned back by as much.
                        r.Type(f.TxtX, "0")
                        r.Type(f.TxtY, "0")
                        r.Type(f.TxtZ, "0")
                        r.Type(f.TxtR1, "90")
                        r.Click(f.ButCreateRobotWorkplane)
                        Dim second As String = GlobalVariables.oRobotCell.CboRobotOrigin.Text
                        Assert.Equal("1000 0 0 | 0 -1 0 | 1 0 0 | 0 0 1", Frame(r, second))
                        Assert.Empty(r.Errors)
                        ' Closed, the form deletes the workplane it made that the robot no longer uses.
                        r.Click(f.ButClose)
                        Assert.Null(r.Services.Project.Workplanes(CObj(first)))
                        Assert.NotNull(r.Services.Project.Workplanes(CObj(second)))
                    End Sub, WithRobot:=True, ProjectLines:="workplane Table" & vbLf & "  Origin.X = 1000" & vbLf)
    End Sub

End Class
