' Stand-in for the host CAM system's plug-in services (not the real host): what the host hands a
' plug-in in Initialise. Every command call is logged (stdout and the log file the host names) and
' run by a small macro interpreter on the in-memory Project; queries are answered from the project
' file. Workplane.vb holds the workplane commands and PluginInformation.vb the plug-in information
' (partial files of PluginServices).
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.PowerMILL

''' <summary>The services seen from C# parts (017 and 008 cast to it).</summary>
<ComImport(), Guid("743B8AD0-D9A3-4940-97EA-EE9BA78B0C3A"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
Partial Public Interface IPluginServices
    ReadOnly Property Project As <MarshalAs(UnmanagedType.Interface)> Project
    Function RequestInformation(ByVal Info As String) As String
    Function Translate(ByVal Text As String) As String
    Sub StartProgressBreak(ByVal Token As String, ByVal Message As String)
    Sub UpdateProgressBreak(ByVal Token As String, ByVal Percentage As Integer)
    Sub EndProgressBreak(ByVal Token As String)
End Interface

Partial Public Class PluginServices
    Implements IPluginServices

    Private ReadOnly oProject As Project
    Private ReadOnly oLogFile As String
    Private ReadOnly oSubscriptions As New Dictionary(Of Integer, KeyValuePair(Of String, String))
    Private oNextSubscription As Integer = 1

    ''' <summary>Plug-ins by their GUID (upper case, no braces), for PLUGIN commands.</summary>
    Public ReadOnly Property Plugins As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>Where events go: (token of the subscriber, XML); the host hands the XML to the
    ''' ProcessEvent of the plug-in it gave that token.</summary>
    Public Property EventSink As Action(Of String, String)

    ''' <summary>Raised for each line logged.</summary>
    Public Event Logged(ByVal Text As String)

    ''' <summary>Raised by AdjustPaneHeight / AdjustTabHeight (kind "pane" or "tab", index, height).</summary>
    Public Event HeightAdjusted(ByVal Kind As String, ByVal Index As Integer, ByVal Height As Integer)

    Public Sub New(ByVal Project As Project, Optional ByVal LogFile As String = Nothing)
        oProject = If(Project, New Project)
        oLogFile = LogFile
    End Sub

    Public ReadOnly Property Project As Project Implements IPluginServices.Project
        Get
            Return oProject
        End Get
    End Property

    ''' <summary>Every command the plug-ins sent, in order.</summary>
    Public ReadOnly Property CommandLog As New List(Of String)

    Public Sub Log(ByVal Text As String)
        Console.WriteLine(Text)
        RaiseEvent Logged(Text)
        If Not String.IsNullOrEmpty(oLogFile) Then
            File.AppendAllText(oLogFile, Text & Environment.NewLine)
        End If
    End Sub

