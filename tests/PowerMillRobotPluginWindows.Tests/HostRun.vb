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
    ''' <summary>Exceptions thrown in the plug-in's event handlers (the host's message loop catches them).</summary>
    Public Property Errors As New List(Of Exception)
    ''' <summary>The file name the next file dialog of the plug-in is answered with.</summary>
    Public Property FileAnswer As String
    ''' <summary>What the user does in the next modal window the plug-in opens (instead of closing it).</summary>
    Public Property OnModal As Action(Of Form)
    Private Handled As Form

    Public Shared ReadOnly PluginPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PowerMillRobotPlugin.dll")

    ''' <summary>With WithRobot, the project's active machine tool is the library's sample six-axis
    ''' robot (copied to the temp folder), and the project answers the axis and tool position
    ''' parameters the host would compute.</summary>
    Public Property WithRobot As Boolean
    ''' <summary>More lines of the host project file (entities, parameters) a test needs; {folder} is the test's folder.</summary>
    Public Property ProjectLines As String

    Public Shared Sub Run(ByVal Action As Action(Of HostRun), Optional ByVal WithRobot As Boolean = False, Optional ByVal ProjectLines As String = Nothing)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim r As New HostRun With {.WithRobot = WithRobot, .ProjectLines = ProjectLines}
                                Try
                                    r.Start()
                                    Action(r)
                                Catch ex As Exception
                                    failure = ex
                                    For Each e As Exception In r.Errors
                                        Console.WriteLine("Handler error: " & e.ToString())
                                    Next
                                Finally
                                    r.Stop()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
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
            "toolpath tp1 active" & vbLf)
        If WithRobot Then AddRobot()
        If ProjectLines IsNot Nothing Then File.AppendAllText(Path.Combine(Folder, "project.txt"), ProjectLines.Replace("{folder}", Folder))
        Services = New PluginServices(Project.Load(Path.Combine(Folder, "project.txt")))
        AddHandler Application.ThreadException, Sub(sender, e) Errors.Add(e.Exception)
        Host = New HostForm(Services, "en")
        Host.Show()
        ' Message boxes are answered: their text is kept.
        Dim closer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f IsNot Host AndAlso f.Modal AndAlso f IsNot Handled Then
                                            Messages.Add(f.Text)
                                            If OnModal IsNot Nothing AndAlso Handled Is Nothing Then
                                                ' The test works in the modal window, which then closes itself.
                                                Handled = f
                                                Dim act As Action(Of Form) = OnModal
                                                OnModal = Nothing
                                                Dim shownBy As DateTime = DateTime.Now.AddSeconds(3)
                                                While Not f.Visible AndAlso DateTime.Now < shownBy
                                                    Pump(50)
                                                End While
                                                act(f)
                                                Handled = Nothing
                                                Continue For
                                            End If
                                            If Not AnswerFileDialog(f) Then f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Host.LoadPlugin(PluginPath, "PowerMillRobotPlugin.PowerMILLPlugIn")
        Pump()
    End Sub
End Class
