' Stand-in for the host CAM program (not the real host). Started under Mono + Xvfb:
'   PowerMILLHost.exe [--project FILE] [--log FILE] [--script FILE] [--locale xx] ASSEMBLY CLASS [ASSEMBLY CLASS ...]
' It creates each plug-in class by its full name (as the COM host does), calls it in the host's
' order (PreInitialise, PowerMILLVersionSuitable where the plug-in has it, Initialise, its ribbon
' (DefineTranslatedRibbon) where it has one, panes, tabs)
' by name through reflection (an interface member first, as the COM host calls by slot, then a
' public one), shows the panes and tabs in one window, sends the command box's lines to
' ProcessCommand, runs host macro lines (PluginServices.Execute) and delivers the events the
' plug-ins subscribed to. --script runs host macro lines one after another (WAIT ms, EXIT too).
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports PowerMILL

Public Module HostProgram

    Public Sub Main(ByVal Args As String())
        Dim projectFile As String = Nothing, logFile As String = Nothing, scriptFile As String = Nothing
        Dim locale As String = "en"
        Dim plugins As New List(Of String())
        Dim i As Integer = 0
        While i < Args.Length
            Select Case Args(i)
                Case "--project" : i += 1 : projectFile = Args(i)
                Case "--log" : i += 1 : logFile = Args(i)
                Case "--script" : i += 1 : scriptFile = Args(i)
                Case "--locale" : i += 1 : locale = Args(i)
                Case Else
                    If i + 1 >= Args.Length Then Exit While
                    plugins.Add(New String() {Args(i), Args(i + 1)})
                    i += 1
            End Select
            i += 1
        End While
        If plugins.Count = 0 Then
            Console.Error.WriteLine("usage: PowerMILLHost.exe [--project FILE] [--log FILE] [--script FILE] [--locale xx] ASSEMBLY CLASS [ASSEMBLY CLASS ...]")
            Environment.Exit(2)
        End If

        Application.EnableVisualStyles()
        Dim project As Project = If(projectFile Is Nothing, New Project, Project.Load(projectFile))
        Dim services As New PluginServices(project, logFile)
        Dim form As New HostForm(services, locale)
        form.Show()
        For Each p As String() In plugins
            Try
                form.LoadPlugin(Path.GetFullPath(p(0)), p(1))
            Catch ex As Exception
                services.Log("could not load " & p(1) & ": " & ex.ToString())
            End Try
        Next
        If scriptFile IsNot Nothing Then form.RunScript(File.ReadAllLines(scriptFile))
        Application.Run(form)
    End Sub

    Public ReadOnly PluginFolders As New List(Of String)

    ''' <summary>
    ''' An assembly a plug-in needs and the runtime does not find by its exact version (there is
    ''' no binding redirect for a plug-in): the file of that name in a plug-in's folder.
    ''' </summary>
    Friend Function ResolveFromPluginFolders(ByVal sender As Object, ByVal e As ResolveEventArgs) As Assembly
        Dim name As String = New AssemblyName(e.Name).Name
        Dim loaded As Assembly = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(x) x.GetName().Name = name)
        If loaded IsNot Nothing Then Return loaded
        For Each folder As String In PluginFolders
            Dim f As String = Path.Combine(folder, name & ".dll")
            If File.Exists(f) Then Return Assembly.LoadFrom(f)
        Next
        Return Nothing
    End Function

End Module