#Region "Information"

    Public Function RequestInformation(ByVal Info As String) As String Implements IPluginServices.RequestInformation
        Dim v As String = Nothing
        If Not oProject.Information.TryGetValue(Info, v) Then v = If(Info = "PluginInformation", PluginInformation(), "")
        Log("RequestInformation(" & Info & ") = " & v)
        Return v
    End Function

    ''' <summary>The stand-in has no translation catalogue: the text comes back as given.</summary>
    Public Function Translate(ByVal Text As String) As String Implements IPluginServices.Translate
        Return Text
    End Function

    Public Function GetParameterValueTerse(ByVal Token As String, ByVal Parameter As String) As String
        Dim v As String = oProject.Evaluate(Parameter)
        Log("GetParameterValueTerse(" & Parameter & ") = " & If(v, "(unknown)"))
        Return If(v, "")
    End Function

    Public Function GetParameterValue(ByVal Token As String, ByVal Parameter As String) As String
        Dim v As String = oProject.Evaluate(Parameter)
        Log("GetParameterValue(" & Parameter & ") = " & If(v, "(unknown)"))
        Return If(v, "")
    End Function

    ''' <summary>The names of the events that SubscribeToEvent accepts, one a line.</summary>
    Public ReadOnly Property EventList As String
        Get
            Return String.Join(Environment.NewLine, HostEvents)
        End Get
    End Property

    Public Shared ReadOnly HostEvents As String() = {"EntityActivated", "EntityDeactivated", "EntityCreated",
        "EntityDeleted", "EntityRenamed", "ProjectOpened", "ProjectSaved", "ProjectSavedAs", "ProjectClosed"}

    Public ReadOnly Property Busy As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>Licence check: the stand-in has no licences, so every product is refused (status
    ''' -1, not valid; no days left).</summary>
    Public Sub CheckPAF(ByVal ProductName As String, ByRef Status As Integer, ByRef NumberOfDays As Integer)
        Status = -1
        NumberOfDays = 0
        Log("CheckPAF(" & ProductName & ") = not valid")
    End Sub

#End Region

#Region "Commands"

    Public Sub QueueCommand(ByVal Token As String, ByVal Command As String)
        Log("QueueCommand: " & Command)
        Execute(Command)
    End Sub

    Public Sub InsertCommand(ByVal Token As String, ByVal Command As String)
        Log("InsertCommand: " & Command)
        Execute(Command)
    End Sub

    Public Sub DoCommand(ByVal Token As String, ByVal Command As String)
        Log("DoCommand: " & Command)
        Execute(Command)
    End Sub

    ''' <summary>Runs the command and hands back what it prints.</summary>
    Public Sub DoCommandEx(ByVal Token As String, ByVal Command As String, ByRef Output As Object)
        Log("DoCommandEx: " & Command)
        Output = Execute(Command)
    End Sub

    Public Sub Break()
        Log("Break")
    End Sub

    ''' <summary>
    ''' The stand-in's macro interpreter. It keeps every line; it acts on: MACRO 'file' (runs its
    ''' lines), PRINT PAR [TERSE] "expr" / PRINT VALUE expr (prints the value), ACTIVATE TYPE "name"
    ''' (raises EntityDeactivated/EntityActivated), DEACTIVATE TYPE, DELETE TYPE "name"|ALL,
    ''' CREATE TYPE "name", RENAME TYPE "old" "new", PROJECT SAVE [AS "path"], PROJECT CLOSE,
    ''' PROJECT OPEN "path", EXPORT LEVEL "name" FILE "file", IMPORT TOOLPATH FILE "file" NAME "name",
    ''' SIMULATE TOOLPATH name|; / RECORD ON "file" / RECORD OFF / PLAY, PLUGIN {guid} text (the plug-in's ProcessCommand gets " text"; "*": the first plug-in),
    ''' EDIT PAR CREATE INT|REAL|STRING 'name', $name = expr (user parameters, Macro.vb), EDIT PAR "name" value
    ''' (an attribute of the active toolpath), EDIT PAR "entity('type','name').attr" value (that attribute
    ''' of the entity, the active one when the name is empty, as PRINT PAR reads it).
    ''' Anything else is only recorded. A macro stops at its first line that fails (a missing
    ''' macro, an unknown parameter, a bad expression). Returns what the command prints.
    ''' </summary>
    Public Function Execute(ByVal Command As String) As String
        Dim output As New StringBuilder
        For Each line As String In Command.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            ExecuteLine(line.Trim(), output)
        Next
        Return output.ToString()
    End Function

    ''' <summary>One argument of a command line, as a group: "text", 'text' or a word (Project.Unquote
    ''' takes the quotes off).</summary>
    Private Const ArgumentPattern As String = "(""[^""]*""|'[^']*'|\S+)"

    Private Function ExecuteLine(ByVal Line As String, ByVal Output As StringBuilder) As Boolean
        If Line = "" Then Return True
        CommandLog.Add(Line)
        If ExecuteWorkplaneLine(Line) Then Return True
        If ExecuteMachineToolLine(Line) Then Return True
        Dim m As Match

        m = Regex.Match(Line, "^MACRO\s+" & ArgumentPattern, RegexOptions.IgnoreCase)
        If m.Success Then
            Dim f As String = Project.Unquote(m.Groups(1).Value)
            If Not File.Exists(f) Then
                Log("macro not found: " & f)
                Return False
            End If
            For Each l As String In File.ReadAllLines(f)
                If Not ExecuteLine(l.Trim(), Output) Then
                    Log("macro stopped: " & f)
                    Return False
                End If
            Next
            Return True
        End If

        m = Regex.Match(Line, "^EDIT\s+PAR\s+CREATE\s+(\w+)\s+(?:'(\w+)'|""(\w+)""|(\w+))\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            If oProject.CreateUserParameter(m.Groups(1).Value, m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value) Then Return True
            Log("unknown parameter type: " & m.Groups(1).Value)
            Return False
        End If

        m = Regex.Match(Line, "^EDIT\s+PAR\s+" & ArgumentPattern & "\s+" & ArgumentPattern & "\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim attribute As String = Project.Unquote(m.Groups(1).Value)
            Dim em As Match = Regex.Match(attribute, Project.EntityPattern, RegexOptions.IgnoreCase)
            Dim target As Entity = If(em.Success, oProject.FindEntity(em.Groups(1).Value, em.Groups(2).Value), oProject.Toolpaths.Active)
            If em.Success Then attribute = em.Groups(3).Value
            If target IsNot Nothing Then
                target.Attributes(attribute) = Project.Unquote(m.Groups(2).Value)
                Return True
            End If
        End If

        m = Regex.Match(Line, "^\$(\w+)\s*=\s*(.+)$")
        If m.Success Then
            If oProject.AssignUserParameter(m.Groups(1).Value, m.Groups(2).Value) Then Return True
            Log("cannot assign: " & Line)
            Return False
        End If

        m = Regex.Match(Line, "^PLUGIN\s+\{?([0-9A-F-]{36}|\*)\}?(.*)$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim target As Object = Nothing
            If m.Groups(1).Value = "*" Then target = Plugins.Values.FirstOrDefault()
            If target IsNot Nothing OrElse Plugins.TryGetValue(m.Groups(1).Value, target) Then
                Try
                    CallMember(target, "ProcessCommand", m.Groups(2).Value)
                Catch ex As Exception
                    ' As the host does, a plug-in's failure is reported, not passed to the sender.
                    Log("plug-in error: " & ex.ToString())
                End Try
            Else
                Log("no plug-in " & m.Groups(1).Value)
            End If
            Return True
        End If

        m = Regex.Match(Line, "^PRINT\s+(?:PAR(?:AMETER)?\s+(?:TERSE\s+)?|VALUE\s+)(.+)$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim v As String = oProject.Evaluate(m.Groups(1).Value)
            If v Is Nothing Then
                Log("unknown parameter: " & m.Groups(1).Value)
                Return False
            End If
            ' Printed lines end as the host's do, with CR LF.
            Output.Append(v).Append(vbCrLf)
            Return True
        End If

        m = Regex.Match(Line, "^(ACTIVATE|DEACTIVATE|DELETE|CREATE|RENAME)\s+(\w+)\s*" & ArgumentPattern & "?\s*" & ArgumentPattern & "?", RegexOptions.IgnoreCase)
        If m.Success AndAlso oProject.Collection(m.Groups(2).Value) IsNot Nothing Then
            Dim c As EntityCollection = oProject.Collection(m.Groups(2).Value)
            Dim name As String = Project.Unquote(m.Groups(3).Value)
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "ACTIVATE"
                    Dim e As Entity = c(CObj(name))
                    If e Is Nothing Then
                        Log("no " & c.EntityType & " " & name)
                        Return True
                    End If
                    Activate(c, e)
                Case "DEACTIVATE"
                    Deactivate(c)
                Case "CREATE"
                    If c(CObj(name)) Is Nothing Then
                        Dim e As Entity = c.Add(name)
                        If c Is oProject.Workplanes Then SetWorkplaneFrame(e, WorkplaneFrame(c.Active))
                        RaiseHostEvent("EntityCreated", "EntityType", EventTypeName(c), "Name", name)
                    End If
                Case "DELETE"
                    ' ALL: every entity of the type, the active one deactivated first.
                    Dim names As New List(Of String) From {name}
                    If name.Equals("ALL", StringComparison.OrdinalIgnoreCase) Then
                        Deactivate(c)
                        names = c.Cast(Of Entity)().Select(Function(e) e.Name).ToList()
                    End If
                    For Each n As String In names
                        If c.Remove(n) Then RaiseHostEvent("EntityDeleted", "EntityType", EventTypeName(c), "Name", n)
                    Next
                Case "RENAME"
                    Dim e As Entity = c(CObj(name))
                    If e IsNot Nothing AndAlso m.Groups(4).Success Then
                        e.Name = Project.Unquote(m.Groups(4).Value)
                        RaiseHostEvent("EntityRenamed", "EntityType", EventTypeName(c), "Name", e.Name, "PreviousName", name)
                    End If
            End Select
            Return True
        End If

        m = Regex.Match(Line, "^EXPORT\s+LEVEL\s+" & ArgumentPattern & "\s+FILE\s+" & ArgumentPattern, RegexOptions.IgnoreCase)
        If m.Success Then Return ExportLevel(Project.Unquote(m.Groups(1).Value), Project.Unquote(m.Groups(2).Value))

        m = Regex.Match(Line, "^IMPORT\s+TOOLPATH\s+FILE\s+" & ArgumentPattern & "\s+NAME\s+" & ArgumentPattern, RegexOptions.IgnoreCase)
        If m.Success Then Return ImportToolpath(Project.Unquote(m.Groups(1).Value), Project.Unquote(m.Groups(2).Value))

        m = Regex.Match(Line, "^PROJECT\s+(SAVE|CLOSE|OPEN)(?:\s+AS)?\s*" & ArgumentPattern & "?", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim path As String = Project.Unquote(m.Groups(2).Value)
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "SAVE"
                    If path = "" Then
                        RaiseHostEvent("ProjectSaved", "Path", oProject.Path)
                    Else
                        Dim previous As String = oProject.Path
                        oProject.Path = path
                        RaiseHostEvent("ProjectSavedAs", "Path", path, "PreviousPath", previous)
                    End If
                Case "CLOSE"
                    oProject.Path = ""
                    RaiseHostEvent("ProjectClosed")
                Case "OPEN"
                    oProject.Path = path
                    RaiseHostEvent("ProjectOpened", "Path", path)
            End Select
            Return True
        End If

        m = Regex.Match(Line, "^SIMULATE\s+(RECORD\s+ON|RECORD\s+OFF|TOOLPATH|PLAY)\s*(.*)$", RegexOptions.IgnoreCase)
        If m.Success Then
            Select Case Regex.Replace(m.Groups(1).Value.ToUpperInvariant(), "\s+", " ")
                Case "RECORD ON"
                    oRecordFile = Project.Unquote(m.Groups(2).Value)
                Case "RECORD OFF"
                    oRecordFile = Nothing
                Case "TOOLPATH"
                    Dim name As String = Project.Unquote(m.Groups(2).Value.Trim().TrimEnd(";"c).Trim())
                    oSimulatedToolpath = If(name = "", oProject.Toolpaths.Active, oProject.Toolpaths(CObj(name)))
                Case "PLAY"
                    Play()
            End Select
        End If
        Return True
    End Function

    Private oRecordFile As String
    Private oSimulatedToolpath As Entity

    ''' <summary>
    ''' Plays the toolpath attached by SIMULATE TOOLPATH (else the active one). The stand-in has no
    ''' machine simulation: the positions are the lines of the file that the toolpath's
    ''' "simulation" attribute names in the project file; while recording they are appended to
    ''' the record file.
    ''' </summary>
    Private Sub Play()
        Dim tp As Entity = If(oSimulatedToolpath, oProject.Toolpaths.Active)
        Dim source As String = Nothing
        If tp Is Nothing OrElse Not tp.Attributes.TryGetValue("simulation", source) OrElse Not File.Exists(source) Then
            Log("nothing to simulate")
            Return
        End If
        Dim lines As String() = File.ReadAllLines(source)
        If oRecordFile IsNot Nothing Then File.AppendAllLines(oRecordFile, lines)
        Log("simulated " & tp.Name & ": " & lines.Length & " lines" & If(oRecordFile Is Nothing, "", " recorded to " & oRecordFile))
    End Sub

    ''' <summary>An entity type as events name it: "Toolpath", "Machinetool", "Ncprogram".</summary>
    Private Shared Function EventTypeName(ByVal c As EntityCollection) As String
        Return Char.ToUpperInvariant(c.EntityType(0)) & c.EntityType.Substring(1)
    End Function

    Private Sub Activate(ByVal c As EntityCollection, ByVal e As Entity)
        ' Activating the active entity again changes nothing and raises no event.
        If c.Active Is e Then Return
        If c.Active IsNot Nothing Then Deactivate(c)
        c.Active = e
        RaiseHostEvent("EntityActivated", "EntityType", EventTypeName(c), "Name", e.Name)
    End Sub

    ''' <summary>
    ''' EXPORT LEVEL "name" FILE "file". The stand-in has no geometry of its own: a level's model
    ''' geometry is the STL file that its "stl" attribute names in the project file, copied to the
    ''' file as it is (no workplane transform).
    ''' </summary>
    Private Function ExportLevel(ByVal Name As String, ByVal Target As String) As Boolean
        Dim level As Entity = oProject.Levels(CObj(Name))
        Dim source As String = Nothing
        If level Is Nothing OrElse Not level.Attributes.TryGetValue("stl", source) OrElse Not File.Exists(source) Then
            Log("no model geometry for level " & Name)
            Return False
        End If
        File.Copy(source, Target, True)
        Log("exported level " & Name & " to " & Target)
        Return True
    End Function

    ''' <summary>
    ''' IMPORT TOOLPATH FILE "file" NAME "name": the file becomes a new toolpath of that name (a
    ''' name already taken gets the first free suffix: name_1, name_2, ...), which is activated.
    ''' The file's &lt;UserParameter name="..." value="..."/&gt; are the toolpath's user parameters
    ''' (attributes UserParameters.name). The stand-in draws nothing.
    ''' </summary>
    Private Function ImportToolpath(ByVal FileName As String, ByVal Name As String) As Boolean
        If Not File.Exists(FileName) Then
            Log("no toolpath file " & FileName)
            Return False
        End If
        Dim c As EntityCollection = oProject.Toolpaths
        Dim unique As String = UniqueName(c, Name)
        Dim toolpath As Entity = c.Add(unique)
        For Each p As Match In Regex.Matches(File.ReadAllText(FileName), "<UserParameter name=""([^""]*)"" value=""([^""]*)""")
            toolpath.Attributes("UserParameters." & p.Groups(1).Value) = p.Groups(2).Value
        Next
        RaiseHostEvent("EntityCreated", "EntityType", EventTypeName(c), "Name", unique)
        Activate(c, c(CObj(unique)))
        Return True
    End Function

    ''' <summary>The name, or the first of name_1, name_2, ... that no entity of the collection has.</summary>
    Private Shared Function UniqueName(ByVal c As EntityCollection, ByVal Name As String) As String
        Dim unique As String = Name
        Dim i As Integer = 0
        While c(CObj(unique)) IsNot Nothing
            i += 1
            unique = Name & "_" & i
        End While
        Return unique
    End Function

    Private Sub Deactivate(ByVal c As EntityCollection)
        If c.Active Is Nothing Then Return
        Dim name As String = c.Active.Name
        c.Active = Nothing
        RaiseHostEvent("EntityDeactivated", "EntityType", EventTypeName(c), "Name", name)
    End Sub

