' Stand-in for the host CAM system's project object model (not the real host): the project that
' PluginServices.Project hands out, its entity collections and the entities in them, read from the
' small project file that the host stand-in is started with (format in the README, section host).
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Global.PowerMILL

''' <summary>Entity interfaces as the parts declare them: Name is the default member.</summary>
<ComImport(), Guid("735E671F-FF98-4CB4-8C48-24BF64D0F3FE"), DefaultMember("Name")>
Public Interface Tool
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("F20058ED-9E9D-485C-9927-FA5CE809C45A"), DefaultMember("Name")>
Public Interface Toolpath
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("0418FDB5-6EA9-446F-93B7-FB72EFF0A71D"), DefaultMember("Name")>
Public Interface NCProgram
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("D2E325DD-E0AD-454F-85DB-64BF5EFA00BF"), DefaultMember("Name")>
Public Interface Boundary
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("F06B2DA7-3845-40DD-B87F-15171C0E9F76"), DefaultMember("Name")>
Public Interface Pattern
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("261B3443-BD10-42B9-A902-A9E39737ECB8"), DefaultMember("Name")>
Public Interface Workplane
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("F5CB0E6A-51E5-4F1E-B570-EA9C394E05A5"), DefaultMember("Name")>
Public Interface FeatureSet
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("1C7F6DA9-B4B9-4FF8-AAF6-8DDEFA0325D8"), DefaultMember("Name")>
Public Interface Level
    <DispId(0)> Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

''' <summary>Entity kinds that no file of the project declares (used through Project only).</summary>
<DefaultMember("Name")>
Public Interface MachineTool
    Property Name() As String
End Interface

<DefaultMember("Name")>
Public Interface Model
    Property Name() As String
End Interface

<DefaultMember("Name")>
Public Interface StockModel
    Property Name() As String
End Interface

''' <summary>One entity of the project: its type (as the macro language names it, lower case),
''' its name and the attributes the project file gives it.</summary>
Public Class Entity
    Implements Tool, Toolpath, NCProgram, Boundary, Pattern, Workplane, FeatureSet, Level, MachineTool, Model, StockModel

    Public Sub New(ByVal EntityType As String, ByVal Name As String)
        Me.EntityType = EntityType
        Me.Name = Name
    End Sub

    Public ReadOnly Property EntityType As String
    Public ReadOnly Property Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Property Name As String Implements Tool.Name, Toolpath.Name, NCProgram.Name, Boundary.Name, Pattern.Name,
        Workplane.Name, FeatureSet.Name, Level.Name, MachineTool.Name, Model.Name, StockModel.Name

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

