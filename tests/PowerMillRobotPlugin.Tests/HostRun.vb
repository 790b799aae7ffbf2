Imports System.Threading
Imports PowerMILL
Imports PowerMILLHost

''' <summary>
''' Starts the host stand-in with the robot plug-in, on its own UI thread, on a project made in a
''' temp folder. The plug-in's user data (Application.cfg, ...) go to that folder too.
''' </summary>
Partial Public Class HostRun
    Public Property Folder As String
    Public Property Services As PluginServices
    Public Property Host As HostForm
    Public Property Messages As New List(Of String)
    ''' <summary>The file name the next file dialog of the plug-in is answered with.</summary>
    Public Property FileAnswer As String
    ''' <summary>What the user does in the next modal window of the plug-in (instead of closing it).</summary>
    Public Property DialogAnswer As Action(Of Form)

    Public Shared ReadOnly PluginPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PowerMillRobotPlugin.dll")

    ''' <summary>With WithRobot, the project's active machine tool is the library's sample six-axis
    ''' robot (copied to the temp folder), and the project answers the axis and tool position
    ''' parameters the host would compute.</summary>
    Public Property WithRobot As Boolean

    ''' <summary>With WithAnalysis, the simulation analysis plug-in (015) is loaded beside it.</summary>
    Public Property WithAnalysis As Boolean

    Public Shared ReadOnly AnalysisPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PowerMillSimulationAnalysisPlugIn.dll")

    ''' <summary>More lines of the host's project file (entities, parameters); {folder} stands for Folder.</summary>
    Public Property ProjectLines As String = ""

    Public Shared Sub Run(ByVal Action As Action(Of HostRun), Optional ByVal WithRobot As Boolean = False, Optional ByVal WithAnalysis As Boolean = False, Optional ByVal ProjectLines As String = "")
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim r As New HostRun With {.WithRobot = WithRobot, .WithAnalysis = WithAnalysis, .ProjectLines = ProjectLines}
                                Try
                                    r.Start()
                                    Action(r)
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    r.Stop()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Start()
        Folder = Path.Combine(Path.GetTempPath(), "robot-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Folder, "project"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Folder, "data"))
        File.WriteAllText(Path.Combine(Folder, "project.txt"),
            "project " & Path.Combine(Folder, "project") & vbLf &
            "parameter version = 2027.0.0" & vbLf &
            "parameter codebase = 12000" & vbLf &
            "parameter powermill.Status.Dialog.Message = 1" & vbLf &
            "parameter powermill.Status.Dialog.Error = 1" & vbLf &
            "information CollisionDetectionOn = 0" & vbLf &
            "toolpath tp1 active" & vbLf &
            "  ID = 11" & vbLf &
            "  simulation = " & Path.Combine(Folder, "tp1.points") & vbLf &
            "parameter computed = 1" & vbLf &
            "parameter size(simulation_issues()) = 0" & vbLf &
            "parameter Simulation.Speed = 1" & vbLf)
        If WithRobot Then AddRobot()
        File.AppendAllText(Path.Combine(Folder, "project.txt"), ProjectLines.Replace("{folder}", Folder))
        Services = New PluginServices(Project.Load(Path.Combine(Folder, "project.txt")))
        Host = New HostForm(Services, "en")
        Host.Show()
        ' Message boxes are answered: their text is kept.
        Dim closer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f IsNot Host AndAlso f.Modal Then
                                            ' Mono's message box keeps its text in a field.
                                            Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            Messages.Add(f.Text & If(text Is Nothing, "", ": " & CStr(text.GetValue(f))))
                                            If DialogAnswer IsNot Nothing Then
                                                Dim answer As Action(Of Form) = DialogAnswer
                                                DialogAnswer = Nothing
                                                answer(f)
                                            ElseIf Not AnswerFileDialog(f) Then
                                                f.Close()
                                            End If
                                        End If
                                    Next
                                End Sub
        closer.Start()
        ' Each host run stands for a new host process: no robot is left from an earlier run.
        PowerMillRobotPlugin.GlobalVariables.Robot = Nothing
        Host.LoadPlugin(PluginPath, "PowerMillRobotPlugin.PowerMILLPlugIn")
        If WithAnalysis Then Host.LoadPlugin(AnalysisPath, "PowerMillSimulationAnalysisPlugIn.PowerMILLPlugIn")
        Pump()
    End Sub
End Class
