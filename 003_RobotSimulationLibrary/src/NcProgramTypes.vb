''' <summary>
''' The object model of NC program creation: the post-processor's point parameters, counters,
''' variable formats and user parameters (read from the .PRIPost file by PRIPostProcessor), and the
''' settings and results passed between the steps that write the program files.
''' </summary>
Partial Public Class NcProgram

#Region "Post-processor definitions"
    ''' <summary>A value carried by the simulated points (key=value on a .robsim line) and printed before or after the point.</summary>
    Public Class PointParameter
        Public Enum enumPrintPosition
            None
            Before
            After
        End Enum
        Public Enum enumMode
            Always
            IfChanged
            IfAvailable
        End Enum

        Public ReadOnly Property Name As String
        Public ReadOnly Property Enabled As Boolean
        Public ReadOnly Property Variable As String
        Public ReadOnly Property PrintPosition As enumPrintPosition
        Public ReadOnly Property Mode As enumMode
        Public ReadOnly Property InitValue As String
        Public ReadOnly Property PowerMILLParameter As String
        ''' <summary>IDs of the files that print the parameter ("|"-separated in the file); empty for every file.</summary>
        Public ReadOnly Property FilesID As List(Of String)
        ''' <summary>Text printed for the parameter, in which !Variable! stands for the value.</summary>
        Public ReadOnly Property CDATAValue As String

        Public Sub New(ByVal Name As String, ByVal Enabled As Boolean, ByVal Variable As String, ByVal PrintPosition As enumPrintPosition, ByVal Mode As enumMode,
                       ByVal InitValue As String, ByVal PowerMILLParameter As String, ByVal FilesID As String, ByVal CDATAValue As String)
            Me.Name = Name
            Me.Enabled = Enabled
            Me.Variable = Variable
            Me.PrintPosition = PrintPosition
            Me.Mode = Mode
            Me.InitValue = InitValue
            Me.PowerMILLParameter = PowerMILLParameter
            Me.FilesID = (From s In FilesID.Split("|"c) Where s.Trim <> "" Select s.Trim).ToList()
            Me.CDATAValue = CDATAValue
        End Sub
    End Class

    ''' <summary>
    ''' A numbered counter: "#Index" in a file name or file text is replaced by its current value
    ''' (padded with zeros to WordLength digits), which then grows by Increment.
    ''' </summary>
    Public Class Counter
        Public Enum enumVisibility
            IsGlobal
            IsFile
            IsLocal
        End Enum

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property StartValue As Double
        Public ReadOnly Property Increment As Double
        Public ReadOnly Property WordLength As Integer
        Public ReadOnly Property Visibility As enumVisibility
        Public Property Value As Double

        Public Sub New(ByVal Index As Integer, ByVal StartValue As Double, ByVal Increment As Double, ByVal WordLength As Integer, ByVal Visibility As enumVisibility)
            Me.Index = Index
            Me.StartValue = StartValue
            Me.Increment = Increment
            Me.WordLength = WordLength
            Me.Visibility = Visibility
            Reset()
        End Sub

        Public Sub Reset()
            Value = StartValue
        End Sub

        ''' <summary>The current value as text, then the counter moves on.</summary>
        Friend Function NextText() As String
            Dim sText As String = Value.ToString(GlobalVariables._InvariantCulture)
            If WordLength > 0 AndAlso sText.Length < WordLength Then
                sText = If(Value < 0, "-" & sText.Substring(1).PadLeft(WordLength - 1, "0"c), sText.PadLeft(WordLength, "0"c))
            End If
            Value += Increment
            Return sText
        End Function
    End Class

    Public Class CounterList
        Public ReadOnly Property Items As List(Of Counter)
        ''' <summary>Keeps the given list itself.</summary>
        Public Sub New(ByVal Counters As List(Of Counter))
            Items = Counters
        End Sub
    End Class

    ''' <summary>How a variable is written: decimals, trailing zeros, word length and scale.</summary>
    Public Class VariableFormat
        Public ReadOnly Property Variable As String
        Public ReadOnly Property DecimalPlaces As Integer
        Public ReadOnly Property TrailingZeros As Boolean
        Public ReadOnly Property WordLength As Integer
        Public ReadOnly Property ScaleFactor As Double
        Public Sub New(ByVal Variable As String, ByVal DecimalPlaces As Integer, ByVal TrailingZeros As Boolean, ByVal WordLength As Integer, ByVal ScaleFactor As Double)
            Me.Variable = Variable
            Me.DecimalPlaces = DecimalPlaces
            Me.TrailingZeros = TrailingZeros
            Me.WordLength = WordLength
            Me.ScaleFactor = ScaleFactor
        End Sub
    End Class

    Public Class VariableFormatList
        Public ReadOnly Property VariableFormats As New List(Of VariableFormat)

        ''' <summary>True when a format is defined for the variable.</summary>
        Default Public ReadOnly Property IsDefined(ByVal VariableName As String) As Boolean
            Get
                Return Variable(VariableName) IsNot Nothing
            End Get
        End Property

        ''' <summary>The first format defined for the variable, or Nothing.</summary>
        Public ReadOnly Property Variable(ByVal VariableName As String) As VariableFormat
            Get
                Return VariableFormats.FirstOrDefault(Function(f) f.Variable = VariableName)
            End Get
        End Property
    End Class

    ''' <summary>A parameter the user sets before writing the program (!Variable! in the files).</summary>
    Public Class UserParameter
        Public ReadOnly Property Name As String
        Public ReadOnly Property Group As String
        Public ReadOnly Property Visible As Boolean
        Public ReadOnly Property Variable As String
        Public Property Value As String
        ''' <summary>The value the parameter was read with, before any change of Value.</summary>
        Public ReadOnly Property DefaultValue As String
        Public ReadOnly Property Items As List(Of String)
        Public ReadOnly Property Unit As String
        Public ReadOnly Property Tag As String
        Public Sub New(ByVal Name As String, ByVal Group As String, ByVal Visible As Boolean, ByVal Variable As String, ByVal Value As String, ByVal Items As List(Of String), ByVal Unit As String, ByVal Tag As String)
            Me.Name = Name
            Me.Group = Group
            Me.Visible = Visible
            Me.Variable = Variable
            Me.Value = Value
            Me.DefaultValue = Value
            Me.Items = If(Items, New List(Of String))
            Me.Unit = Unit
            Me.Tag = Tag
        End Sub
    End Class

    Public Class UserParameterList
        Public ReadOnly Property UserParameters As New List(Of UserParameter)

        Private Function FindBy(ByVal Selector As Func(Of UserParameter, String), ByVal Text As String) As UserParameter
            Return UserParameters.FirstOrDefault(Function(p) Selector(p) = Text)
        End Function

        ''' <summary>The variable of the parameter with that name, or "" when there is none.</summary>
        Public Function GetVariableFromName(ByVal Name As String) As String
            Dim p As UserParameter = FindBy(Function(x) x.Name, Name)
            Return If(p Is Nothing, "", p.Variable)
        End Function

        Public Function GetTagFromName(ByVal Name As String) As String
            Dim p As UserParameter = FindBy(Function(x) x.Name, Name)
            Return If(p Is Nothing, "", p.Tag)
        End Function

        Public Function GetNameFromVariable(ByVal Variable As String) As String
            Dim p As UserParameter = FindBy(Function(x) x.Variable, Variable)
            Return If(p Is Nothing, "", p.Name)
        End Function

        Public Function GetNameFromTag(ByVal Tag As String) As String
            Dim p As UserParameter = FindBy(Function(x) x.Tag, Tag)
            Return If(p Is Nothing, "", p.Name)
        End Function

        ''' <summary>Value of the parameter with that name; setting an unknown name does nothing.</summary>
        Public Property Value(ByVal Name As String) As String
            Get
                Dim p As UserParameter = FindBy(Function(x) x.Name, Name)
                Return If(p Is Nothing, "", p.Value)
            End Get
            Set(ByVal value As String)
                Dim p As UserParameter = FindBy(Function(x) x.Name, Name)
                If p IsNot Nothing Then p.Value = value
            End Set
        End Property
    End Class
#End Region

#Region "Writing settings and results"
    ''' <summary>Where and how one toolpath is written.</summary>
    Friend Class ToolpathFileSettings
        Public Property FilesDirectory As String = ""
        Public Property NCToolPath As NcObjects.NCToolpath
        ''' <summary>Number of files the toolpath is split into, and the number of this one (from 1).</summary>
        Public Property Robot_NumberOfFiles As Integer = 1
        Public Property Robot_FileNumber As Integer = 1
        ''' <summary>CNC output: this toolpath starts, or ends, the program file.</summary>
        Public Property CNC_FileStart As Boolean = True
        Public Property CNC_FileEnd As Boolean = True
    End Class

    ''' <summary>One program file written for a toolpath, as the main file calls it.</summary>
    Friend Class SubToolpathResultObj
        Public Property ActualFileNameWithoutExtension As String = ""
        Public Property ActualExtension As String = ""
        ''' <summary>Name and extension joined as PRIPostProcessor.File joins them.</summary>
        Public ReadOnly Property ActualFileNameWithExtension As String
            Get
                Return ActualFileNameWithoutExtension & ActualExtension
            End Get
        End Property
        ''' <summary>Text of a user action printed in the main file instead of a program call.</summary>
        Public Property Action As String = ""
        Public Property Toolpath As NcObjects.NCToolpath
        Public Property Variables As New Dictionary(Of String, String)
        Public Property File As PRIPostProcessor.File
    End Class

    ''' <summary>The program being called while the main files are printed, and its neighbours.</summary>
    Friend Class PrintMainFilesArguments
        Public Property CurrentToolpath As NcObjects.NCToolpath
        Public Property PreviousToolpath As NcObjects.NCToolpath
        Public Property NextToolpath As NcObjects.NCToolpath
        Public Property HardCodedActionText As String = ""
        Public Property NCToolPathPrintedInMain As New List(Of SubToolpathResultObj)
        Public Property ActualFileNameWithoutExtension As String = ""
        Public Property ActualFileNameWithExtension As String = ""
        Public Property ActualExtension As String = ""
        Public Property PreviousFileNameWithoutExtension As String = ""
        Public Property PreviousFileNameWithExtension As String = ""
        Public Property PreviousFileExtension As String = ""
        Public Property NextFileNameWithoutExtension As String = ""
        Public Property NextFileNameWithExtension As String = ""
        Public Property NextFileExtension As String = ""
    End Class