''' <summary>The entities of one type, in project order; the active one is marked.</summary>
Public Class EntityCollection
    Implements IEnumerable

    Private ReadOnly oItems As New List(Of Entity)

    Public Sub New(ByVal EntityType As String)
        Me.EntityType = EntityType
    End Sub

    Public ReadOnly Property EntityType As String
    Public Property Active As Entity

    Public ReadOnly Property Count As Integer
        Get
            Return oItems.Count
        End Get
    End Property

    ''' <summary>By position (0-based) or by name; Nothing when there is none.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As Entity
        Get
            If TypeOf Index Is String Then
                Return oItems.FirstOrDefault(Function(e) String.Equals(e.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            End If
            Dim i As Integer = CInt(Index)
            If i < 0 OrElse i >= oItems.Count Then Return Nothing
            Return oItems(i)
        End Get
    End Property

    Public Function Add(ByVal Name As String) As Entity
        Dim e As New Entity(EntityType, Name)
        oItems.Add(e)
        Return e
    End Function

    Public Function Remove(ByVal Name As String) As Boolean
        Dim e As Entity = Item(Name)
        If e Is Nothing Then Return False
        If e Is Active Then Active = Nothing
        Return oItems.Remove(e)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return oItems.ToList().GetEnumerator()
    End Function
End Class

Public Class Tools : Inherits EntityCollection
    Public Sub New()
        MyBase.New("tool")
    End Sub
End Class
Public Class Toolpaths : Inherits EntityCollection
    Public Sub New()
        MyBase.New("toolpath")
    End Sub
End Class
Public Class NCPrograms : Inherits EntityCollection
    Public Sub New()
        MyBase.New("ncprogram")
    End Sub
End Class
Public Class MachineTools : Inherits EntityCollection
    Public Sub New()
        MyBase.New("machinetool")
    End Sub
End Class
Public Class Boundaries : Inherits EntityCollection
    Public Sub New()
        MyBase.New("boundary")
    End Sub
End Class
Public Class Patterns : Inherits EntityCollection
    Public Sub New()
        MyBase.New("pattern")
    End Sub
End Class
Public Class FeatureSets : Inherits EntityCollection
    Public Sub New()
        MyBase.New("featureset")
    End Sub
End Class
Public Class Workplanes : Inherits EntityCollection
    Public Sub New()
        MyBase.New("workplane")
    End Sub
End Class
Public Class Levels : Inherits EntityCollection
    Public Sub New()
        MyBase.New("level")
    End Sub
End Class
Public Class Models : Inherits EntityCollection
    Public Sub New()
        MyBase.New("model")
    End Sub
End Class
Public Class StockModels : Inherits EntityCollection
    Public Sub New()
        MyBase.New("stockmodel")
    End Sub
End Class

''' <summary>
''' The open project: its path, its parameters (expression = value, as PRINT PAR / GetParameterValue
''' answer them), the answers to RequestInformation, and its entities.
''' </summary>
Partial Public Class Project

    Public Property Path As String = ""
    Public ReadOnly Property Parameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Property Information As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public ReadOnly Property Tools As New Tools
    Public ReadOnly Property Toolpaths As New Toolpaths
    Public ReadOnly Property NCPrograms As New NCPrograms
    Public ReadOnly Property MachineTools As New MachineTools
    Public ReadOnly Property Boundaries As New Boundaries
    Public ReadOnly Property Patterns As New Patterns
    Public ReadOnly Property FeatureSets As New FeatureSets
    Public ReadOnly Property Workplanes As New Workplanes
    Public ReadOnly Property Levels As New Levels
    Public ReadOnly Property Models As New Models
    Public ReadOnly Property StockModels As New StockModels

    Public ReadOnly Property Name As String
        Get
            If String.IsNullOrEmpty(Path) Then Return ""
            Return IO.Path.GetFileName(Path.TrimEnd("/"c, "\"c))
        End Get
    End Property

    ''' <summary>The collection of an entity type as the macro language names it; Nothing if unknown.</summary>
    Public Function Collection(ByVal EntityType As String) As EntityCollection
        For Each c As EntityCollection In AllCollections()
            If String.Equals(c.EntityType, EntityType, StringComparison.OrdinalIgnoreCase) Then Return c
        Next
        Return Nothing
    End Function

    Public Function AllCollections() As EntityCollection()
        Return New EntityCollection() {Tools, Toolpaths, NCPrograms, MachineTools, Boundaries, Patterns,
                                       FeatureSets, Workplanes, Levels, Models, StockModels}
    End Function

    ''' <summary>
    ''' Reads a project file. Lines: "# comment"; "project PATH"; "parameter EXPRESSION = VALUE";
    ''' "information KEY = VALUE"; "ENTITYTYPE NAME [active]" (a name with spaces in double
    ''' quotes); an indented "ATTRIBUTE = VALUE" belongs to the entity above it.
    ''' </summary>
    Public Shared Function Load(ByVal FileName As String) As Project
        Dim p As New Project
        Dim current As Entity = Nothing
        Dim lineNo As Integer = 0
        For Each raw As String In File.ReadAllLines(FileName)
            lineNo += 1
            Dim line As String = raw.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            If Char.IsWhiteSpace(raw(0)) AndAlso current IsNot Nothing AndAlso line.Contains("=") Then
                Dim k As String = Nothing, v As String = Nothing
                SplitPair(line, k, v)
                current.Attributes(k) = v
                Continue For
            End If
            current = Nothing
            Dim word As String = line.Split(" "c, ControlChars.Tab)(0)
            Dim rest As String = line.Substring(word.Length).Trim()
            Select Case word.ToLowerInvariant()
                Case "project"
                    p.Path = Unquote(rest)
                Case "parameter", "information"
                    If Not rest.Contains("=") Then Throw New FormatException(String.Format("{0}({1}): '=' missing", FileName, lineNo))
                    Dim k As String = Nothing, v As String = Nothing
                    SplitPair(rest, k, v)
                    If word.ToLowerInvariant() = "parameter" Then p.Parameters(k) = v Else p.Information(k) = v
                Case Else
                    Dim c As EntityCollection = p.Collection(word)
                    If c Is Nothing Then Throw New FormatException(String.Format("{0}({1}): unknown entity type '{2}'", FileName, lineNo, word))
                    Dim m As Match = Regex.Match(rest, "^(""[^""]*""|\S+)\s*(active)?$", RegexOptions.IgnoreCase)
                    If Not m.Success Then Throw New FormatException(String.Format("{0}({1}): bad entity line", FileName, lineNo))
                    current = c.Add(Unquote(m.Groups(1).Value))
                    If m.Groups(2).Success Then c.Active = current
            End Select
        Next
        Return p
    End Function

    Private Shared Sub SplitPair(ByVal Text As String, ByRef Key As String, ByRef Value As String)
        Dim i As Integer = Text.IndexOf("="c)
        Key = Text.Substring(0, i).Trim()
        Value = Unquote(Text.Substring(i + 1).Trim())
    End Sub

    Friend Shared Function Unquote(ByVal Text As String) As String
        Text = Text.Trim()
        If Text.Length >= 2 AndAlso ((Text.StartsWith("""") AndAlso Text.EndsWith("""")) OrElse (Text.StartsWith("'") AndAlso Text.EndsWith("'"))) Then
            Return Text.Substring(1, Text.Length - 2)
        End If
        Return Text
    End Function

    ''' <summary>entity('type','name').Attribute (groups: type, name, attribute), as Evaluate and EDIT PAR read it.</summary>
    Friend Const EntityPattern As String = "^entity\(\s*'(\w+)'\s*[,;]\s*'([^']*)'\s*\)(?:\.([\w.\[\]]+))?$"

    ''' <summary>
    ''' Answers a parameter expression: entity('type','name').Attribute (the arguments parted by
    ''' a comma or a semicolon; an empty name is the
    ''' active entity; Name is the entity's name; UserParameters lists its UserParameters.name
    ''' attributes), entity_exists('type','name') (or of an
    ''' entity(...)), active('type'), projectpath, project_pathname, the project file's parameter lines, else
    ''' an expression of user parameters (Macro.vb), also given as evaluate('expr'). Nothing when none answers.
    ''' </summary>
    Public Function Evaluate(ByVal Expression As String) As String
        Dim ex As String = Unquote(Expression.Trim())
        Dim v As String = Nothing
        If Parameters.TryGetValue(ex, v) Then Return v

        Dim m As Match = Regex.Match(ex, EntityPattern, RegexOptions.IgnoreCase)
        If m.Success Then
            Dim e As Entity = FindEntity(m.Groups(1).Value, m.Groups(2).Value)
            If e Is Nothing Then Return Nothing
            Dim attr As String = If(m.Groups(3).Success, m.Groups(3).Value, "Name")
            If attr.Equals("Name", StringComparison.OrdinalIgnoreCase) Then Return e.Name
            If attr.Equals("UserParameters", StringComparison.OrdinalIgnoreCase) Then Return UserParameterList(e)
            If e.Attributes.TryGetValue(attr, v) Then Return v
            Return Nothing
        End If
        m = Regex.Match(ex, "^entity_exists\(\s*(?:entity\(\s*)?'(\w+)'\s*[,;]\s*'([^']*)'\s*\)?\s*\)$", RegexOptions.IgnoreCase)
        If m.Success Then Return If(FindEntity(m.Groups(1).Value, m.Groups(2).Value) Is Nothing, "0", "1")
        m = Regex.Match(ex, "^active\(\s*'?(\w+)'?\s*\)$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim c As EntityCollection = Collection(m.Groups(1).Value)
            If c Is Nothing Then Return Nothing
            Return If(c.Active Is Nothing, "", c.Active.Name)
        End If
        If ex.Equals("projectpath", StringComparison.OrdinalIgnoreCase) Then Return Path
        If Regex.IsMatch(ex, "^project_pathname\(\s*\d\s*\)$", RegexOptions.IgnoreCase) Then
            Return If(ex.Replace(" ", "").ToLowerInvariant().EndsWith("(1)"), Name, Path)
        End If
        m = Regex.Match(ex, "^evaluate\(\s*'(.*)'\s*\)$", RegexOptions.IgnoreCase)
        If m.Success Then ex = m.Groups(1).Value
        ' "$a + 1" is read unquoted, 'a' + 'b' as given.
        Dim value As Object = If(EvaluateExpression(ex), EvaluateExpression(Expression))
        Return If(value Is Nothing, Nothing, FormatValue(value))
    End Function

    Public Function FindEntity(ByVal EntityType As String, ByVal Name As String) As Entity
        Dim c As EntityCollection = Collection(EntityType)
        If c Is Nothing Then Return Nothing
        If String.IsNullOrEmpty(Name) Then Return c.Active
        Return c(CObj(Name))
    End Function

End Class

End Namespace
