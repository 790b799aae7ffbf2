Imports PowerMillRobotPlugin

''' <summary>
''' The Replay and Analysis tab's link to the analysis plug-in (015), both plug-ins in one host: the
''' replay bar finds it among the host's plug-ins and sends it the position on the bar, as its
''' version takes it.
''' </summary>
Public Class AnalysisLinkTests

    Private Const AnalysisGuid As String = "{6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0}"

    ''' <summary>A recorded simulation of toolpath tp1 (three points) loaded in the replay bar.</summary>
    Private Shared Sub LoadSimulation(ByVal r As HostRun)
        Dim sim As String = Path.Combine(r.Folder, "tp1.RobSim")
        File.WriteAllLines(sim, {"A0 B0 C0 D0 E30 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                 "A5 B10 C-10 D0 E35 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=0 FEED=1000 TIME=0.5",
                                 "A10 B20 C-20 D0 E40 F0 (900,100,1100,1,0,0,0,0,-1) MOVETYPE=0 FEED=1000 TIME=1"})
        r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
        r.Pump()
        GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sim)
        r.Pump()
    End Sub

    <Fact>
    Public Sub AnalysisPluginFoundInTheHostGoesToPositions_BeforeVersion22ItJogs()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' The host lists the plug-ins it loaded: the analysis plug-in is 2.2.12.
                        r.Host.LoadPlugin(HostRun.AnalysisPath, "PowerMillSimulationAnalysisPlugIn.PowerMILLPlugIn")
                        r.Pump()
                        LoadSimulation(r)
                        GlobalVariables.oReplayToolBarTP.TrackSimulation.Value = 2
                        r.Pump()
                        Assert.Contains("PLUGIN " & AnalysisGuid & " GotoPosition=2", r.Services.CommandLog)
                        Assert.StartsWith("SIMULATE JOG ABS A10 B20 C-20", r.Services.CommandLog.Last(Function(l) l.StartsWith("SIMULATE JOG ABS")))
                        ' The host reports it as version 2.1: it is sent jog positions.
                        r.Services.Project.Information("PluginInformation") = "<Plugins><Plugin><Guid>" & AnalysisGuid & "</Guid><Name>Simulation Analysis</Name>" &
                            "<Version>2.1.0</Version><Status>Enabled</Status><Path>" & HostRun.AnalysisPath & "</Path></Plugin></Plugins>"
                        LoadSimulation(r)
                        GlobalVariables.oReplayToolBarTP.TrackSimulation.Value = 1
                        r.Pump()
                        Assert.Contains("PLUGIN " & AnalysisGuid & " JogPosition=1", r.Services.CommandLog)
                        Assert.DoesNotContain(r.Services.CommandLog, Function(l) l.EndsWith("GotoPosition=1"))
                    End Sub, WithRobot:=True)
    End Sub

End Class