#End Region

    Partial Public Class NcObjects
        Partial Public Class NCToolpath
            Public Enum enumFileType
                Toolpath
                Transition
                Home
            End Enum

            ''' <summary>A toolpath read from a recorded .robsim file; a missing file throws.</summary>
            Public Sub New(ByVal Name As String, ByVal RobSimFilePath As String, ByVal Origin As MathObjects.WorkplaneMatrix, ByVal Tool As NCTool, ByVal FileType As enumFileType)
                Me.New(Name, NcProgram.LoadPowerMILLPointList(RobSimFilePath, Origin, False), Origin, Tool, FileType)
                If oPoints Is Nothing Then Throw New IO.FileNotFoundException("NCToolpath -> simulation file not found: " & RobSimFilePath, RobSimFilePath)
                oRobSimFilePath = RobSimFilePath
            End Sub

            ''' <summary>A toolpath of points already loaded (a home move, for example).</summary>
            Public Sub New(ByVal Name As String, ByVal Points As PowerMILLSimuPointList, ByVal Origin As MathObjects.WorkplaneMatrix, ByVal Tool As NCTool, ByVal FileType As enumFileType)
                oName = Name
                oPoints = Points
                oOrigin = Origin
                oTool = Tool
                oFileType = FileType
                oRobSimFilePath = ""
            End Sub

            ''' <summary>A part of a toolpath: same name, origin, tool, fixture offset and type, other points.</summary>
            Public Sub New(ByVal ParentToolpath As NCToolpath, ByVal Points As PowerMILLSimuPointList)
                Me.New(ParentToolpath.Name, Points, ParentToolpath.OriginWorkplaneMatrix, ParentToolpath.Tool, ParentToolpath.FileType)
                oFixtureOffset = ParentToolpath.FixtureOffset
                oRobSimFilePath = ParentToolpath.RobSimFilePath
            End Sub

            Public ReadOnly Property RobSimFilePath As String
                Get
                    Return oRobSimFilePath
                End Get
            End Property
        End Class
    End Class

End Class
