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
                Function(c) Math.Round(Double.Parse(r.Services.Project.Evaluate("entity('workplane';'" & Workplane & "')." & a & "." & c), Globalization.CultureInfo.InvariantCulture), 3) + 0.0))))
    End Function

    <Fact>
    Public Sub RobotOriginIsThePartOffsetTakenBackFromTheMeasuredWorkplane()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Click(GlobalVariables.oRobotCell.ButPartPositionning)
                        Dim f As frmPartPositioning = GlobalVariables.oPartPositioning
                        Assert.True(f.Visible)
                        ' Types the part's offset and Z angle from the robot, measured on the workplane, and creates the robot's origin.
                        Dim create As Func(Of String, String(), String) =
                            Function(Measured, Values)
                                f.CboPartOriginWkp.SelectedItem = Measured
                                For i As Integer = 0 To 3
                                    r.Type({f.TxtX, f.TxtY, f.TxtZ, f.TxtR1}(i), Values(i))
                                Next
                                r.Click(f.ButCreateRobotWorkplane)
                                Return GlobalVariables.oRobotCell.CboRobotOrigin.Text
                            End Function
                        r.Type(f.TxtWorkplaneName, "Part")
                        ' The part was measured on the table, 1000 mm along the world's X, 100, 50, 20 mm from the robot:
                        ' the robot stands that far back from the table's origin.
                        Dim first As String = create("Table", {"100", "50", "20", "0"})
                        Assert.StartsWith("Part (X100,Y50,Z20,", first)
                        Assert.Equal("900 -50 -20 | 1 0 0 | 0 1 0 | 0 0 1", Frame(r, first))
                        ' The part turned a quarter turn about Z from the robot: the robot is turned back by as much.
                        Assert.Equal("1000 0 0 | 0 -1 0 | 1 0 0 | 0 0 1", Frame(r, create("Table", {"0", "0", "0", "90"})))
                        ' Measured on a fixture turned a quarter turn about Z: the part 120, -40, 60 mm and 25 degrees about Z from the robot.
                        Dim third As String = create("Fixture", {"120", "-40", "60", "25"})
                        Assert.Equal("1313.033 158.148 240 | 0.423 0.906 0 | -0.906 0.423 0 | 0 0 1", Frame(r, third))
                        Assert.Empty(r.Errors)
                        ' Closed, the form deletes the workplane it made that the robot no longer uses.
                        r.Click(f.ButClose)
                        Assert.Null(r.Services.Project.Workplanes(CObj(first)))
                        Assert.NotNull(r.Services.Project.Workplanes(CObj(third)))
                    End Sub, WithRobot:=True, ProjectLines:="workplane Table" & vbLf & "  Origin.X = 1000" & vbLf &
                        "workplane Fixture" & vbLf & String.Concat({"Origin.X = 1400", "Origin.Y = 250", "Origin.Z = 300", "XAxis.X = 0", "XAxis.Y = 1", "YAxis.X = -1", "YAxis.Y = 0"}.Select(Function(a) "  " & a & vbLf)))
    End Sub

End Class
