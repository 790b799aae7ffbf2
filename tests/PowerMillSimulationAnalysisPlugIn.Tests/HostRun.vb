Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting
Imports PowerMILL
Imports PowerMILLHost

''' <summary>
''' Starts the host stand-in with the plug-in, on its own UI thread, on a project made in a temp
''' folder: a six-axis robot (.mtd) and a toolpath whose simulation has the given point lines.
''' </summary>
Partial Public Class HostRun
    ''' <summary>
    ''' The run's own temporary folder: Start writes the project folder, robot.mtd, tp1.sim and
    ''' project.txt in it, and the project file refers to them by full path.
    ''' </summary>
    Public Property Folder As String
    Public Property Services As PluginServices
    Public Property Host As HostForm
    ''' <summary>
    ''' Titles of the modal forms the timer in Start answered or closed, in the order it found them.
    ''' </summary>
    Public Property Messages As New List(Of String)
    ''' <summary>The file name the next file dialog is answered with.</summary>
    Public Property FileAnswer As String

    Public Shared ReadOnly PluginPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PowerMillSimulationAnalysisPlugIn.dll")

    ''' <summary>Axis values of point k: A..F.</summary>
    Public Shared Function AxisValues(ByVal k As Integer) As Double()
        ' Every axis moves a little from point to point, so the points differ; for k = 2 this
        ' gives 1, 40.2, -99.6, 0, 10, 20, within the -100..100 limits written to robot.mtd while
        ' k runs from 0 to 200.
        Return {k * 0.5, 40 + k * 0.1, -100 + k * 0.2, 0, 10, 20}
    End Function

    Public Shared Function PointLine(ByVal k As Integer) As String
        Dim v As Double() = AxisValues(k)
        ' For k = 2: "A1 B40.2 C-99.6 D0 E10 F20 (2,0,0,0,0,1,1,0,0) TIME=0.2 FEED=1000 MOVETYPE=1
        ' SPINDLE=1002"; the invariant culture keeps a decimal point whatever the machine's
        ' culture.
        Return String.Format(Globalization.CultureInfo.InvariantCulture, "A{0} B{1} C{2} D{3} E{4} F{5} ({6},0,0,0,0,1,1,0,0) TIME={7} FEED=1000 MOVETYPE=1 SPINDLE={8}",
                             v(0), v(1), v(2), v(3), v(4), v(5), k, k * 0.1, 1000 + k)
    End Function

    ''' <summary>
    ''' The host and the action share one new thread, and Stop runs in Finally even when Start or
    ''' the action throws; the caller blocks in Join until the run ends.
    ''' </summary>
    Public Shared Sub Run(ByVal Points As Integer, ByVal Action As Action(Of HostRun))
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim r As New HostRun
                                Try
                                    r.Start(Points)
                                    Action(r)
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    r.Stop()
                                End Try
                            End Sub)
        ' The apartment has to be set before Start; Windows Forms needs a single-threaded
        ' apartment for its windows and dialogs.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        ' Rethrown on the caller's thread so the test fails there, with the original exception
        ' kept as the inner one.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Start(ByVal Points As Integer)
        ' A new GUID per run keeps runs from sharing files.
        Folder = Path.Combine(Path.GetTempPath(), "sa-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Folder, "project"))
        Dim axes As String() = {"A", "B", "C", "D", "E", "F"}
        Dim mtd As String = ""
        ' Built from F back to A, each axis wraps the parts built before it, so A is outermost and
        ' F innermost, each a rotary about Z.
        For i As Integer = axes.Length - 1 To 0 Step -1
            mtd = "<machine_part><axis><control_info ADDRESS=""" & axes(i) & """ MIN=""-100"" MAX=""100"" PRIORITY=""AUTO"" HOME=""0"" VALUE=""0""/><simple_rotary X=""0"" Y=""0"" Z=""0"" I=""0"" J=""0"" K=""1""/></axis>" & mtd & "</machine_part>"
        Next
        File.WriteAllText(Path.Combine(Folder, "robot.mtd"), "<?xml version=""1.0""?><machine POST=""SIMPOST"">" & mtd & "</machine>")
        ' One line per point, 0 to Points - 1; with Points = 0 the simulation file is empty.
        File.WriteAllLines(Path.Combine(Folder, "tp1.sim"), Enumerable.Range(0, Points).Select(AddressOf PointLine))
        File.WriteAllText(Path.Combine(Folder, "project.txt"),
            "project " & Path.Combine(Folder, "project") & vbLf &
            "parameter version = 2027.0.0" & vbLf &
            "parameter codebase = 12000" & vbLf &
            "machinetool robot active" & vbLf &
            "  PathName = " & Path.Combine(Folder, "robot.mtd") & vbLf &
            "toolpath tp1 active" & vbLf &
            "  simulation = " & Path.Combine(Folder, "tp1.sim") & vbLf)
        Services = New PluginServices(Project.Load(Path.Combine(Folder, "project.txt")))
        Host = New HostForm(Services, "en")
        Host.Show()
        ' Message boxes are answered: their text is kept.
        Dim closer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f IsNot Host AndAlso f.Modal Then
                                            Messages.Add(f.Text)
                                            ' A file dialog is recognised by an editable combo box
                                            ' of exactly the ComboBox type and a Save or Open
                                            ' button; anything else is closed.
                                            Dim nameBox As ComboBox = f.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList)
                                            Dim ok As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Save" OrElse b.Text = "Open")
                                            If FileAnswer IsNot Nothing AndAlso nameBox IsNot Nothing AndAlso ok IsNot Nothing Then
                                                ' A file dialog: the user types the file name and confirms.
                                                nameBox.Text = FileAnswer
                                                ' Cleared before the click, so one answer serves one
                                                ' dialog only.
                                                FileAnswer = Nothing
                                                ok.PerformClick()
                                            Else
                                                f.Close()
                                            End If
                                        End If
                                    Next
                                End Sub
        closer.Start()
        ' The timer is started before the plug-in loads, so dialogs shown while loading are
        ' handled too.
        Host.LoadPlugin(PluginPath, "PowerMillSimulationAnalysisPlugIn.PowerMILLPlugIn")
        Pump()
    End Sub

    Public Function Find(Of T As Control)(ByVal Name As String, Optional ByVal Root As Control = Nothing) As T
        ' Searches the whole tree under Root, or under the host form when Root is Nothing; the
        ' first match is cast to T.
        Dim found As Control() = If(Root, CType(Host, Control)).Controls.Find(Name, True)
        Assert.True(found.Length > 0, Name & " not found")
        Return CType(found(0), T)
    End Function

    Public Function GraphForm() As Form
        ' Nothing when no analysis window is open.
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "frmGraph")
    End Function

    ''' <summary>Raises a control's event the way a user's action does (Click, MouseDown, ...).</summary>
    Public Sub Raise(ByVal Target As Control, ByVal EventName As String, ByVal Args As EventArgs)
        ' Looks up the protected On<EventName> method that takes exactly Args' type and calls it,
        ' then pumps so the work that handler queued is done.
        Target.GetType().GetMethod("On" & EventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
        Pump()
    End Sub

    ''' <summary>Loads a file of the folder (the toolpath's points) with ROBSIM= and opens the analysis window from the preview.</summary>
    Public Function OpenGraph(Optional ByVal File As String = "tp1.sim") As Form
        ' The preview is only clicked after the command naming the file has been sent.
        Command("ROBSIM=" & Path.Combine(Folder, File))
        Raise(Find(Of Control)("GraphPreview"), "Click", EventArgs.Empty)
        Dim f As Form = GraphForm()
        Assert.NotNull(f)
        Return f
    End Function
End Class