''' <summary>One loaded plug-in: its object, the token it got and its GUID.</summary>
Public Class LoadedPlugin
    Public Property Instance As Object
    Public Property Token As String
    Public Property Guid As String
    Public Property Name As String
End Class

Public Class HostForm
    Inherits Form

    Private ReadOnly oServices As PluginServices
    Private ReadOnly oLocale As String
    Private ReadOnly oPlugins As New List(Of LoadedPlugin)
    Private ReadOnly oPaneArea As New FlowLayoutPanel With {.Dock = DockStyle.Left, .Width = 340, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
    Private ReadOnly oTabs As New TabControl With {.Dock = DockStyle.Fill}
    Private ReadOnly oLog As New TextBox With {.Dock = DockStyle.Bottom, .Height = 140, .Multiline = True, .ScrollBars = ScrollBars.Vertical, .ReadOnly = True}
    Private ReadOnly oPluginChoice As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
    Private ReadOnly oCommand As New TextBox With {.Width = 300}
    Private ReadOnly oMacro As New TextBox With {.Width = 300}
    Private ReadOnly oScript As New Queue(Of String)
    Private WithEvents oScriptTimer As New Timer With {.Interval = 300}

    Public Sub New(ByVal Services As PluginServices, ByVal Locale As String)
        oServices = Services
        oLocale = Locale
        Text = "Host stand-in" & If(Services.Project.Path = "", "", " - " & Services.Project.Path)
        Size = New Size(1100, 760)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Dim send As New Button With {.Text = "Command"}
        Dim run As New Button With {.Text = "Macro"}
        bar.Controls.AddRange(New Control() {oPluginChoice, oCommand, send, oMacro, run})
        Controls.Add(oTabs)
        Controls.Add(oPaneArea)
        Controls.Add(oLog)
        Controls.Add(bar)
        AddHandler send.Click, Sub() SendCommand()
        AddHandler run.Click, Sub() RunMacro()
        AddHandler oCommand.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then SendCommand()
        AddHandler oMacro.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then RunMacro()
        AddHandler oServices.Logged, AddressOf AppendLog
        AddHandler oServices.HeightAdjusted, AddressOf HeightAdjusted
        oServices.EventSink = AddressOf DeliverEvent
    End Sub

    Private Sub AppendLog(ByVal Text As String)
        If IsDisposed Then Return
        If InvokeRequired Then
            BeginInvoke(New Action(Of String)(AddressOf AppendLog), Text)
            Return
        End If
        oLog.AppendText(Text & Environment.NewLine)
    End Sub

    ''' <summary>Creates the plug-in class by name and calls it in the host's order.</summary>
    Public Sub LoadPlugin(ByVal AssemblyPath As String, ByVal ClassName As String)
        If HostProgram.PluginFolders.Count = 0 Then AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf HostProgram.ResolveFromPluginFolders
        HostProgram.PluginFolders.Add(Path.GetDirectoryName(AssemblyPath))
        Dim asm As Assembly = Assembly.LoadFrom(AssemblyPath)
        Dim t As Type = asm.GetType(ClassName, True, True)
        Dim p As New LoadedPlugin With {.Instance = Activator.CreateInstance(t), .Token = System.Guid.NewGuid().ToString("B").ToUpperInvariant(), .Guid = t.GUID.ToString().ToUpperInvariant()}
        Dim o As Object = p.Instance
        oServices.Log("Load " & ClassName & " from " & AssemblyPath)

        ' The host loads a plug-in only when it holds the licences the plug-in names; the stand-in
        ' holds none, so a plug-in that names any is refused.
        If Has(t, "RequiredLicenses") AndAlso CStr(PluginServices.CallMember(o, "RequiredLicenses")) <> "" Then
            oServices.Log("Licence refused: " & ClassName & " is not loaded")
            Return
        End If
        PluginServices.CallMember(o, "PreInitialise", oLocale)
        If Has(t, "PowerMILLVersionSuitable") Then
            Dim v As Integer() = HostVersion()
            Dim args As Object() = {v(0), v(1), v(2), v(3), ""}
            Dim suitable As Boolean = CBool(PluginServices.CallMember(o, "PowerMILLVersionSuitable", args))
            Dim message As String = CStr(args(4))
            oServices.Log("PowerMILLVersionSuitable = " & suitable & If(message = "", "", " (" & message & ")"))
            If Not suitable Then
                MessageBox.Show(If(message = "", ClassName & " does not suit this host version", message), Text)
                Return
            End If
        End If
        oServices.Plugins(p.Guid) = o
        ' A plug-in also addresses its own queued commands by the token it was given.
        oServices.Plugins(p.Token.Trim("{"c, "}"c)) = o
        oPlugins.Add(p)
        PluginServices.CallMember(o, "Initialise", p.Token, oServices, Handle.ToInt32())
        p.Name = CStr(PluginServices.CallMember(o, "Name"))
        ' A plug-in with its own ribbon entries defines them now.
        If Has(t, "DefineTranslatedRibbon") Then PluginServices.CallMember(o, "DefineTranslatedRibbon")
        oPluginChoice.Items.Add(p.Name)
        oPluginChoice.SelectedIndex = 0
        oServices.Log("Initialised " & p.Name)

        If Has(t, "NumberOfPanes") Then
            For i As Integer = 0 To CInt(PluginServices.CallMember(o, "NumberOfPanes")) - 1
                Dim box As New GroupBox With {.Text = CStr(PluginServices.CallMember(o, "PaneTitle", i)), .Width = Math.Max(CInt(PluginServices.CallMember(o, "MinimumPaneWidth", i)), oPaneArea.Width - 25), .Height = CInt(PluginServices.CallMember(o, "PaneHeight", i)) + 20}
                Dim holder As New Panel With {.Dock = DockStyle.Fill}
                box.Controls.Add(holder)
                oPaneArea.Controls.Add(box)
                oPaneArea.Width = Math.Max(oPaneArea.Width, box.Width + 25)
                Attach(o, "Pane", i, holder)
            Next
        End If
        If Has(t, "NumberOfTabs") Then
            For i As Integer = 0 To CInt(PluginServices.CallMember(o, "NumberOfTabs")) - 1
                Dim page As New TabPage(CStr(PluginServices.CallMember(o, "TabTitle", i)))
                oTabs.TabPages.Add(page)
                Attach(o, "Tab", i, page)
            Next
        End If
    End Sub

    ''' <summary>Hands the plug-in its pane or tab (Kind "Pane" or "Tab") by InitialisePane or
    ''' InitialiseTab, docks the window it gives back, and passes each resize by PaneResized or TabResized.</summary>
    Private Sub Attach(ByVal o As Object, ByVal Kind As String, ByVal Index As Integer, ByVal Holder As Control)
        PluginServices.CallMember(o, "Initialise" & Kind, Index, Holder.Handle.ToInt32(), Holder.Width, Holder.Height)
        Dock(Holder)
        AddHandler Holder.Resize, Sub() CallPlugin(Sub() PluginServices.CallMember(o, Kind & "Resized", Index, Holder.Width, Holder.Height))
    End Sub

    Private Shared Function Has(ByVal t As Type, ByVal Member As String) As Boolean
        Return PluginServices.FindMember(t, Member) IsNot Nothing
    End Function


    ''' <summary>Major, minor, issue from the project's "version" parameter, and its Codebase information.</summary>
    Private Function HostVersion() As Integer()
        Dim v As Integer() = {0, 0, 0, 0}
        Dim parts As String() = If(oServices.Project.Evaluate("version"), "").Split("."c)
        For k As Integer = 0 To Math.Min(2, parts.Length - 1)
            Integer.TryParse(New String(parts(k).Where(AddressOf Char.IsDigit).ToArray()), v(k))
        Next
        Dim cb As String = Nothing
        If oServices.Project.Information.TryGetValue("Codebase", cb) Then Integer.TryParse(cb, v(3))
        Return v
    End Function

    <DllImport("libc", EntryPoint:="getenv")>
    Private Shared Function getenv(ByVal Name As String) As IntPtr
    End Function

    ''' <summary>Docks the control the plug-in gave this window with SetParent (recorded by the
    ''' libuser32.so stand-in).</summary>
    Private Sub Dock(ByVal Holder As Control)
        Dim p As IntPtr = getenv("USER32_SETPARENT_" & Holder.Handle.ToInt64())
        If p = IntPtr.Zero Then Return
        Dim child As Control = Control.FromHandle(New IntPtr(CLng(Marshal.PtrToStringAnsi(p))))
        If child Is Nothing Then Return
        If TypeOf child Is Form Then
            DirectCast(child, Form).TopLevel = False
            DirectCast(child, Form).FormBorderStyle = FormBorderStyle.None
        End If
        Holder.Controls.Add(child)
        child.Dock = DockStyle.Fill
        child.Show()
    End Sub

    Private Sub DeliverEvent(ByVal Token As String, ByVal Xml As String)
        Dim p As LoadedPlugin = oPlugins.FirstOrDefault(Function(x) x.Token = Token)
        If p Is Nothing Then Return
        BeginInvoke(New Action(Sub() CallPlugin(Sub() PluginServices.CallMember(p.Instance, "ProcessEvent", Xml))))
    End Sub

    Private Sub HeightAdjusted(ByVal Kind As String, ByVal Index As Integer, ByVal Height As Integer)
        If Kind = "pane" AndAlso Index < oPaneArea.Controls.Count Then oPaneArea.Controls(Index).Height = Height + 20
    End Sub

    Private Sub CallPlugin(ByVal Call_ As Action)
        Try
            Call_()
        Catch ex As Exception
            oServices.Log("plug-in error: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>The host passes a plug-in the text after its name, with the leading space.</summary>
    Private Sub SendCommand()
        If oPlugins.Count = 0 OrElse oCommand.Text.Trim() = "" Then Return
        Dim p As LoadedPlugin = oPlugins(Math.Max(0, oPluginChoice.SelectedIndex))
        Dim line As String = oCommand.Text
        oCommand.Clear()
        oServices.Log("ProcessCommand( " & line & ")")
        CallPlugin(Sub() PluginServices.CallMember(p.Instance, "ProcessCommand", " " & line))
    End Sub

    Private Sub RunMacro()
        Dim line As String = oMacro.Text
        oMacro.Clear()
        RunHostLine(line)
    End Sub

    Private Sub RunHostLine(ByVal Line As String)
        oServices.Log("> " & Line)
        CallPlugin(Sub()
                       Dim output As String = oServices.Execute(Line)
                       If output <> "" Then oServices.Log(output.TrimEnd())
                   End Sub)
    End Sub

    Public Sub RunScript(ByVal Lines As IEnumerable(Of String))
        For Each l As String In Lines
            If l.Trim() <> "" AndAlso Not l.TrimStart().StartsWith("#") Then oScript.Enqueue(l.Trim())
        Next
        oScriptTimer.Start()
    End Sub

    Private Sub oScriptTimer_Tick(sender As Object, e As EventArgs) Handles oScriptTimer.Tick
        oScriptTimer.Stop()
        If oScript.Count = 0 Then Return
        Dim line As String = oScript.Dequeue()
        Dim wait As Integer = 300
        If line.StartsWith("WAIT ", StringComparison.OrdinalIgnoreCase) Then
            wait = CInt(line.Substring(5).Trim())
        ElseIf line.Equals("EXIT", StringComparison.OrdinalIgnoreCase) Then
            Close()
            Return
        Else
            RunHostLine(line)
        End If
        oScriptTimer.Interval = Math.Max(1, wait)
        oScriptTimer.Start()
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        oScriptTimer.Stop()
        ' The host unloads its plug-ins when it closes.
        For Each p As LoadedPlugin In oPlugins
            CallPlugin(Sub() PluginServices.CallMember(p.Instance, "Uninitialise"))
        Next
        oPlugins.Clear()
        MyBase.OnFormClosing(e)
    End Sub

End Class
