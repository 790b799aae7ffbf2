Imports PowerMillRobotPlugin

''' <summary>
''' The Replay and Analysis tab's link to the analysis plug-in (015), both plug-ins in one host: the
''' replay bar finds it through the host's plug-in information and sends it the simulation and the
''' position on the bar.
''' </summary>
Public Class AnalysisLinkTests

    Private Const AnalysisGuid As String = "{6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0}"

    ''' <summary>The analysis plug-in as the solution builds it.</summary>
    Private Shared Function AnalysisPluginPath() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(folder.FullName, "Plugins.slnx"))
            folder = folder.Parent
        End While
        Return Path.Combine(folder.FullName, "015_PowerMillSimulationAnalysisPlugI", "src", "bin", "Release", "net48", "PowerMillSimulationAnalysisPlugIn.dll")
    End Function

    ''' <summary>A recorded simulation of toolpath tp1 (three points) loaded in the replay bar.</summary>
    Private Shared Function LoadSimulation(ByVal r As HostRun) As String
        Dim sim As String = Path.Combine(r.Folder, "tp1.RobSim")
        File.WriteAllLines(sim, {"A0 B0 C0 D0 E30 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                 "A5 B10 C-10 D0 E35 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=0 FEED=1000 TIME=0.5",
                                 "A10 B20 C-20 D0 E40 F0 (900,100,1100,1,0,0,0,0,-1) MOVETYPE=0 FEED=1000 TIME=1"})
        r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
        r.Pump()
        GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sim)
        r.Pump()
        Return sim
    End Function

    <Fact>
    Public Sub ReplayBarSendsTheSimulationAndItsPositionToTheAnalysisPlugin()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Host.LoadPlugin(AnalysisPluginPath(), "PowerMillSimulationAnalysisPlugIn.PowerMILLPlugIn")
                        r.Pump()
                        Dim sim As String = LoadSimulation(r)
                        Assert.Contains("PLUGIN " & AnalysisGuid & " RobSim=""" & sim & """", r.Services.CommandLog)
                        ' The analysis plug-in loaded that file.
                        Dim analysis As Type = AppDomain.CurrentDomain.GetAssemblies().First(Function(a) a.GetName().Name = "PowerMillSimulationAnalysisPlugIn").GetType("PowerMillSimulationAnalysisPlugIn.VarPublic")
                        Assert.Equal(sim, CStr(analysis.GetField("CurrentRobSimFileRecorded").GetValue(Nothing)))
                        ' The analysis plug-in (2.2) goes to the position on the bar, the robot too.
                        GlobalVariables.oReplayToolBarTP.TrackSimulation.Value = 2
                        r.Pump()
                        Assert.Contains("PLUGIN " & AnalysisGuid & " GotoPosition=2", r.Services.CommandLog)
                        Assert.StartsWith("SIMULATE JOG ABS A10 B20 C-20", r.Services.CommandLog.Last(Function(l) l.StartsWith("SIMULATE JOG ABS")))
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub AnalysisPluginBefore22IsSentJogPositions()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        r.Host.LoadPlugin(AnalysisPluginPath(), "PowerMillSimulationAnalysisPlugIn.PowerMILLPlugIn")
                        ' The host reports the analysis plug-in as version 2.1.
                        r.Services.Project.Information("PluginInformation") = "<Plugins><Plugin><Guid>" & AnalysisGuid & "</Guid><Name>Simulation Analysis</Name>" &
                            "<Version>2.1.0</Version><Status>Enabled</Status><Path>" & AnalysisPluginPath() & "</Path></Plugin></Plugins>"
                        r.Pump()
                        LoadSimulation(r)
                        GlobalVariables.oReplayToolBarTP.TrackSimulation.Value = 1
                        r.Pump()
                        Assert.Contains("PLUGIN " & AnalysisGuid & " JogPosition=1", r.Services.CommandLog)
                        Assert.DoesNotContain(r.Services.CommandLog, Function(l) l.Contains("GotoPosition"))
                    End Sub, WithRobot:=True)
    End Sub

End Class