#End Region

#Region "Plug-in calls"

    Public Shared Function FindMember(ByVal t As Type, ByVal Member As String) As MethodInfo
        For Each i As Type In t.GetInterfaces()
            Dim m As MethodInfo = If(i.GetMethod(Member), i.GetMethod("get_" & Member))
            If m IsNot Nothing Then Return m
        Next
        Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance
        Return If(t.GetMethod(Member, flags), t.GetMethod("get_" & Member, flags))
    End Function

    ''' <summary>Calls a plug-in member by name, as the host does: the member of an interface the
    ''' plug-in implements first, else its public one. ByRef arguments come back in Args.</summary>
    Public Shared Function CallMember(ByVal Plugin As Object, ByVal Member As String, ByVal ParamArray Args As Object()) As Object
        Dim m As MethodInfo = FindMember(Plugin.GetType(), Member)
        If m Is Nothing Then Throw New MissingMethodException(Plugin.GetType().FullName, Member)
        Try
            Return m.Invoke(Plugin, Args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

#End Region

#Region "Events"

    Public Function SubscribeToEvent(ByVal Token As String, ByVal EventName As String) As Integer
        Dim id As Integer = oNextSubscription
        oNextSubscription += 1
        oSubscriptions(id) = New KeyValuePair(Of String, String)(Token, EventName)
        Log("SubscribeToEvent(" & EventName & ") = " & id)
        Return id
    End Function

    Public Sub UnsubscribeFromEvent(ByVal Token As String, ByVal SubscriptionId As Integer)
        oSubscriptions.Remove(SubscriptionId)
        Log("UnsubscribeFromEvent(" & SubscriptionId & ")")
    End Sub

    Public Function IsSubscribed(ByVal EventName As String) As Boolean
        Return oSubscriptions.Values.Any(Function(s) s.Value = EventName)
    End Function

    ''' <summary>
    ''' Sends an event to each subscription for it, as the XML ProcessEvent reads:
    ''' &lt;EventName subscription_id="N"&gt;&lt;Field&gt;value&lt;/Field&gt;...&lt;/EventName&gt;.
    ''' Fields come as name, value pairs.
    ''' </summary>
    Public Sub RaiseHostEvent(ByVal EventName As String, ByVal ParamArray Fields As String())
        For Each s As KeyValuePair(Of Integer, KeyValuePair(Of String, String)) In oSubscriptions.ToList()
            If s.Value.Value <> EventName Then Continue For
            Dim xml As New StringBuilder
            xml.AppendFormat("<{0} subscription_id=""{1}"">", EventName, s.Key)
            For i As Integer = 0 To Fields.Length - 2 Step 2
                xml.AppendFormat("<{0}>{1}</{0}>", Fields(i), Security.SecurityElement.Escape(Fields(i + 1)))
            Next
            xml.AppendFormat("</{0}>", EventName)
            Log("Event: " & xml.ToString())
            If EventSink IsNot Nothing Then EventSink.Invoke(s.Value.Key, xml.ToString())
        Next
    End Sub

#End Region

#Region "Window and progress"

    Public Sub ScaleWithDPI(ByVal Token As String, ByVal Scale As Boolean)
        Log("ScaleWithDPI(" & Scale & ")")
    End Sub

    Public Sub AdjustPaneHeight(ByVal Token As String, ByVal Pane As Integer, ByVal Height As Integer)
        Log("AdjustPaneHeight(" & Pane & ", " & Height & ")")
        RaiseEvent HeightAdjusted("pane", Pane, Height)
    End Sub

    Public Sub AdjustTabHeight(ByVal Token As String, ByVal Tab As Integer, ByVal Height As Integer)
        Log("AdjustTabHeight(" & Tab & ", " & Height & ")")
        RaiseEvent HeightAdjusted("tab", Tab, Height)
    End Sub

    Public Sub StartProgressBreak(ByVal Token As String, ByVal Message As String) Implements IPluginServices.StartProgressBreak
        Log("StartProgressBreak: " & Message)
    End Sub

    Public Sub UpdateProgressBreak(ByVal Token As String, ByVal Percentage As Integer) Implements IPluginServices.UpdateProgressBreak
        Log("UpdateProgressBreak: " & Percentage)
    End Sub

    Public Sub EndProgressBreak(ByVal Token As String) Implements IPluginServices.EndProgressBreak
        Log("EndProgressBreak")
    End Sub

    Public Sub StartRibbonEntry(ByVal PluginGuid As String, ByVal EntryType As String, ByVal Label As String)
        Log("StartRibbonEntry(" & EntryType & ", " & Label & ")")
    End Sub

    Public Sub SetRibbonEntryResource(ByVal PluginGuid As String, ByVal Key As String, ByVal Value As String)
        Log("SetRibbonEntryResource(" & Key & ", " & Value & ")")
    End Sub

    Public Sub EndRibbonEntry()
        Log("EndRibbonEntry")
    End Sub

#End Region

End Class

End Namespace
