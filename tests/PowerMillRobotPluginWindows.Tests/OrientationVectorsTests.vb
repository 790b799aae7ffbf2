Imports PowerMillRobotPlugin

''' <summary>
''' The orientation vectors editor, opened from the Robot Control pane.
''' </summary>
Public Class OrientationVectorsTests

    <Fact>
    Public Sub FixedOrientationVectorIsAppliedToTheActiveToolpath()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The user activates the toolpath in the host.
                        r.Services.Execute("DEACTIVATE TOOLPATH")
                        r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
                        r.Pump()
                        r.Click(GlobalVariables.oRemote.ButEditOrientationVectors)
                        Dim f As frmOrientationVectorsEditor = GlobalVariables.oOrientationVectorsEditor
                        Assert.True(f.Visible)
                        f.TSLoadCurrentOrientation.PerformClick()
                        r.Pump()
                        ' The robot's tool tip and orientation vector, read from the host.
                        Assert.Equal("1075 0 1250 0 0 -1", f.TxtX.Text & " " & f.TxtY.Text & " " & f.TxtZ.Text & " " & f.TxtI.Text & " " & f.TxtJ.Text & " " & f.TxtK.Text)
                        ' A fixed direction typed in, applied to the toolpath's selected segments.
                        f.ChkAutomaticUpdateLocalPoint.Checked = False
                        r.Type(f.TxtI, "0")
                        r.Type(f.TxtJ, "1")
                        r.Type(f.TxtK, "0")
                        Dim n As Integer = r.Services.CommandLog.Count
                        r.Click(f.ButApplyOriVectorsAngle)
                        Dim sent As List(Of String) = r.Services.CommandLog.Skip(n).ToList()
                        Assert.Contains("EDIT PAR 'OrientationVector.Type' 'fixed_direction'", sent)
                        Assert.Contains("EDIT PAR 'OrientationVector.FixedDirectionI' '0'", sent)
                        Assert.Contains("EDIT PAR 'OrientationVector.FixedDirectionj' '1'", sent)
                        Assert.Contains("EDIT PAR 'OrientationVector.FixedDirectionk' '0'", sent)
                        Assert.Contains("PROCESS TPEDITTOOLAXIS", sent)
                        ' The robot goes back to where it was.
                        Assert.Contains("SIMULATE JOG TOOLTIP X1075 Y0 Z1250 I1 J0 K0 U0 V0 W-1", sent)
                        Assert.Empty(r.Errors)
                    End Sub, WithRobot:=True, ProjectLines:="parameter computed = 1" & vbLf)
    End Sub

End Class
