Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The simulation analysis plug-in run in the host stand-in, the way a user runs it: through its
''' pane, its window and the host's command box.
''' </summary>
Public Class SimulationAnalysisTests

    <Fact>
    Public Sub HostStartsPluginDocksPaneAndPassesCommands()
        HostRun.Run(50, Sub(r)
                            ' The pane is docked in the host window.
                            Dim pane As Control = r.Find(Of Control)("GraphPreview")
                            Assert.Equal("usrMainPane", pane.Parent.GetType().Name)
                            Assert.True(r.Services.IsSubscribed("EntityActivated"))
                            ' PING answers with a PONG command to the host.
                            r.Command("PING")
                            Assert.Contains("PLUGIN {80F45F46-D932-4431-8424-F972B1B4E61B} PONG=6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0", r.Services.CommandLog)
                        End Sub)
    End Sub

    <Fact>
    Public Sub RobSimCommandLoadsPointsIntoPreview()
        HostRun.Run(200, Sub(r)
                             r.Command("ROBSIM=" & Path.Combine(r.Folder, "tp1.sim"))
                             Dim preview As Chart = r.Find(Of Chart)("GraphPreview")
                             ' More than 100 points: every 10th point, X its 1-based number.
                             Dim a0 As DataPointCollection = preview.Series("A0").Points
                             Assert.Equal(20, a0.Count)
                             Assert.Equal(10.0, a0(0).XValue)
                             Assert.Equal(HostRun.AxisValues(9)(0), a0(0).YValues(0), 3)
                             Assert.Equal(HostRun.AxisValues(199)(2), preview.Series("A2").Points(19).YValues(0), 3)
                         End Sub)
    End Sub

End Class
