Imports System.Threading
Imports PowerMILL
Imports PowerMILLHost

''' <summary>
''' Starts the host stand-in with the robot plug-in, on its own UI thread, on a project made in a
''' temp folder. The plug-in's user data (Application.cfg, ...) go to that folder too.
''' </summary>
Public Class HostRun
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
        If WithRobot Then
            Directory.CreateDirectory(Path.Combine(Folder, "robot"))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "Robots", "Generic", "SixAxis", "SixAxis.mtd"), Path.Combine(Folder, "robot", "SixAxis.mtd"))
            Dim robot As New Text.StringBuilder
            robot.Append("parameter Units = Metric" & vbLf)
            robot.Append("machinetool SixAxis active" & vbLf)
            robot.Append("  PathName = " & Path.Combine(Folder, "robot", "SixAxis.mtd") & vbLf)
            robot.Append("  Post = SimPost.1" & vbLf)
            For Each a As String In {"A", "B", "C", "D", "E", "F"}
                robot.Append("parameter machine()." & a & " = 0" & vbLf)
            Next
            For Each v As KeyValuePair(Of String, Double()) In New Dictionary(Of String, Double()) From {
                    {"tool_tip_position()", {1075, 0, 1250}}, {"gauge_face_position()", {1075, 0, 1250}},
                    {"tool_axis_direction()", {1, 0, 0}}, {"orientation_vector_direction()", {0, 0, -1}}}
                For i As Integer = 0 To 2
                    robot.Append("parameter " & v.Key & "[" & i & "] = " & v.Value(i).ToString(Globalization.CultureInfo.InvariantCulture) & vbLf)
                Next
            Next
            File.AppendAllText(Path.Combine(Folder, "project.txt"), robot.ToString())
        End If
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
                                            ElseIf FileAnswer IsNot Nothing AndAlso f.GetType().Name = "frmGetFileSave" Then
                                                ' The user types the name and saves.
                                                f.Controls.Find("TxtName", True)(0).Text = FileAnswer
                                                FileAnswer = Nothing
                                                CType(f.Controls.Find("ButSave", True)(0), Button).PerformClick()
                                            ElseIf FileAnswer IsNot Nothing AndAlso f.GetType().Name = "frmGetFileOpen" Then
                                                ' The user picks the file in the list and opens it.
                                                Dim list As ListView = CType(f.Controls.Find("ListFile", True)(0), ListView)
                                                Dim item As ListViewItem = list.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = FileAnswer)
                                                item.Selected = True
                                                FileAnswer = Nothing
                                                CType(f.Controls.Find("ButOpen", True)(0), Button).PerformClick()
                                            Else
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

    Private Sub [Stop]()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>Lets queued window messages and host events run.</summary>
    Public Sub Pump(Optional ByVal Milliseconds As Integer = 300)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>A line typed into the host's command box for the plug-in.</summary>
    Public Sub Command(ByVal Line As String)
        Services.Execute("PLUGIN * " & Line)
        Pump()
    End Sub

    ''' <summary>Raises a control's event the way a user's action does (KeyDown, MouseDown, ...).</summary>
    Public Sub Raise(ByVal Target As Control, ByVal EventName As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod("On" & EventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
        Pump()
    End Sub

    ''' <summary>Clicks a button the way the user does: its tab page brought to the front first.</summary>
    Public Sub Click(ByVal Target As Button)
        Dim c As Control = Target
        While c IsNot Nothing
            If TypeOf c Is TabPage AndAlso TypeOf c.Parent Is TabControl Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        Pump(100)
        Target.PerformClick()
        Pump()
    End Sub

    ''' <summary>The host's robot position event for the six axis values.</summary>
    Public Sub MoveRobot(ByVal ParamArray Values As Double())
        Dim fields As New List(Of String)
        For i As Integer = 0 To 5
            fields.AddRange({"ABCDEF".Substring(i, 1), Values(i).ToString(Globalization.CultureInfo.InvariantCulture)})
        Next
        fields.AddRange({"PosX", "1000", "PosY", "0", "PosZ", "1200", "DirI", "1", "DirJ", "0", "DirK", "0", "AuxI", "0", "AuxJ", "0", "AuxK", "-1",
                         "Tool", "1", "Feed", "1000", "MoveType", "1", "ComponentType", "0", "PointGeometry", "0", "CollisionState", "0", "SpindleSpeed", "0", "Time", "0"})
        Services.RaiseHostEvent("MachineToolMovement", fields.ToArray())
        Pump(800)
    End Sub

    ''' <summary>The plug-in's controls shown in the host window, by their class name.</summary>
    Public Function Shown(ByVal TypeName As String) As Control
        Dim todo As New Stack(Of Control)
        todo.Push(Host)
        While todo.Count > 0
            Dim c As Control = todo.Pop()
            If c.GetType().Name = TypeName Then Return c
            For Each child As Control In c.Controls
                todo.Push(child)
            Next
        End While
        Return Nothing
    End Function
End Class
