' Loads a post-processor XML configuration and exposes its settings as typed properties. A few
' lists are parsed once in the constructor: files, point parameters, user parameters, variable
' formats, counters and substitution characters. Most other settings are read from the live XML
' each time they are accessed, so edits made through setters show up at once. The document sits in
' a Shared field, so the nested File and CoordinateTransform classes read whichever document the
' most recently built post processor loaded. File holds the text buffers for one configured output
' file and resolves command templates through fallback rules, and CoordinateTransform derives
' external-axis origins and vectors. WriteProgram stores a Settings object, optionally primes the
' PowerMILLAutomation channel, and then hands the object list to NcProgram.CreateFullProgram.
Imports System.Text
Public Class PRIPostProcessor
    ''' <summary>
    ''' Symbolic feedrate units returned by FeedrateUnit. The numeric values are fixed, so code that
    ''' stores or compares them as integers relies on 0 to 3 staying in this order.
    ''' </summary>
    Public Enum enumFeedrateUnit
        MeterPerSecond = 0
        MeterPerMinute = 1
        MillimeterPerSecond = 2
        MillimeterPerMinute = 3
    End Enum
    ''' <summary>
    ''' The values start at 1 so that ToString yields exactly "E1" to "E12". The default indexer
    ''' ValueIfExternalAxisDoNotExists uses those strings as attribute names on the MissingAxisValue
    ''' node, so renaming a member changes which attribute is read.
    ''' </summary>
    Public Enum enumExternalAxis
        E1 = 1
        E2 = 2
        E3 = 3
        E4 = 4
        E5 = 5
        E6 = 6
        E7 = 7
        E8 = 8
        E9 = 9
        E10 = 10
        E11 = 11
        E12 = 12
    End Enum
    ''' <summary>
    ''' Bundles everything WriteProgram needs for one run: the program name, output directory,
    ''' objects to post, a linked-motion flag and optional plugin services with their token.
    ''' WriteProgram keeps the instance, so PRIPostSettings reflects the settings of the latest run.
    ''' </summary>
    Public Class Settings
        ''' <summary>
        ''' The program name is only settable here. The "RobotProgram" initializer below is always
        ''' overwritten, including with Nothing if a caller passes Nothing.
        ''' </summary>
        Public Sub New(ByVal NCProgramName As String)
            Me.oProgramName = NCProgramName
        End Sub
        Private oProgramName As String = "RobotProgram"
        Public ReadOnly Property ProgramName As String
            Get
                Return oProgramName
            End Get
        End Property
        ''' <summary>
        ''' The Directory default is a fixed temp folder. The obsolete WriteProgram overload always
        ''' replaces it with its own argument.
        ''' </summary>
        Private oDirectory As String = "C:\Temp\"
        Public Property Directory As String
            Get
                Return oDirectory
            End Get
            Set(ByVal value As String)
                oDirectory = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Nothing, and the value is passed unchanged to NcProgram.CreateFullProgram. A
        ''' caller that never sets it hands Nothing downstream.
        ''' </summary>
        Private oNcObjectList As List(Of Object) = Nothing
        Public Property NcObjectList As List(Of Object)
            Get
                Return oNcObjectList
            End Get
            Set(ByVal value As List(Of Object))
                oNcObjectList = value
            End Set
        End Property
        Private oLinkedMotionA2A3 As Boolean
        Public Property LinkedMotionA2A3 As Boolean
            Get
                Return oLinkedMotionA2A3
            End Get
            Set(ByVal value As Boolean)
                oLinkedMotionA2A3 = value
            End Set
        End Property
        ''' <summary>
        ''' The services object and PowerMILLPluginToken work as a pair. WriteProgram only forwards
        ''' them to PowerMILLAutomation when the services object is set and the token is non-empty,
        ''' so setting just one of them has no effect there.
        ''' </summary>
        Private oPowerMILLPluginServices As PowerMILL.PluginServices = Nothing
        Public Property PowerMILLPluginServices As PowerMILL.PluginServices
            Get
                Return oPowerMILLPluginServices
            End Get
            Set(ByVal value As PowerMILL.PluginServices)
                oPowerMILLPluginServices = value
            End Set
        End Property
        Private oPowerMILLPluginToken As String = ""
        Public Property PowerMILLPluginToken As String
            Get
                Return oPowerMILLPluginToken
            End Get
            Set(ByVal value As String)
                oPowerMILLPluginToken = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Shared across every PRIPostProcessor instance and read by the nested File and
    ''' CoordinateTransform classes. Constructing a second post processor from another file
    ''' therefore redirects all earlier instances to the new document.
    ''' </summary>
    Private Shared oXML As XmlDOM
    Private oProgramName As String = ""
    Private oPostProcessorPath As String = ""
    Private oListOfFiles As List(Of File)
    Private oPointParameters As List(Of NcProgram.PointParameter)
    ''' <summary>
    ''' True only when the constructor found the file on disk. When False, the lists below stay at
    ''' their initial values (Nothing for files, point parameters, counters and substitution chars),
    ''' and property reads go against whatever document oXML already held.
    ''' </summary>
    Private oExists As Boolean = False
    Private oFixtureOffsetOutput As [Boolean] = False
    ''' <summary>
    ''' Pre-created so UserDefineParameters returns an empty list rather than Nothing on an instance
    ''' whose file was not found. The constructor replaces it when the file exists.
    ''' </summary>
    Private oUserDefineParameters As New NcProgram.UserParameterList
    Private oVariableFormatList As New NcProgram.VariableFormatList
    ''' <summary>
    ''' Left Nothing until the constructor runs GetListOfCounters, so Counters is Nothing for a
    ''' missing file.
    ''' </summary>
    Private oCounterList As NcProgram.CounterList
    Private oSubstitutionCharList As NcProgram.SubstitutionCharList
    ''' <summary>
    ''' Holds the per-run state (current tool, toolpath, file and so on) and is exposed as
    ''' GlobalProperties. One instance lives for the whole life of the post processor unless it is
    ''' replaced through the setter.
    ''' </summary>
    Private oGlobalProperties As New PRIGlobalProperties
    Private oCoordinateTransform As CoordinateTransform
    Private oPRIPostSettings As Settings = Nothing
    ''' <summary>
    ''' These events are Shared, so handlers attach to the class rather than to a particular
    ''' instance, and one subscription receives notifications from any post processor.
    ''' </summary>
    Friend Shared Event PostProcessingStarted(ByVal o As Object, ByVal e As PostprocessingStarted)
    Friend Shared Event PostProcessingInProgress(ByVal o As Object, ByVal e As PostprocessingProgress)
    Friend Shared Event PostProcessingFinished(ByVal o As Object, ByVal e As PostprocessingFinished)
    ''' <summary>
    ''' Loads and parses the configuration at PostProcessorFilePath. Construction does not fail on a
    ''' missing path; it leaves Exists False, so callers should check Exists before using the other
    ''' members.
    ''' </summary>
    Public Sub New(ByVal PostProcessorFilePath As String)
        If System.IO.File.Exists(PostProcessorFilePath) Then
            oPostProcessorPath = PostProcessorFilePath
            ' This must come before the list readers because each of them, and the Version
            ' property used by GetListOfFiles, reads from the Shared oXML.
            oXML = New XmlDOM(oPostProcessorPath)
            ' Parse errors split two ways: GetListOfUserDefineParameters and
            ' GetListOfVariableFormats rethrow, so a malformed user parameter or format aborts
            ' construction. GetListOfPointParameters swallows its errors and yields an empty list.
            oListOfFiles = GetListOfFiles()
            oPointParameters = GetListOfPointParameters()
            oUserDefineParameters = GetListOfUserDefineParameters
            oVariableFormatList = GetListOfVariableFormats()
            oCounterList = GetListOfCounters()
            oSubstitutionCharList = GetListOfSubstitutionChars()
            ' CoordinateTransform.Initialize reads the CoordinateTransform node of oXML and the
            ' axis data of GlobalVariables.oRobot. Both the document and that robot object have to
            ' be available at this point.
            oCoordinateTransform = New CoordinateTransform(New MathObjects.WorkplaneMatrix)
            ' Stays Nothing until WriteProgram stores a Settings object, so PRIPostSettings is
            ' Nothing before the first run.
            oPRIPostSettings = Nothing
            oExists = True
        Else
            ' oXML is not touched here, so a document loaded by an earlier instance stays in
            ' effect for this one.
            oExists = False
        End If
    End Sub
    ''' <summary>
    ''' Returns the Settings passed to the most recent WriteProgram call, or Nothing if WriteProgram
    ''' has not run yet.
    ''' </summary>
    Friend ReadOnly Property PRIPostSettings As Settings
        Get
            Return oPRIPostSettings
        End Get
    End Property
    ''' <summary>
    ''' Replacing the document here changes the Shared field. Every instance and every nested File
    ''' or CoordinateTransform sees the new XML, but the lists parsed in the constructor are not
    ''' rebuilt.
    ''' </summary>
    Public Property XMLFile As XmlDOM
        Get
            Return oXML
        End Get
        Set(ByVal value As XmlDOM)
            oXML = value
        End Set
    End Property
    Public Property PartPosition As Enumerators.PartPosition
        Get
            Try
                ' Both "HEAD" and "ROBOT" (in any case) map to Head. Any other value, or a missing
                ' Robot element or attribute caught below, maps to Table.
                If oXML.ReadAttribute("Robot", "Part").ToUpper(GlobalVariables._InvariantCulture) = "HEAD" OrElse oXML.ReadAttribute("Robot", "Part").ToUpper(GlobalVariables._InvariantCulture) = "ROBOT" Then
                    Return Enumerators.PartPosition.Head
                Else
                    Return Enumerators.PartPosition.Table
                End If
            Catch ex As Exception
                Return Enumerators.PartPosition.Table
            End Try
        End Get
        Set(ByVal value As Enumerators.PartPosition)
            ' The setter only ever writes "TABLE" or "HEAD", so a file that said "ROBOT" is
            ' normalised to "HEAD" once it is written back.
            If value = Enumerators.PartPosition.Table Then
                oXML.WriteAttribute("Robot", "Part", "TABLE")
            Else
                oXML.WriteAttribute("Robot", "Part", "HEAD")
            End If
        End Set
    End Property
    Public Property RobotManufacturer As RobotSimulation.emunRobotManufacturer
        Get
            Try
                ' The manufacturer text is turned into the enum by
                ' RobotSimulation.GetRobotManufacturerFromName. Any failure, including a missing
                ' attribute, goes back to the caller.
                Return RobotSimulation.GetRobotManufacturerFromName(oXML.ReadAttribute("Robot", "Manufacturer"))
            Catch ex As Exception
                Throw ex
            End Try
        End Get
        Set(ByVal value As RobotSimulation.emunRobotManufacturer)
            oXML.WriteAttribute("Robot", "Manufacturer", value.ToString)
        End Set
    End Property
    Public Property RobotOption As [String]
        Get
            Try
                ' Upper-cased on read with the invariant culture, so callers can compare against
                ' upper-case literals whatever case the file uses.
                Return oXML.ReadAttribute("Robot", "Option").ToUpper(GlobalVariables._InvariantCulture)
            Catch ex As Exception
                Throw ex
            End Try
        End Get
        Set(ByVal value As [String])
            ' Also upper-cased on write, keeping the stored value in the same form the getter
            ' returns.
            oXML.WriteAttribute("Robot", "Option", value.ToUpper(GlobalVariables._InvariantCulture))
        End Set
    End Property
    Public ReadOnly Property PostProcessorFilePath As String
        Get
            Return oPostProcessorPath
        End Get
    End Property
    Public Property MultiaxisCoordinateTransform As CoordinateTransform
        Get
            Return oCoordinateTransform
        End Get
        Set(ByVal value As CoordinateTransform)
            oCoordinateTransform = value
        End Set
    End Property
    Friend Property GlobalProperties As PRIGlobalProperties
        Get
            Return oGlobalProperties
        End Get
        Set(ByVal value As PRIGlobalProperties)
            oGlobalProperties = value
        End Set
    End Property
    Public ReadOnly Property Exists As Boolean
        Get
            Return oExists
        End Get
    End Property
    Public Property ProgramName As [String]
        Get
            ' Spaces become underscores on every read, e.g. "Part 1 Op" is returned as
            ' "Part_1_Op"; the raw value with spaces stays in the field.
            Return oProgramName.Replace(" ", "_")
        End Get
        Set(ByVal value As [String])
            oProgramName = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the Enabled attribute on ToolDefinition with CBool, so "True", "False" or numeric text
    ''' are accepted. A missing node, missing attribute or unparsable text all yield False.
    ''' </summary>
    Public ReadOnly Property AddToolDefinitions As Boolean
        Get
            Try
                Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/ToolDefinition").Attributes("Enabled").InnerText)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Same rules as AddToolDefinitions, applied to the FixtureOffsetDefinition node.
    ''' </summary>
    Public ReadOnly Property AddFixtureOffsetDefinitions As Boolean
        Get
            Try
                Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/FixtureOffsetDefinition").Attributes("Enabled").InnerText)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    ''' <summary>
    ''' A plain counter, not read from the XML. It starts at 0 and only changes through its setter.
    ''' </summary>
    Private oNumberOfTools As Integer = 0
    Public Property NumberOfTools As Integer
        Get
            Return oNumberOfTools
        End Get
        Set(ByVal value As Integer)
            oNumberOfTools = value
        End Set
    End Property
    Private oNumberOfFixtureOffsets As Integer = 0
    Public Property NumberOfFixtureOffsets As Integer
        Get
            Return oNumberOfFixtureOffsets
        End Get
        Set(ByVal value As Integer)
            oNumberOfFixtureOffsets = value
        End Set
    End Property
    ''' <summary>
    ''' Parsed from the UserParameters node at construction. HomeDefaultName reads the list through
    ''' GlobalVariables.oRobot.PostProcessor rather than through this property.
    ''' </summary>
    Public Property UserDefineParameters As NcProgram.UserParameterList
        Get
            Return oUserDefineParameters
        End Get
        Set(ByVal value As NcProgram.UserParameterList)
            oUserDefineParameters = value
        End Set
    End Property
    ''' <summary>
    ''' Built once in the constructor from the Counters node. It is an empty CounterList when the
    ''' node is absent, and Nothing only when the file did not exist.
    ''' </summary>
    Public ReadOnly Property Counters As NcProgram.CounterList
        Get
            Return oCounterList
        End Get
    End Property
    Public ReadOnly Property SubstitutionChars As NcProgram.SubstitutionCharList
        Get
            Return oSubstitutionCharList
        End Get
    End Property
    Public ReadOnly Property VariableFormat As NcProgram.VariableFormatList
        Get
            Return oVariableFormatList
        End Get
    End Property
    ''' <summary>
    ''' The list of valid point parameters. Entries whose name contains a space or a character not
    ''' allowed in file names were dropped during parsing.
    ''' </summary>
    Public ReadOnly Property PointParameters As List(Of NcProgram.PointParameter)
        Get
            Return oPointParameters
        End Get
    End Property
    ''' <summary>
    ''' The File objects built from the configuration's File elements, in document order. Home files
    ''' appear only when the Home node's GenerateProgram is true, and the value is Nothing when no
    ''' Files container was found.
    ''' </summary>
    Friend Property Files As List(Of File)
        Get
            Return oListOfFiles
        End Get
        Set(ByVal value As List(Of File))
            oListOfFiles = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True when the Files node or its attribute is missing, so transitions count as
    ''' toolpaths unless the file sets the attribute to false.
    ''' </summary>
    Friend ReadOnly Property ConciderTransitionsAsToolpath As Boolean
        Get
            Try
                Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Files").Attributes("ConciderTransitionAsToolpath").InnerText)
            Catch ex As Exception
                Return True
            End Try
        End Get
    End Property
    ''' <summary>
    ''' A nested list of File objects. It is not filled in this file and stays Nothing until
    ''' assigned through NCToolpathFileList.
    ''' </summary>
    Private oNCToolpathFileList As List(Of List(Of File))
    Friend Property NCToolpathFileList As List(Of List(Of File))
        Get
            Return oNCToolpathFileList
        End Get
        Set(ByVal value As List(Of List(Of File)))
            oNCToolpathFileList = value
        End Set
    End Property
    Public ReadOnly Property FeedrateUnit As enumFeedrateUnit
        Get
            ' Matching is case-insensitive, so "mm/min" and "MM/MIN" are the same; unknown text
            ' falls back to MillimeterPerMinute. There is no Try here, so a missing Feedrate node
            ' or Unit attribute raises.
            Select Case oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Feedrate").Attributes("Unit").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                Case "M/S" : Return enumFeedrateUnit.MeterPerSecond
                Case "MM/S" : Return enumFeedrateUnit.MillimeterPerSecond
                Case "MM/MIN" : Return enumFeedrateUnit.MillimeterPerMinute
                Case "M/MIN" : Return enumFeedrateUnit.MeterPerMinute
                Case Else : Return enumFeedrateUnit.MillimeterPerMinute
            End Select
        End Get
    End Property
    Public ReadOnly Property FeedrateDecimalPlaces As Integer
        Get
            ' Negative values are clamped to 0, e.g. "-2" gives 0 and "3" gives 3. A missing
            ' attribute or non-numeric text raises because nothing catches it.
            Dim iDecimalPlaces As Integer = CInt(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Feedrate").Attributes("DecimalPlaces").InnerText)
            If iDecimalPlaces > 0 Then Return iDecimalPlaces Else Return 0
        End Get
    End Property
    Public ReadOnly Property UseAvailableFeedrates As Boolean
        Get
            ' CBool accepts "True"/"False" or numeric text. A missing attribute raises to the
            ' caller.
            Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Feedrate").Attributes("UseAvailableFeedrates").InnerText)
        End Get
    End Property
    Public ReadOnly Property AvailableFeedrates As List(Of Double)
        Get
            ' The attribute is a pipe-separated list, e.g. "100|200,5||300". Empty or blank
            ' entries are skipped and commas become dots before parsing with GlobalVariables._nfi,
            ' giving 100, 200.5 and 300 when that format reads dots as the decimal mark.
            Dim splitted() As String = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Feedrate").Attributes("AvailableFeedrates").InnerText.Split("|"c)
            Dim toListData As New List(Of Double)
            For Each data As String In splitted
                ' An entry that is not a number raises out of the getter, so one bad value makes
                ' the whole list unreadable.
                If data.Trim <> "" Then toListData.Add(Convert.ToDouble(data.Replace(",", "."), GlobalVariables._nfi))
            Next
            Return toListData
        End Get
    End Property
    Public ReadOnly Property Version As Double
        Get
            Try
                ' Commas become dots before parsing, so "2,5" and "2.5" both give 2.5.
                Dim dVersion As Double = Convert.ToDouble(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PRIPost").Attributes("Version").InnerText.Replace(",", "."), GlobalVariables._nfi)
                ' Zero or negative versions become 2.1, and a missing PRIPost node or attribute
                ' does the same in the Catch. Because 2.1 is above 2, an unversioned file is
                ' treated as using the Files container layout.
                If dVersion > 0 Then Return dVersion Else Return 2.1
            Catch ex As Exception
                Return 2.1
            End Try
        End Get
    End Property
    Public ReadOnly Property VersionInString As String
        Get
            Try
                Dim dVersion As Double = Convert.ToDouble(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PRIPost").Attributes("Version").InnerText.Replace(",", "."), GlobalVariables._nfi)
                ' Returns the file's own text with only the comma replaced, e.g. "3,0" gives "3.0"
                ' rather than "3". It falls back to "2.1" under the same conditions as Version.
                If dVersion > 0 Then Return oXML.Xml.DocumentElement.SelectSingleNode("/Config/PRIPost").Attributes("Version").InnerText.Replace(",", ".") Else Return "2.1"
            Catch ex As Exception
                Return "2.1"
            End Try
        End Get
    End Property
    Public ReadOnly Property IsSplited As Boolean
        Get
            ' True exactly when SplitValue is positive, i.e. when a Points attribute greater than
            ' 0 exists on the Split node.
            If SplitValue > 0 Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property SplitValue As Integer
        Get
            Try
                ' A missing Split node, missing attribute or non-integer text all yield 0. Zero or
                ' negative counts also become 0, which turns splitting off.
                Dim iSplitPoint As Integer = CInt(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("Points").InnerText)
                If iSplitPoint > 0 Then Return iSplitPoint Else Return 0
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property
    Public ReadOnly Property IsRetractionMoveEnabled As Boolean
        Get
            ' Retraction moves are considered enabled whenever SplitRetractDistance is positive;
            ' no separate flag is read.
            If SplitRetractDistance > 0 Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property SplitRetractDistance As Double
        Get
            Try
                ' Math.Abs makes the sign irrelevant, e.g. "-15" gives 15. A result of 0, or any
                ' parsing failure, yields 0 and disables retraction.
                Dim dDistance As Double = Math.Abs(Convert.ToDouble(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("RetractDistance").InnerText.Replace(",", "."), GlobalVariables._nfi))
                If dDistance > 0 Then Return dDistance Else Return 0
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property
    Public ReadOnly Property SplitRetractFeedrate As Double
        Get
            Try
                Dim dRetractFeedrate As Double = Math.Abs(Convert.ToDouble(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("RetractFeedrate").InnerText.Replace(",", "."), GlobalVariables._nfi))
                ' 0 or an unreadable value falls back to 500. A negative value is made positive by
                ' Math.Abs first, so "-300" gives 300.
                If dRetractFeedrate > 0 Then Return dRetractFeedrate Else Return 500
            Catch ex As Exception
                Return 500
            End Try
        End Get
    End Property
    Public ReadOnly Property SplitPlungeFeedrate As Double
        Get
            Try
                ' Same rules as SplitRetractFeedrate applied to the PlungeFeedrate attribute,
                ' including the fallback to 500 for zero or unreadable input.
                Dim dRetractFeedrate As Double = Math.Abs(Convert.ToDouble(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("PlungeFeedrate").InnerText.Replace(",", "."), GlobalVariables._nfi))
                If dRetractFeedrate > 0 Then Return dRetractFeedrate Else Return 500
            Catch ex As Exception
                Return 500
            End Try
        End Get
    End Property
    Public ReadOnly Property SplitProgramIndexSeparator As String
        Get
            Try
                ' The text is returned verbatim, even when empty. Only a missing Split node or
                ' attribute falls back to "_".
                Return oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("ProgramIndexSeparator").InnerText
            Catch ex As Exception
                Return "_"
            End Try
        End Get
    End Property
    Public Property HomeEnabled As Boolean
        Get
            Try
                ' Missing node, attribute or unparsable text yields False, so home output is off
                ' unless the file sets it.
                Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Home").Attributes("Enabled").InnerText)
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            ' The setter writes "True" or "False" directly and has no Try, so the Home node and
            ' its Enabled attribute must already exist.
            oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Home").Attributes("Enabled").InnerText = value.ToString
        End Set
    End Property
    Public ReadOnly Property HomeGenerateProgram As Boolean
        Get
            Try
                ' GetListOfFiles reads the same attribute to decide whether Home-type files are
                ' kept, so this flag controls whether a Home File object exists at all.
                Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Home").Attributes("GenerateProgram").InnerText)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    Public ReadOnly Property HomeDefaultName As String
        Get
            Try
                ' Placeholders take the form !Variable!. With DefaultName "HOME_!CELL!" and a user
                ' parameter whose Variable is CELL, the token is replaced by
                ' NcProgram.GetFormatedVariable("CELL", value).
                Dim tempFileName As String = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Home").Attributes("DefaultName").InnerText
                ' The user parameters are taken from GlobalVariables.oRobot.PostProcessor, not
                ' from this instance, so the name depends on the globally active post processor.
                For Each param As NcProgram.UserParameter In GlobalVariables.oRobot.PostProcessor.UserDefineParameters.UserParameters
                    tempFileName = tempFileName.Replace("!" & param.Variable & "!", NcProgram.GetFormatedVariable(param.Variable, param.Value))
                Next
                ' Substitution characters are applied after the placeholders, so they also act on
                ' text produced from parameter values.
                tempFileName = Functions.ReplaceSubstituteCharacters(tempFileName)
                Return tempFileName
            Catch ex As Exception
                ' Any failure, including a missing Home node or a null global robot, yields the
                ' fixed name "HOME".
                Return "HOME"
            End Try
        End Get
    End Property
    Public ReadOnly Property HomeFeedrate As Double
        Get
            Try
                ' Absolute value of the Feedrate attribute. Zero or anything unreadable falls back
                ' to 5000.
                Dim dRetractFeedrate As Double = Math.Abs(Convert.ToDouble(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Home").Attributes("Feedrate").InnerText.Replace(",", "."), GlobalVariables._nfi))
                If dRetractFeedrate > 0 Then Return dRetractFeedrate Else Return 5000
            Catch ex As Exception
                Return 5000
            End Try
        End Get
    End Property
    Public Property UseIndexSeparatorEvenIfFileIsUnique As Boolean
        Get
            Try
                ' Read from the Split node even though the name mentions files. Missing data
                ' yields False.
                Return CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("UseSeparatorEvenIfFileIsUnique").InnerText)
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            ' No Try here, so the Split node and its attribute must exist before this setter is
            ' used.
            oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Split").Attributes("UseSeparatorEvenIfFileIsUnique").InnerText = value.ToString
        End Set
    End Property
    Default Public ReadOnly Property ValueIfExternalAxisDoNotExists(ByVal ExternalAxis As enumExternalAxis) As String
        Get
            Try
                ' The enum's ToString gives the attribute name, e.g. E3 reads the "E3" attribute.
                ' The text is returned unparsed, and "0" is used when the node or attribute is
                ' missing.
                Dim sValue As String = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/MissingAxisValue").Attributes(ExternalAxis.ToString).InnerText
                Return sValue
            Catch ex As Exception
                Return "0"
            End Try
        End Get
    End Property
    Public ReadOnly Property ToolDefinition As String
        Get
            ' Unlike FixtureOffsetDefinition below, there is no fallback, so a missing
            ' ToolDefinition node raises to the caller.
            Return oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/ToolDefinition").InnerText
        End Get
    End Property
    Public ReadOnly Property FixtureOffsetDefinition As String
        Get
            Try
                ' The inner text of the whole node is returned, including the text of any child
                ' elements. A missing node gives "".
                Return oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/FixtureOffsetDefinition").InnerText
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property IsUserDefinedActionEnabled As Boolean
        Get
            Try
                ' Defaults to True when the node or attribute is missing, so user-defined actions
                ' stay active unless explicitly disabled.
                Dim tempValue As Boolean = CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/UserDefinedAction").Attributes("Enabled").InnerText)
                Return tempValue
            Catch ex As Exception
                Return True
            End Try
        End Get
    End Property
    Public ReadOnly Property UserDefinedAction_Prefix As String
        Get
            Try
                ' The prefix text is returned only when the Prefix child's own Enabled is true. A
                ' missing child, a missing attribute or a false flag all give "".
                If CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/UserDefinedAction/Prefix").Attributes("Enabled").InnerText) Then
                    Return oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/UserDefinedAction/Prefix").InnerText
                End If
                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property UserDefinedAction_Suffix As String
        Get
            Try
                ' Mirrors UserDefinedAction_Prefix for the Suffix child.
                If CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/UserDefinedAction/Suffix").Attributes("Enabled").InnerText) Then
                    Return oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/UserDefinedAction/Suffix").InnerText
                End If
                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public Property OutputType As Enumerators.OutputType
        Get
            Try
                ' Only "ROBOT" and "CNC" are recognised (any case). Everything else, and a missing
                ' node, means Robot.
                Select Case oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Output").Attributes("Type").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                    Case "ROBOT" : Return Enumerators.OutputType.Robot
                    Case "CNC" : Return Enumerators.OutputType.CNC
                    Case Else : Return Enumerators.OutputType.Robot
                End Select
            Catch ex As Exception
                Return Enumerators.OutputType.Robot
            End Try
        End Get
        Set(value As Enumerators.OutputType)
            ' Writes the enum name, e.g. "CNC" or "Robot", which the getter's upper-case
            ' comparison reads back correctly. The node and attribute must exist because there is
            ' no Try.
            oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Output").Attributes("Type").InnerText = value.ToString
        End Set
    End Property
    Public Property FirstMoveType As Enumerators.FirstMoveType
        Get
            Try
                ' The three enum names, upper-cased, are the accepted spellings. Any other value
                ' or a missing attribute gives JointLinear.
                Select Case oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Output").Attributes("FirstMove").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                    Case "JOINTLINEAR" : Return Enumerators.FirstMoveType.JointLinear
                    Case "AXISLINEAR" : Return Enumerators.FirstMoveType.AxisLinear
                    Case "AXISJOINTLINEAR" : Return Enumerators.FirstMoveType.AxisJointLinear
                    Case Else : Return Enumerators.FirstMoveType.JointLinear
                End Select
            Catch ex As Exception
                Return Enumerators.FirstMoveType.JointLinear
            End Try
        End Get
        Set(value As Enumerators.FirstMoveType)
            ' Writing the enum name (e.g. "AxisJointLinear") round-trips through the getter's
            ' upper-case match.
            oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Output").Attributes("FirstMove").InnerText = value.ToString
        End Set
    End Property
    Public Property ArcsOutput As Boolean
        Get
            Try
                ' An enabled multi-axis coordinate transform forces arcs off regardless of the
                ' Arcs node, so the XML flag only matters while the transform is disabled.
                If MultiaxisCoordinateTransform.IsEnabled Then
                    Return False
                ElseIf CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("Enabled").InnerText) Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            ' Writes literal "True"/"False" and raises if the Arcs node or attribute is missing.
            ' Setting True still reads back False while the coordinate transform is enabled.
            If value Then
                oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("Enabled").InnerText = "True"
            Else
                oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("Enabled").InnerText = "False"
            End If
        End Set
    End Property
    Public Property ArcsOutput_AddArcMoveStartBetweenTwoConsecutivesArcs As Boolean
        Get
            Try
                ' Reads a flag on the Arcs node. Missing data gives False.
                If CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("AddArcMoveStartBetweenTwoConsecutivesArcs").InnerText) Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            If value Then
                oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("AddArcMoveStartBetweenTwoConsecutivesArcs").InnerText = "True"
            Else
                oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("AddArcMoveStartBetweenTwoConsecutivesArcs").InnerText = "False"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as the previous property, for the AddLinearMoveAfterArc attribute on the Arcs
    ''' node.
    ''' </summary>
    Public Property ArcsOutput_AddLinearMoveAfterArc As Boolean
        Get
            Try
                If CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("AddLinearMoveAfterArc").InnerText) Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            If value Then
                oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("AddLinearMoveAfterArc").InnerText = "True"
            Else
                oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Arcs").Attributes("AddLinearMoveAfterArc").InnerText = "False"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Builds one File per File element in the configuration. Its output becomes Files and drives
    ''' which output files exist.
    ''' </summary>
    Private Function GetListOfFiles() As List(Of File)
        Dim oFiles As New List(Of File)
        Dim oNodeFiles As Xml.XmlNode
        ' Versions above 2, including the 2.1 fallback, keep File elements inside
        ' PostProcessor/Files. Older files put them directly under PostProcessor. GetFileNode
        ' applies the same rule later, so the two must stay in step.
        If Version > 2 Then
            oNodeFiles = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Files")
        Else
            oNodeFiles = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor")
        End If

        ' Read separately from HomeGenerateProgram with the same fallback: a missing node or
        ' attribute means Home files are excluded.
        Dim bGenerateProgramForHomePosition As Boolean = False
        Try
            If CBool(oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Home").Attributes("GenerateProgram").InnerText) Then
                bGenerateProgramForHomePosition = True
            Else
                bGenerateProgramForHomePosition = False
            End If
        Catch ex As Exception
            bGenerateProgramForHomePosition = False
        End Try
        ' Returns Nothing rather than an empty list when the container is missing, so callers of
        ' Files must handle Nothing.
        If oNodeFiles Is Nothing Then
            Return Nothing
        End If
        If oNodeFiles.HasChildNodes Then
            For Each xmlNodeFile As Xml.XmlNode In oNodeFiles.ChildNodes
                ' Element names are compared case-insensitively, and comments or other elements
                ' are ignored.
                If xmlNodeFile.Name.ToUpper(GlobalVariables._InvariantCulture) = "FILE" Then
                    ' ID and Type are read without a guard, so a File element lacking either
                    ' attribute raises out of the constructor.
                    Dim sID As String = xmlNodeFile.Attributes("ID").InnerText
                    Dim sType As String = xmlNodeFile.Attributes("Type").InnerText
                    Dim bValid As Boolean = True
                    ' A blank ID is skipped because GetFileNode later finds the element by its ID.
                    If sID.Trim = "" Then bValid = False
                    ' A Home file is kept only when GenerateProgram is true. Duplicate IDs are not
                    ' filtered, and each becomes its own File object that resolves to the first
                    ' matching element.
                    If sType.ToUpper(GlobalVariables._InvariantCulture) = "HOME" Then
                        If Not bGenerateProgramForHomePosition Then bValid = False
                    End If
                    If bValid Then
                        Dim oFile As New File(sID)
                        oFiles.Add(oFile)
                    End If
                End If
            Next
        End If
        Return oFiles
    End Function
    ''' <summary>
    ''' Parses every non-comment child of /Config/PointParameters into a PointParameter. A missing
    ''' container gives an empty list, and any unguarded failure inside resets the whole result to
    ''' empty.
    ''' </summary>
    Private Function GetListOfPointParameters() As List(Of NcProgram.PointParameter)
        Dim oPointParameter As New List(Of NcProgram.PointParameter)
        Try
            Dim oNodePointParameters As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PointParameters")
            If oNodePointParameters Is Nothing Then
                Return oPointParameter
            End If
            If oNodePointParameters.HasChildNodes Then
                For Each xmlNodePointParameter As Xml.XmlNode In oNodePointParameters.ChildNodes
                    If xmlNodePointParameter.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then
                        ' Name, Variable, PrintPosition and Enabled are required. If any is
                        ' missing the resulting exception reaches the outer Catch, and every
                        ' parameter parsed so far is discarded.
                        Dim sPointParameterName As String = xmlNodePointParameter.Attributes("Name").InnerText
                        Dim sVariable As String = xmlNodePointParameter.Attributes("Variable").InnerText
                        Dim sInitValue As String = ""
                        ' InitValue, PowerMILLParameter and FilesID are optional and default to
                        ' "".
                        Try : sInitValue = xmlNodePointParameter.Attributes("InitValue").InnerText : Catch ex As Exception : sInitValue = "" : End Try
                        Dim sPowerMILLParameter As String = ""
                        Try : sPowerMILLParameter = xmlNodePointParameter.Attributes("PowerMILLParameter").InnerText : Catch ex As Exception : sPowerMILLParameter = "" : End Try
                        Dim sFilesID As String = ""
                        Try : sFilesID = xmlNodePointParameter.Attributes("FilesID").InnerText : Catch ex As Exception : sFilesID = "" : End Try
                        Dim bEnabled As NcProgram.PointParameter.enumPrintPosition
                        ' The element's inner text is run through NcProgram.ReplaceCommonVariables
                        ' before it is stored.
                        Dim sContent As String = NcProgram.ReplaceCommonVariables(xmlNodePointParameter.InnerText)
                        ' The variable bEnabled holds the print position. "AFTER" or "BEFORE" in
                        ' any case select those values, and anything else gives None.
                        If xmlNodePointParameter.Attributes("PrintPosition").InnerText.ToUpper(GlobalVariables._InvariantCulture) = "AFTER" Then
                            bEnabled = NcProgram.PointParameter.enumPrintPosition.After
                        ElseIf xmlNodePointParameter.Attributes("PrintPosition").InnerText.ToUpper(GlobalVariables._InvariantCulture) = "BEFORE" Then
                            bEnabled = NcProgram.PointParameter.enumPrintPosition.Before
                        Else
                            bEnabled = NcProgram.PointParameter.enumPrintPosition.None
                        End If
                        Dim sEnabled As Boolean
                        ' Only the text "TRUE" in any case enables the parameter; "1" or "yes"
                        ' leave it disabled.
                        If xmlNodePointParameter.Attributes("Enabled").InnerText.ToUpper(GlobalVariables._InvariantCulture) = "TRUE" Then
                            sEnabled = True
                        Else
                            sEnabled = False
                        End If
                        ' Mode defaults to Always. An explicit Mode attribute wins; only when
                        ' reading it throws (attribute absent) is the Modal attribute consulted.
                        Dim oMode As NcProgram.PointParameter.enumMode = NcProgram.PointParameter.enumMode.Always
                        Try
                            ' Unrecognised Mode text falls to Always without consulting Modal,
                            ' because Modal is read only on an exception.
                            Select Case xmlNodePointParameter.Attributes("Mode").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                                Case "ALWAYS" : oMode = NcProgram.PointParameter.enumMode.Always
                                Case "IFCHANGED" : oMode = NcProgram.PointParameter.enumMode.IfChanged
                                Case "IFAVAILABLE" : oMode = NcProgram.PointParameter.enumMode.IfAvailable
                                Case Else : oMode = NcProgram.PointParameter.enumMode.Always
                            End Select
                        Catch ex As Exception
                            Try
                                ' For older files, Modal="true" maps to IfChanged and any other
                                ' value to Always. If neither attribute exists the mode stays
                                ' Always.
                                If xmlNodePointParameter.Attributes("Modal").InnerText.ToUpper(GlobalVariables._InvariantCulture) = "TRUE" Then
                                    oMode = NcProgram.PointParameter.enumMode.IfChanged
                                Else
                                    oMode = NcProgram.PointParameter.enumMode.Always
                                End If
                            Catch ex1 As Exception
                                oMode = NcProgram.PointParameter.enumMode.Always
                            End Try
                        End Try
                        ' Names with a space or any character from Path.GetInvalidFileNameChars
                        ' are rejected, e.g. "Tool Number" or "A/B" are dropped while "ToolNumber"
                        ' is kept. The entry is skipped silently rather than failing the list.
                        Dim bHasInvalidCharacter As Boolean = False
                        If sPointParameterName.Contains(" ") Then
                            bHasInvalidCharacter = True
                        Else
                            For Each c As Char In System.IO.Path.GetInvalidFileNameChars
                                If sPointParameterName.Contains(c.ToString) Then
                                    bHasInvalidCharacter = True
                                    Exit For
                                End If
                            Next
                        End If
                        If bHasInvalidCharacter = False Then
                            Dim oNewPointParam As New NcProgram.PointParameter(sPointParameterName, sEnabled, sVariable, bEnabled, oMode, sInitValue, sPowerMILLParameter, sFilesID, sContent)
                            oPointParameter.Add(oNewPointParam)
                        End If
                    End If
                Next
            End If

        Catch ex As Exception : oPointParameter = New List(Of NcProgram.PointParameter) : End Try

        ' Returns the parsed list, or an empty one after the Catch above; the result is never
        ' Nothing.
        Return oPointParameter
    End Function
    ''' <summary>
    ''' Reads Find/Replace pairs from SubstitutionChars. A missing container gives an empty
    ''' SubstitutionCharList instead of Nothing.
    ''' </summary>
    Private Function GetListOfSubstitutionChars() As NcProgram.SubstitutionCharList
        Dim oSubstitutionCharList As New List(Of NcProgram.SubstitutionChar)
        Dim iIndex As Integer = 0
        Dim oNodeSubstitutionChars As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/SubstitutionChars")
        If oNodeSubstitutionChars Is Nothing Then
            Return New NcProgram.SubstitutionCharList(oSubstitutionCharList)
        End If
        If oNodeSubstitutionChars.HasChildNodes Then
            For Each xmlNodeSubstitutionChar As Xml.XmlNode In oNodeSubstitutionChars.ChildNodes
                ' Comments are skipped, but every other child counts regardless of its element
                ' name.
                If xmlNodeSubstitutionChar.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then
                    Dim sFind As String
                    Dim sReplace As String
                    ' Missing Find or Replace attributes become "", so an incomplete entry still
                    ' produces a pair.
                    Try : sFind = xmlNodeSubstitutionChar.Attributes("Find").InnerText : Catch ex As Exception : sFind = "" : End Try
                    Try : sReplace = xmlNodeSubstitutionChar.Attributes("Replace").InnerText : Catch ex As Exception : sReplace = "" : End Try
                    Dim oNewCounter As New NcProgram.SubstitutionChar(sFind, sReplace)
                    oSubstitutionCharList.Add(oNewCounter)
                End If
            Next
        End If
        Return New NcProgram.SubstitutionCharList(oSubstitutionCharList)
    End Function
    ''' <summary>
    ''' Parses the Counters node into Counter objects with per-attribute defaults. Only a missing
    ''' container short-circuits to an empty list.
    ''' </summary>
    Private Function GetListOfCounters() As NcProgram.CounterList
        Dim oListOfCounters As New List(Of NcProgram.Counter)
        Dim iIndex As Integer = 0
        Dim oNodeCounters As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Counters")
        If oNodeCounters Is Nothing Then
            Return New NcProgram.CounterList(oListOfCounters)
        End If
        If oNodeCounters.HasChildNodes Then
            For Each xmlNodeCounter As Xml.XmlNode In oNodeCounters.ChildNodes
                If xmlNodeCounter.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then
                    Dim dStartValue As Double
                    Dim iIncrement As Double
                    Dim iWordLength As Integer
                    Dim iVisibility As NcProgram.Counter.enumVisibility
                    ' A counter without a usable Index takes the previous index plus one. iIndex
                    ' starts at 0, so the first such counter gets 1, and after an explicit
                    ' Index="5" the next unindexed counter gets 6.
                    Try : iIndex = CInt(xmlNodeCounter.Attributes("Index").InnerText) : Catch ex As Exception : iIndex += 1 : End Try
                    ' StartValue defaults to 0 and Increment defaults to 1. Both accept a comma as
                    ' the decimal mark because it is turned into a dot first.
                    Try : dStartValue = Convert.ToDouble(xmlNodeCounter.Attributes("StartValue").InnerText.Replace(",", "."), GlobalVariables._nfi) : Catch ex As Exception : dStartValue = 0 : End Try
                    Try : iIncrement = Convert.ToDouble(xmlNodeCounter.Attributes("Increment").InnerText.Replace(",", "."), GlobalVariables._nfi) : Catch ex As Exception : iIncrement = 1 : End Try
                    ' WordLength defaults to 0 when missing or non-integer.
                    Try : iWordLength = CInt(xmlNodeCounter.Attributes("WordLength").InnerText) : Catch ex As Exception : iWordLength = 0 : End Try
                    Try
                        ' "LOCAL" and "FILE" in any case pick those visibilities. Any other text,
                        ' or a missing attribute, gives IsGlobal.
                        If xmlNodeCounter.Attributes("Visibility").InnerText.ToUpper(GlobalVariables._InvariantCulture) = "LOCAL" Then
                            iVisibility = NcProgram.Counter.enumVisibility.IsLocal
                        ElseIf xmlNodeCounter.Attributes("Visibility").InnerText.ToUpper(GlobalVariables._InvariantCulture) = "FILE" Then
                            iVisibility = NcProgram.Counter.enumVisibility.IsFile
                        Else
                            iVisibility = NcProgram.Counter.enumVisibility.IsGlobal
                        End If
                    Catch ex As Exception : iVisibility = NcProgram.Counter.enumVisibility.IsGlobal : End Try
                    Dim oNewCounter As New NcProgram.Counter(iIndex, dStartValue, iIncrement, iWordLength, iVisibility)
                    oListOfCounters.Add(oNewCounter)
                End If
            Next
        End If
        Return New NcProgram.CounterList(oListOfCounters)
    End Function
    ''' <summary>
    ''' Parses the Formats node into VariableFormat entries. A missing container leaves the list
    ''' empty via Exit Try, and any other failure is rethrown to the constructor.
    ''' </summary>
    Private Function GetListOfVariableFormats() As NcProgram.VariableFormatList
        Dim oVariableFormatList As New NcProgram.VariableFormatList
        Try
            Dim oNodeFormats As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Formats")
            If oNodeFormats Is Nothing Then
                Exit Try
            End If
            If oNodeFormats.HasChildNodes Then
                For Each xmlNodeFormat As Xml.XmlNode In oNodeFormats.ChildNodes
                    If xmlNodeFormat.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then
                        Dim sVariable As String
                        Dim iDecimalPlaces As Integer
                        Dim bTrailing As Boolean
                        Dim iWordLenght As Integer
                        Dim dblScale As Double
                        Try : sVariable = xmlNodeFormat.Attributes("Variable").InnerText : Catch ex As Exception : sVariable = "" : End Try
                        ' The defaults are DecimalPlaces 4, TrailingZeros False, WordLength 0 and
                        ' ScaleFactor 1.0, and a missing Variable becomes "". Each attribute is
                        ' guarded separately, so one bad attribute does not discard the format.
                        Try : iDecimalPlaces = CInt(xmlNodeFormat.Attributes("DecimalPlaces").InnerText) : Catch ex As Exception : iDecimalPlaces = 4 : End Try
                        Try : bTrailing = CBool(xmlNodeFormat.Attributes("TrailingZeros").InnerText) : Catch ex As Exception : bTrailing = False : End Try
                        Try : iWordLenght = CInt(xmlNodeFormat.Attributes("WordLength").InnerText) : Catch ex As Exception : iWordLenght = 0 : End Try
                        ' Commas become dots before parsing, so "0,001" and "0.001" give the same
                        ' scale.
                        Try : dblScale = Convert.ToDouble(xmlNodeFormat.Attributes("ScaleFactor").InnerText.Replace(",", "."), GlobalVariables._nfi) : Catch ex As Exception : dblScale = 1.0 : End Try
                        Dim oNewVariableFormat As New NcProgram.VariableFormat(sVariable, iDecimalPlaces, bTrailing, iWordLenght, dblScale)
                        oVariableFormatList.VariableFormats.Add(oNewVariableFormat)
                    End If
                Next
            End If
        Catch ex As Exception
            ' The rethrow propagates out of the constructor.
            Throw ex
        End Try
        Return oVariableFormatList
    End Function
    ''' <summary>
    ''' Parses the UserParameters node. A missing node gives an empty list, while a missing required
    ''' attribute raises out of the constructor through the rethrow.
    ''' </summary>
    Private Function GetListOfUserDefineParameters() As NcProgram.UserParameterList
        Dim oUserParameterList As New NcProgram.UserParameterList
        Try
            Dim oNodeFormats As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/UserParameters")
            If oNodeFormats Is Nothing Then
                Exit Try
            End If
            If oNodeFormats.HasChildNodes Then
                For Each xmlNodeFormat As Xml.XmlNode In oNodeFormats.ChildNodes
                    If xmlNodeFormat.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then
                        ' Name, Group, Visible, Variable, Value, Unit and Tag have no defaults;
                        ' any of them missing makes Attributes(...) Nothing and the InnerText
                        ' access throws.
                        Dim sName As String = xmlNodeFormat.Attributes("Name").InnerText
                        Dim sGroup As String = xmlNodeFormat.Attributes("Group").InnerText
                        Dim sVisible As Boolean = CBool(xmlNodeFormat.Attributes("Visible").InnerText)
                        Dim sVariable As String = xmlNodeFormat.Attributes("Variable").InnerText
                        Dim sValue As String = xmlNodeFormat.Attributes("Value").InnerText
                        Dim sUnit As String = xmlNodeFormat.Attributes("Unit").InnerText
                        Dim sTag As String = xmlNodeFormat.Attributes("Tag").InnerText
                        Dim sItems As New List(Of String)
                        ' Items is the only optional attribute. It is split on "|", so "A|B|C"
                        ' gives three entries; an empty attribute gives one empty string rather
                        ' than no items.
                        If xmlNodeFormat.Attributes("Items") IsNot Nothing Then
                            For Each param As String In xmlNodeFormat.Attributes("Items").InnerText.Split("|"c)
                                sItems.Add(param)
                            Next
                        End If
                        Dim oNewUserParameter As New NcProgram.UserParameter(sName, sGroup, sVisible, sVariable, sValue, sItems, sUnit, sTag)
                        oUserParameterList.UserParameters.Add(oNewUserParameter)
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return oUserParameterList
    End Function
    ''' <summary>
    ''' Runs one post-processing pass with the given settings and returns whatever
    ''' NcProgram.CreateFullProgram reports.
    ''' </summary>
    Public Function WriteProgram(ByVal PRIPostProcessorSettings As Settings) As Boolean
        ' Stored first so that code reached from CreateFullProgram can read the current settings
        ' through PRIPostSettings.
        oPRIPostSettings = PRIPostProcessorSettings
        ' PowerMILLAutomation is configured only when both the services object and a non-empty
        ' token are present. Otherwise it keeps whatever it held from earlier runs.
        If PRIPostProcessorSettings.PowerMILLPluginServices IsNot Nothing AndAlso PRIPostProcessorSettings.PowerMILLPluginToken <> "" Then
            PowerMILLAutomation.PowerMILLPluginServices = PRIPostProcessorSettings.PowerMILLPluginServices
            PowerMILLAutomation.PowerMILLPluginToken = PRIPostProcessorSettings.PowerMILLPluginToken
            ' These macro commands are queued rather than run at once. Message dialogs are
            ' switched off while the integer parameter PRIMacroCodeEvaluationCheck is created,
            ' then message and error dialogs are switched back on and echo/tracing is turned off.
            PowerMILLAutomation.Execute("DIALOGS MESSAGE OFF", PowerMILLAutomation.ExecutionType.QueueCommand)
            PowerMILLAutomation.Execute("EDIT PAR CREATE INT 'PRIMacroCodeEvaluationCheck'", PowerMILLAutomation.ExecutionType.QueueCommand)
            PowerMILLAutomation.Execute("DIALOGS MESSAGE ON", PowerMILLAutomation.ExecutionType.QueueCommand)
            PowerMILLAutomation.Execute("DIALOGS ERROR ON", PowerMILLAutomation.ExecutionType.QueueCommand)
            PowerMILLAutomation.Execute("ECHO OFF DCPDEBUG UNTRACE COMMAND ACCEPT", PowerMILLAutomation.ExecutionType.QueueCommand)
        End If
        ' The global stop flag is cleared before starting, so a stop left set by an earlier run
        ' does not end this one immediately.
        GlobalVariables.StopPostprocessing = False
        Dim bOK As Boolean = False
        ' The settings object itself is not passed on; only its name, directory and object list
        ' reach CreateFullProgram.
        bOK = NcProgram.CreateFullProgram(PRIPostProcessorSettings.ProgramName, PRIPostProcessorSettings.Directory, PRIPostProcessorSettings.NcObjectList)
        ' A full collection is forced after the run, before the result is returned.
        GC.Collect()
        Return bOK
    End Function
    <System.Obsolete("")>
    Public Function WriteProgram(ByVal ProgramName As String, ByVal Directory As String, ByVal NcObjectList As List(Of Object)) As Boolean
        ' The obsolete overload wraps its arguments in a Settings with no plugin services, so the
        ' PowerMILLAutomation setup in the main overload is skipped.
        Dim oPostSettings As New Settings(ProgramName)
        oPostSettings.Directory = Directory
        oPostSettings.NcObjectList = NcObjectList
        Return WriteProgram(oPostSettings)
    End Function
    ''' <summary>
    ''' One output file described by a File element. It carries the text buffers being filled for it
    ''' and resolves its command templates from the XML each time they are requested, looking the
    ''' element up by ID.
    ''' </summary>
    Friend Class File
        ''' <summary>
        ''' The copy constructor builds new StringBuilders from the source's text, so later appends
        ''' to either object do not affect the other. Extension is read from the XML through the
        ''' source's property, not from a private field.
        ''' </summary>
        Public Sub New(ByVal oFile As File)
            Me.sID = oFile.sID
            Me.sTextFileBuffer = New StringBuilder(oFile.FileBuffer.ToString)
            Me.sTextFileBufferPD1 = New StringBuilder(oFile.FileBufferPD1.ToString)
            Me.sTextFileBufferPD2 = New StringBuilder(oFile.FileBufferPD2.ToString)
            Me.sTextFileBufferPD3 = New StringBuilder(oFile.FileBufferPD3.ToString)
            Me.sActualFilePath = oFile.ActualFilePath
            Me.sActualNameWithoutExtension = oFile.ActualNameWithoutExtension
            Me.sActualExtension = oFile.ActualExtension
            Me.sExtension = oFile.Extension
            Me.sSplitProgramName = oFile.SplitProgramName
        End Sub
        ''' <summary>
        ''' Starts with four empty buffers and no path. ActualFilePath must be set before
        ''' PrintToHardDisk is called.
        ''' </summary>
        Public Sub New(ByVal ID As String)
            Me.sID = ID
            Me.sTextFileBuffer = New StringBuilder
            Me.sTextFileBufferPD1 = New StringBuilder
            Me.sTextFileBufferPD2 = New StringBuilder
            Me.sTextFileBufferPD3 = New StringBuilder
        End Sub
        Private sID As String = ""
        Private sActualFilePath As String = ""
        Private sTextFileBuffer As StringBuilder
        Private sTextFileBufferPD1 As StringBuilder
        Private sTextFileBufferPD2 As StringBuilder
        Private sTextFileBufferPD3 As StringBuilder
        Private sSplitProgramName As String = ""
        Private sActualNameWithoutExtension As String = ""
        Private sActualExtension As String = ""
        Private sExtension As String = ""

        Public Property ActualFilePath As String
            Get
                Return sActualFilePath
            End Get
            Set(ByVal value As String)
                sActualFilePath = value
            End Set
        End Property
        Public ReadOnly Property ID As String
            Get
                Return sID
            End Get
        End Property
        ''' <summary>
        ''' Writes the main buffer to ActualFilePath and then empties all four buffers, so the same
        ''' object can collect the next program, e.g. the next piece of a split toolpath.
        ''' </summary>
        Public Sub PrintToHardDisk()
            ' A missing path is an error that names the file ID, rather than a silent skip.
            If sActualFilePath = "" Then
                Throw New Exception("File.PrintToHardDisk -> FilePath not set: " & sID)
            End If
            ' When AllowEmptyLines is false, runs of blank lines are collapsed. Each Replace makes
            ' one left-to-right pass, e.g. six newlines become three after the first pass, stay
            ' three through the next two, then become one.
            If Not AllowEmptyLines Then
                sTextFileBuffer = sTextFileBuffer.Replace(Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine, Environment.NewLine)
                sTextFileBuffer = sTextFileBuffer.Replace(Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine, Environment.NewLine)
                sTextFileBuffer = sTextFileBuffer.Replace(Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine, Environment.NewLine)
                sTextFileBuffer = sTextFileBuffer.Replace(Environment.NewLine & Environment.NewLine & Environment.NewLine, Environment.NewLine)
                ' The final pass collapses any remaining pairs, but a long run can still leave
                ' more than one newline, because each pass halves rather than fully removes it.
                sTextFileBuffer = sTextFileBuffer.Replace(Environment.NewLine & Environment.NewLine, Environment.NewLine)
            End If

            ' The target directory is created when missing, so callers only have to supply a path.
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(sActualFilePath)) Then System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(sActualFilePath))
            ' Only the file name has its spaces replaced. With "out dir\main prog.src" the file
            ' becomes "main_prog.src" inside the unchanged "out dir".
            Dim fileName As String = System.IO.Path.GetFileName(sActualFilePath).Replace(" ", "_")
            Dim directoryName As String = System.IO.Path.GetDirectoryName(sActualFilePath)
            ' The adjusted path is stored back, so callers reading ActualFilePath afterwards get
            ' the name actually written.
            sActualFilePath = System.IO.Path.Combine(directoryName, fileName)
            ' Append is False, so an existing file at the path is overwritten.
            Dim sw As New System.IO.StreamWriter(sActualFilePath, False)
            sw.Write(sTextFileBuffer)
            sw.Close()

            ' All four buffers are discarded here, including the three PD buffers that were not
            ' written, so anything still in them is lost.
            sTextFileBuffer = New StringBuilder
            sTextFileBufferPD1 = New StringBuilder
            sTextFileBufferPD2 = New StringBuilder
            sTextFileBufferPD3 = New StringBuilder
        End Sub

        ''' <summary>
        ''' The main output text. PrintToHardDisk writes only this buffer, and the setter may
        ''' replace the builder outright.
        ''' </summary>
        Public Property FileBuffer As StringBuilder
            Get
                Return sTextFileBuffer
            End Get
            Set(ByVal value As StringBuilder)
                sTextFileBuffer = value
            End Set
        End Property
        ''' <summary>
        ''' The first of three auxiliary buffers. PrintToHardDisk clears them but never writes them
        ''' itself.
        ''' </summary>
        Public Property FileBufferPD1 As StringBuilder
            Get
                Return sTextFileBufferPD1
            End Get
            Set(ByVal value As StringBuilder)
                sTextFileBufferPD1 = value
            End Set
        End Property
        Public Property FileBufferPD2 As StringBuilder
            Get
                Return sTextFileBufferPD2
            End Get
            Set(ByVal value As StringBuilder)
                sTextFileBufferPD2 = value
            End Set
        End Property
        Public Property FileBufferPD3 As StringBuilder
            Get
                Return sTextFileBufferPD3
            End Get
            Set(ByVal value As StringBuilder)
                sTextFileBufferPD3 = value
            End Set
        End Property
        ''' <summary>
        ''' File roles parsed from the Type attribute by the Type property.
        ''' </summary>
        Public Enum enumFileType
            MainProgram = 0
            ToolpathMainProgram = 1
            Toolpath = 2
            Transition = 3
            Home = 4
        End Enum
        Public Enum enumUserDefineAction
            Prefix = 0
            Suffix = 1
        End Enum
        Public ReadOnly Property Type As enumFileType
            Get
                ' Matching ignores case. Unknown text falls back to Toolpath, but a missing File
                ' element or Type attribute raises because there is no Try.
                Select Case GetFileNode.Attributes("Type").InnerText.ToUpper
                    Case "MAIN" : Return enumFileType.MainProgram
                    Case "TOOLPATHMAIN" : Return enumFileType.ToolpathMainProgram
                    Case "TOOLPATH" : Return enumFileType.Toolpath
                    Case "TRANSITION" : Return enumFileType.Transition
                    Case "HOME" : Return enumFileType.Home
                    Case Else : Return enumFileType.Toolpath
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Names for the three point and three axis definition slots. The numeric values 0 to 5
        ''' have no link to the enumCommand values of the same names.
        ''' </summary>
        Public Enum enumPointDefinitionType
            PointDefinition1 = 0
            PointDefinition2 = 1
            PointDefinition3 = 2
            AxisDefinition1 = 3
            AxisDefinition2 = 4
            AxisDefinition3 = 5
        End Enum
        ''' <summary>
        ''' A name set by other code for the current piece of a split program. It is copied by the
        ''' copy constructor and starts as "".
        ''' </summary>
        Public Property SplitProgramName As String
            Get
                Return sSplitProgramName
            End Get
            Set(ByVal value As String)
                sSplitProgramName = value
            End Set
        End Property
        Public Property ActualNameWithoutExtension As String
            Get
                Return sActualNameWithoutExtension
            End Get
            Set(ByVal value As String)
                sActualNameWithoutExtension = value
            End Set
        End Property
        ''' <summary>
        ''' A plain concatenation, so ActualExtension must include its own leading dot if one is
        ''' wanted.
        ''' </summary>
        Public ReadOnly Property ActualNameWithExtension As String
            Get
                Return ActualNameWithoutExtension & ActualExtension
            End Get
        End Property
        ''' <summary>
        ''' The FileName attribute of this file's element, or "" when it is missing.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Try
                    Return GetFileNode.Attributes("FileName").InnerText
                Catch ex As Exception
                    Return ""
                End Try
            End Get
        End Property
        Public Property ActualExtension As String
            Get
                Return sActualExtension
            End Get
            Set(ByVal value As String)
                sActualExtension = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to True when the attribute is missing, so blank lines are kept unless the file
        ''' disables them.
        ''' </summary>
        Public Property AllowEmptyLines As Boolean
            Get
                Try
                    Return CBool(GetFileNode.Attributes("AllowEmptyLines").InnerText)
                Catch ex As Exception
                    Return True
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' The setter needs the attribute to exist already; on a missing element or
                ' attribute it raises.
                GetFileNode.Attributes("AllowEmptyLines").InnerText = value.ToString
            End Set
        End Property
        ''' <summary>
        ''' The configured Extension attribute as written in the XML, separate from ActualExtension,
        ''' which other code sets.
        ''' </summary>
        Public ReadOnly Property Extension As String
            Get
                Try
                    Return GetFileNode.Attributes("Extension").InnerText
                Catch ex As Exception
                    Return ""
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Reads the PrintInMain flag, defaulting to False when it is absent.
        ''' </summary>
        Public ReadOnly Property PrintInMain As Boolean
            Get
                Try
                    Return CBool(GetFileNode.Attributes("PrintInMain").InnerText)
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Only MainProgram files can include user-defined actions. For them the flag defaults to
        ''' True, and for every other type the result is False whatever the XML says.
        ''' </summary>
        Public ReadOnly Property IncludeUserDefinedAction As Boolean
            Get
                If Type = enumFileType.MainProgram Then
                    Try
                        Return CBool(GetFileNode.Attributes("IncludeUserDefinedAction").InnerText)
                    Catch ex As Exception
                        Return True
                    End Try
                Else
                    Return False
                End If
            End Get
        End Property
        ''' <summary>
        ''' Reads CreateInSubFolder, defaulting to False.
        ''' </summary>
        Public ReadOnly Property CreateInSubFolder As Boolean
            Get
                Try
                    Return CBool(GetFileNode.Attributes("CreateInSubFolder").InnerText)
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Forward slashes become backslashes, e.g. "sub/dir" gives "sub\dir". A missing attribute
        ''' gives "".
        ''' </summary>
        Public ReadOnly Property Folder As String
            Get
                Try
                    Return GetFileNode.Attributes("Folder").InnerText.Replace("/", "\")
                Catch ex As Exception
                    Return ""
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Each name is used verbatim as a child element name under the File element, through
        ''' ToString in the lookups below. Renaming a member changes which XML element it reads.
        ''' </summary>
        Public Enum enumCommand
            Unknown
            Content
            SubProgramCallFirst
            SubProgramCall
            SubProgramCallSingle
            SubProgramCallLast
            NCEntityCall
            ProgramStart
            ProgramStartSplit
            ToolpathStart
            ToolChangeFirst
            ToolChange
            FixtureOffsetChangeFirst
            FixtureOffsetChange
            LinearMove
            JointMove
            AxisMove
            ArcMoveStart
            ArcMoveMid
            ArcMoveEnd
            SplitRetractionMoveRetractStart
            SplitRetractionMoveRetractEnd
            SplitRetractionMovePlungeStart
            SplitRetractionMovePlungeEnd
            PointDefinition1Start
            PointDefinition1
            AxisDefinition1
            PointDefinition1End
            PointDefinition2Start
            PointDefinition2
            AxisDefinition2
            PointDefinition2End
            PointDefinition3Start
            PointDefinition3
            AxisDefinition3
            PointDefinition3End
            ToolpathPointFirst
            PlungeMoveStart
            PlungeMoveEnd
            LeadInMoveStart
            LinearMoveStart
            LinearMoveEnd
            LeadOutMoveEnd
            RapidMoveStart
            RapidFeedMoveStart
            ToolpathPointLast
            CycleLinkMoveStart
            CyclePlungeMoveStart
            CycleRapidMoveStart
            CycleOutputMoveStart
            CycleLinkMoveEnd
            CyclePlungeMoveEnd
            CycleRapidMoveEnd
            CycleOutputMoveEnd
            FeedrateSet
            ConfigurationSet
            SpindleSpeedChange
            ToolpathEnd
            ProgramEndSplit
            ProgramEnd
        End Enum
        ''' <summary>
        ''' Resolves the template for a command on this file, applying fallbacks: split start/end
        ''' fall back to the plain start/end, the first tool or fixture-offset change falls back to
        ''' the general one, and sub-program calls depend on the configuration version.
        ''' </summary>
        Default Public ReadOnly Property GetCommand(ByVal Command As enumCommand, ByVal CurrentMoveType As Integer, Optional ByVal FileType As NcProgram.NcObjects.NCToolpath.enumFileType = NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath) As CommandValue
            Get
                ' For sub-program calls, Version comes from GlobalVariables.oRobot.PostProcessor
                ' rather than from this file's own document.
                If Command = enumCommand.SubProgramCallFirst Or Command = enumCommand.SubProgramCallLast Or Command = enumCommand.SubProgramCallSingle Then
                    If GlobalVariables.oRobot.PostProcessor.Version > 2 Then
                        ' Above version 2, sub-program calls are chosen by FileType through
                        ' GetCommandValueAllSubProgramCall, with its own fallback to
                        ' SubProgramCall.
                        Return GetCommandValueAllSubProgramCall(Command, FileType)
                    Else
                        If IsCommandEnabled(Command) Then
                            Return GetCommandValue(Command)
                        Else
                            ' In the older layout a disabled First, Last or Single call falls back
                            ' to SubProgramCall through this same property, which returns "" if
                            ' that is disabled too.
                            Return Me.GetCommand(enumCommand.SubProgramCall, CurrentMoveType, FileType)
                        End If
                    End If
                ElseIf Command = enumCommand.SubProgramCall Then
                    If GlobalVariables.oRobot.PostProcessor.Version > 2 Then
                        Return GetCommandValueAllSubProgramCall(Command, FileType)
                    Else
                        If IsCommandEnabled(Command) Then
                            Return GetCommandValue(Command)
                        Else
                            Return New CommandValue("")
                        End If
                    End If
                ElseIf Command = enumCommand.ProgramStartSplit Then
                    ' ProgramStartSplit uses its own element when enabled, otherwise ProgramStart,
                    ' otherwise "". A split program therefore always gets some start text whenever
                    ' ProgramStart is enabled.
                    If IsCommandEnabled(Command) Then
                        Return GetCommandValue(Command)
                    Else
                        If IsCommandEnabled(enumCommand.ProgramStart) Then
                            Return GetCommandValue(enumCommand.ProgramStart)
                        Else
                            Return New CommandValue("")
                        End If
                    End If
                ElseIf Command = enumCommand.ProgramEndSplit Then
                    ' The mirror of the ProgramStartSplit rule: ProgramEndSplit, then ProgramEnd,
                    ' then "".
                    If IsCommandEnabled(Command) Then
                        Return GetCommandValue(Command)
                    Else
                        If IsCommandEnabled(enumCommand.ProgramEnd) Then
                            Return GetCommandValue(enumCommand.ProgramEnd)
                        Else
                            Return New CommandValue("")
                        End If
                    End If
                ElseIf Command = enumCommand.ToolChangeFirst Then
                    ' The first tool change uses ToolChangeFirst when enabled, else the ordinary
                    ' ToolChange text, else "".
                    If IsCommandEnabled(Command) Then
                        Return GetCommandValue(Command)
                    Else
                        If IsCommandEnabled(enumCommand.ToolChange) Then
                            Return GetCommandValue(enumCommand.ToolChange)
                        Else
                            Return New CommandValue("")
                        End If
                    End If
                ElseIf Command = enumCommand.FixtureOffsetChangeFirst Then
                    ' Same fallback as tool changes, for fixture offsets.
                    If IsCommandEnabled(Command) Then
                        Return GetCommandValue(Command)
                    Else
                        If IsCommandEnabled(enumCommand.FixtureOffsetChange) Then
                            Return GetCommandValue(enumCommand.FixtureOffsetChange)
                        Else
                            Return New CommandValue("")
                        End If
                    End If
                ElseIf Command = enumCommand.LinearMove Then
                    ' LinearMove skips the Enabled check (IsCommandEnabled treats it as always on)
                    ' and picks a template by CurrentMoveType, with the untyped element as
                    ' fallback.
                    Return GetCommandValue(Command, CurrentMoveType)
                Else
                    ' Any other command is either its enabled template or an empty CommandValue.
                    ' An empty result does not mean the command is absent.
                    If IsCommandEnabled(Command) Then
                        Return GetCommandValue(Command)
                    Else
                        Return New CommandValue("")
                    End If
                End If
            End Get
        End Property
        ''' <summary>
        ''' Rescans the XML on every call, so changes made through setters are seen immediately.
        ''' Every property of this class that reads the XML goes through here.
        ''' </summary>
        Private Function GetFileNode() As Xml.XmlNode
            Dim oNodeFiles As Xml.XmlNode
            ' Uses the same version split as GetListOfFiles, so an element is found under the same
            ' container it was listed from.
            If GlobalVariables.oRobot.PostProcessor.Version > 2 Then
                oNodeFiles = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/Files")
            Else
                oNodeFiles = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor")
            End If
            If oNodeFiles Is Nothing Then
                Return Nothing
            End If
            If oNodeFiles.HasChildNodes Then
                For Each oNode As Xml.XmlNode In oNodeFiles.ChildNodes
                    ' Element names are compared ignoring case, but IDs must match exactly. The
                    ' first element with this ID wins, and Nothing is returned when none matches.
                    If oNode.Name.ToUpper = "FILE" Then
                        If oNode.Attributes("ID").InnerText = sID Then
                            Return oNode
                        End If
                    End If
                Next
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Reports whether a command element exists and is enabled for this file.
        ''' </summary>
        Public Function IsCommandEnabled(ByVal PPCommand As enumCommand) As Boolean
            ' The three basic move types always count as enabled, whether or not they have
            ' elements.
            If PPCommand = enumCommand.LinearMove Or PPCommand = enumCommand.JointMove Or PPCommand = enumCommand.AxisMove Then
                Return True
            End If
            Try
                ' A missing element means disabled. A present element with a missing or unparsable
                ' Enabled attribute throws and ends in the Catch as enabled.
                If GetFileNode().SelectSingleNode(PPCommand.ToString) IsNot Nothing Then
                    Dim bReturn As Boolean = CBool(GetFileNode().SelectSingleNode(PPCommand.ToString).Attributes("Enabled").InnerText)
                    Return bReturn
                Else
                    Return False
                End If
            Catch ex As Exception
                ' This also covers a File element that cannot be found at all: GetFileNode returns
                ' Nothing, the call throws, and every command is reported as enabled.
                Return True
            End Try
        End Function
        ''' <summary>
        ''' Decides whether configuration data is added to a given move or definition. A disabled
        ''' command never includes it.
        ''' </summary>
        Public Function IsConfigurationSetIncluded(ByVal PPCommand As enumCommand) As Boolean
            If Not IsCommandEnabled(PPCommand) Then Return False
            ' Versions below 3 use the older attributes. A 2.5 file therefore uses the Files
            ' container (version above 2) but these older attribute names.
            If GlobalVariables.oRobot.PostProcessor.Version < 3 Then
                ' In the older scheme joint and linear moves share the single IncludeInMoves flag
                ' on ConfigurationSet, defaulting to True when it is absent.
                If PPCommand = enumCommand.JointMove Or PPCommand = enumCommand.LinearMove Then
                    Try
                        Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInMoves").InnerText)
                    Catch ex As Exception
                        Return True
                    End Try
                ElseIf PPCommand = enumCommand.PointDefinition1 Or PPCommand = enumCommand.PointDefinition2 Or PPCommand = enumCommand.PointDefinition3 _
                        Or PPCommand = enumCommand.AxisDefinition1 Or PPCommand = enumCommand.AxisDefinition2 Or PPCommand = enumCommand.AxisDefinition3 Then
                    ' Point and axis definitions carry their own IncludeConfigurationSet attribute
                    ' and default to False. Every other command gets False.
                    Try
                        Return CBool(GetFileNode().SelectSingleNode(PPCommand.ToString).Attributes("IncludeConfigurationSet").InnerText)
                    Catch ex As Exception
                        Return False
                    End Try
                Else
                    Return False
                End If
            Else
                ' From version 3 each command has its own IncludeIn... attribute on
                ' ConfigurationSet, and any missing piece gives False. Arc moves can only be
                ' configured in this scheme.
                Try
                    Select Case PPCommand
                        Case enumCommand.LinearMove : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInLinearMove").InnerText)
                        Case enumCommand.JointMove : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInJointMove").InnerText)
                        Case enumCommand.ArcMoveStart : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInArcMoveStart").InnerText)
                        Case enumCommand.ArcMoveMid : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInArcMoveMid").InnerText)
                        Case enumCommand.ArcMoveEnd : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInArcMoveEnd").InnerText)
                        Case enumCommand.PointDefinition1 : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInPointDefinition1").InnerText)
                        Case enumCommand.PointDefinition2 : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInPointDefinition2").InnerText)
                        Case enumCommand.PointDefinition3 : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInPointDefinition3").InnerText)
                        Case enumCommand.AxisDefinition1 : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInAxisDefinition1").InnerText)
                        Case enumCommand.AxisDefinition2 : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInAxisDefinition2").InnerText)
                        Case enumCommand.AxisDefinition3 : Return CBool(GetFileNode().SelectSingleNode("ConfigurationSet").Attributes("IncludeInAxisDefinition3").InnerText)
                        Case Else : Return False
                    End Select
                Catch ex As Exception
                    Return False
                End Try
            End If
        End Function
        ''' <summary>
        ''' A template's text paired with how it is to be interpreted. The one-argument constructor
        ''' marks plain text.
        ''' </summary>
        Friend Class CommandValue
            Public Sub New(ByVal Text As String)
                Me.oText = Text
                Me.oLanguageType = enumLanguageType.Text
            End Sub
            Public Sub New(ByVal Text As String, ByVal LanguageType As enumLanguageType)
                Me.oText = Text
                Me.oLanguageType = LanguageType
            End Sub
            Private oText As String = ""
            Private oLanguageType As enumLanguageType = enumLanguageType.Text
            Public ReadOnly Property Text As String
                Get
                    Return oText
                End Get
            End Property
            Public ReadOnly Property LanguageType As enumLanguageType
                Get
                    Return oLanguageType
                End Get
            End Property
            Public Enum enumLanguageType
                Text = 0
                Macro = 1
                VB = 2
            End Enum
        End Class
        ''' <summary>
        ''' Case-insensitive mapping: "macro" or "PowerMILLMacro" give Macro, "vb" or "VB.NET" give
        ''' VB, and anything else, including "", gives Text.
        ''' </summary>
        Private Function GetLanguageTypeFromString(ByVal Language As String) As CommandValue.enumLanguageType
            Select Case Language.ToUpper(GlobalVariables._InvariantCulture)
                Case "MACRO", "POWERMILLMACRO" : Return CommandValue.enumLanguageType.Macro
                Case "VB", "VB.NET" : Return CommandValue.enumLanguageType.VB
                Case Else : Return CommandValue.enumLanguageType.Text
            End Select
        End Function
        ''' <summary>
        ''' Returns the text and language of a command's element, or an empty Text value when the
        ''' element or the File element is missing.
        ''' </summary>
        Private Function GetCommandValue(ByVal PPCommand As enumCommand) As CommandValue
            Dim CommandNode As Xml.XmlNode = Nothing
            ' LinearMove may have several elements. This branch picks the first one without a
            ' MoveType, or with a blank one, so a typed variant placed earlier is not taken as the
            ' default.
            If PPCommand = enumCommand.LinearMove Then
                Try
                    ' Enumerating an XmlNode walks its children. If the File element is missing
                    ' the loop throws and CommandNode stays Nothing.
                    For Each oNode As Xml.XmlNode In GetFileNode()
                        If oNode.Name.ToUpper(GlobalVariables._InvariantCulture) = PPCommand.ToString.ToUpper(GlobalVariables._InvariantCulture) Then
                            ' The name comparison here ignores case, while the SelectSingleNode
                            ' path below matches element names exactly.
                            If oNode.Attributes("MoveType") Is Nothing OrElse oNode.Attributes("MoveType").InnerText.Trim = "" Then
                                CommandNode = oNode
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception
                    CommandNode = Nothing
                End Try
            Else
                Try
                    ' SelectSingleNode returns the first element with this exact name, so
                    ' duplicates after it are ignored.
                    CommandNode = GetFileNode().SelectSingleNode(PPCommand.ToString)
                Catch ex As Exception
                    CommandNode = Nothing
                End Try
            End If
            If CommandNode IsNot Nothing Then
                Dim sText As String = CommandNode.InnerText
                Dim sLanguageType As CommandValue.enumLanguageType
                ' A missing Language attribute means plain text.
                If CommandNode.Attributes("Language") IsNot Nothing Then
                    Dim sLanguage As String = CommandNode.Attributes("Language").InnerText
                    sLanguageType = GetLanguageTypeFromString(sLanguage)
                Else
                    sLanguageType = CommandValue.enumLanguageType.Text
                End If
                Return New CommandValue(sText, sLanguageType)
            Else
                Return New CommandValue("")
            End If
        End Function
        ''' <summary>
        ''' Picks the LinearMove template whose MoveType list contains MoveTypeRetriction, falling
        ''' back to the untyped template.
        ''' </summary>
        Private Function GetCommandValue(ByVal PPCommand As enumCommand, ByVal MoveTypeRetriction As Integer) As CommandValue
            Try
                Dim sText As String = ""
                Dim sCurrentText As String = ""
                Dim sLanguageType As CommandValue.enumLanguageType = CommandValue.enumLanguageType.Text
                Dim oFileNode As Xml.XmlNode = GetFileNode()
                ' Returns Nothing rather than an empty CommandValue when the File element is
                ' missing, so callers of the LinearMove path must handle Nothing.
                If oFileNode Is Nothing Then Return Nothing
                If oFileNode.HasChildNodes Then
                    Dim bTypeFound As Boolean = False
                    For Each oNode As Xml.XmlNode In oFileNode.ChildNodes
                        If oNode.Name.ToUpper(GlobalVariables._InvariantCulture) = PPCommand.ToString.ToUpper(GlobalVariables._InvariantCulture) Then
                            ' Only elements with a non-blank MoveType take part here; untyped
                            ' elements are left for the fallback.
                            If oNode.Attributes("MoveType") IsNot Nothing AndAlso oNode.Attributes("MoveType").InnerText.Trim <> "" Then
                                ' MoveType is a pipe-separated list of integers, e.g. "1|3"
                                ' matches move types 1 and 3. A non-numeric entry makes CInt
                                ' throw, and the outer Catch returns an empty template.
                                For Each v As String In oNode.Attributes("MoveType").InnerText.Split("|"c)
                                    If CInt(v) = MoveTypeRetriction Then
                                        sCurrentText = oNode.InnerText
                                        If oNode.Attributes("Language") IsNot Nothing Then
                                            Dim sLanguage As String = oNode.Attributes("Language").InnerText
                                            sLanguageType = GetLanguageTypeFromString(sLanguage)
                                        Else
                                            sLanguageType = CommandValue.enumLanguageType.Text
                                        End If
                                        ' The loop keeps scanning after a match, so when two typed
                                        ' elements cover the same move type, the later one in the
                                        ' file wins.
                                        bTypeFound = True
                                    End If
                                Next
                            End If
                        End If
                    Next
                    ' With <LinearMove MoveType="1|2">A</LinearMove> followed by
                    ' <LinearMove>B</LinearMove>, move type 2 gives A and move type 5 gives B
                    ' through the fallback.
                    If bTypeFound Then
                        Return New CommandValue(sCurrentText, sLanguageType)
                    Else
                        Return GetCommandValue(PPCommand)
                    End If
                Else
                    Return New CommandValue("")
                End If
            Catch ex As Exception
                Return New CommandValue("")
            End Try
        End Function
        ''' <summary>
        ''' Version 3-style sub-program call lookup keyed by FileType: first an element whose
        ''' FileType matches, then a generic one without a FileType.
        ''' </summary>
        Private Function GetCommandValueAllSubProgramCall(ByVal PPCommand As enumCommand, ByVal FileType As NcProgram.NcObjects.NCToolpath.enumFileType) As CommandValue
            Try
                Dim sFileType As String = ""
                ' Toolpath, Home and Transition map to fixed upper-case names. Any other file type
                ' uses its enum name upper-cased.
                If FileType = NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath Then
                    sFileType = "TOOLPATH"
                ElseIf FileType = NcProgram.NcObjects.NCToolpath.enumFileType.Home Then
                    sFileType = "HOME"
                ElseIf FileType = NcProgram.NcObjects.NCToolpath.enumFileType.Transition Then
                    sFileType = "TRANSITION"
                Else
                    ' The comparison against the attribute is upper-case on both sides, so
                    ' "toolpath" in the XML matches too.
                    sFileType = FileType.ToString.ToUpper(GlobalVariables._InvariantCulture)
                End If

                Dim bTypeFound As Boolean = False
                Dim sCurrentText As String = ""
                Dim sCurrentMoveType As String = ""

                Dim oFileNode As Xml.XmlNode = GetFileNode()
                If oFileNode Is Nothing Then Return Nothing
                If oFileNode.HasChildNodes Then
                    ' First pass: the first element whose FileType matches decides the result.
                    ' Elements without a FileType throw inside the Try and are passed over
                    ' silently.
                    For Each oNode As Xml.XmlNode In oFileNode.ChildNodes
                        If oNode.Name.ToUpper(GlobalVariables._InvariantCulture) = PPCommand.ToString.ToUpper(GlobalVariables._InvariantCulture) Then
                            Try
                                Dim ssFileType As String = oNode.Attributes("FileType").InnerText
                                If ssFileType.ToUpper(GlobalVariables._InvariantCulture) = sFileType Then
                                    Dim bEnabled As Boolean = True
                                    ' A missing or unreadable Enabled counts as enabled.
                                    Try : bEnabled = CBool(oNode.Attributes("Enabled").InnerText) : Catch ex As Exception : bEnabled = True : End Try
                                    If bEnabled Then
                                        Dim sText = oNode.InnerText
                                        Dim sLanguageType As CommandValue.enumLanguageType
                                        If oNode.Attributes("Language") IsNot Nothing Then
                                            Dim sLanguage As String = oNode.Attributes("Language").InnerText
                                            sLanguageType = GetLanguageTypeFromString(sLanguage)
                                        Else
                                            sLanguageType = CommandValue.enumLanguageType.Text
                                        End If
                                        Return New CommandValue(sText, sLanguageType)
                                    Else
                                        ' A matching but disabled element gives "" at once;
                                        ' neither the generic pass nor SubProgramCall is tried.
                                        Return New CommandValue("")
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                    ' Second pass: generic elements only. An element with a different, non-empty
                    ' FileType is skipped, and an empty FileType is handled here.
                    For Each oNode As Xml.XmlNode In oFileNode.ChildNodes
                        If oNode.Name.ToUpper(GlobalVariables._InvariantCulture) = PPCommand.ToString.ToUpper(GlobalVariables._InvariantCulture) Then
                            Try
                                ' An element without a FileType attribute throws on this line and
                                ' is handled by the Catch below in the same way as an empty one.
                                If oNode.Attributes("FileType").InnerText = "" Then
                                    Dim bEnabled As Boolean = True
                                    Try : bEnabled = CBool(oNode.Attributes("Enabled").InnerText) : Catch ex As Exception : bEnabled = True : End Try
                                    If bEnabled Then
                                        Dim sText = oNode.InnerText
                                        Dim sLanguageType As CommandValue.enumLanguageType
                                        If oNode.Attributes("Language") IsNot Nothing Then
                                            Dim sLanguage As String = oNode.Attributes("Language").InnerText
                                            sLanguageType = GetLanguageTypeFromString(sLanguage)
                                        Else
                                            sLanguageType = CommandValue.enumLanguageType.Text
                                        End If
                                        Return New CommandValue(sText, sLanguageType)
                                    Else
                                        ' A disabled generic First, Last or Single call falls back
                                        ' to SubProgramCall for the same file type. For example,
                                        ' for a Home file whose only SubProgramCallFirst is a
                                        ' disabled generic one, the SubProgramCall template for
                                        ' Home is used.
                                        If PPCommand = enumCommand.SubProgramCallFirst Or PPCommand = enumCommand.SubProgramCallLast Or PPCommand = enumCommand.SubProgramCallSingle Then
                                            Return GetCommandValueAllSubProgramCall(enumCommand.SubProgramCall, FileType)
                                        Else
                                            Return New CommandValue("")
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                ' This branch handles elements with no FileType attribute. It
                                ' repeats the enable check and the fallback of the branch above,
                                ' so both spellings of a generic element behave alike.
                                Dim bEnabled As Boolean = True
                                Try
                                    Try : bEnabled = CBool(oNode.Attributes("Enabled").InnerText) : Catch ex1 As Exception : bEnabled = True : End Try
                                Catch ex1 As Exception
                                    bEnabled = False
                                End Try
                                If bEnabled Then
                                    Dim sText = oNode.InnerText
                                    Dim sLanguageType As CommandValue.enumLanguageType
                                    If oNode.Attributes("Language") IsNot Nothing Then
                                        Dim sLanguage As String = oNode.Attributes("Language").InnerText
                                        sLanguageType = GetLanguageTypeFromString(sLanguage)
                                    Else
                                        sLanguageType = CommandValue.enumLanguageType.Text
                                    End If
                                    Return New CommandValue(sText, sLanguageType)
                                Else
                                    If PPCommand = enumCommand.SubProgramCallFirst Or PPCommand = enumCommand.SubProgramCallLast Or PPCommand = enumCommand.SubProgramCallSingle Then
                                        Return GetCommandValueAllSubProgramCall(enumCommand.SubProgramCall, FileType)
                                    Else
                                        Return New CommandValue("")
                                    End If
                                End If
                            End Try
                        End If
                    Next
                End If
                ' Reached when no element of the requested name exists, or when the File element
                ' has no children.
                Return New CommandValue("")
            Catch ex As Exception
                Return New CommandValue("")
            End Try
        End Function
    End Class
    ''' <summary>
    ''' Holds the external-axis settings of the CoordinateTransform node: whether each axis is
    ''' enabled, its direction and its coordinate mode, and an origin point and direction vector per
    ''' axis in the table attach point frame.
    ''' </summary>
    Public Class CoordinateTransform
        ''' <summary>
        ''' Initialize does all the work, reading from the Shared document and from
        ''' GlobalVariables.oRobot.
        ''' </summary>
        Public Sub New(ByVal OriginWorkplaneMatrix As MathObjects.WorkplaneMatrix)
            Initialize(OriginWorkplaneMatrix)
        End Sub
        ''' <summary>
        ''' First reads the global Enabled flag and TransformOrder. TransformOrder is a property
        ''' passed ByRef, so VB copies its current value in and writes the result back through the
        ''' setter, which also updates TransformOrderMode. Each existing axis is then loaded in
        ''' turn.
        ''' </summary>
        Friend Sub Initialize(ByVal OriginWorkplaneMatrix As MathObjects.WorkplaneMatrix)
            ' Get coordinate transform data and vectors of supported axis to the table attach point matrix
            GetCoordinateTranformData(Me.oIsEnabled, Me.TransformOrder)
            ' Axes the robot does not have are skipped, so their fields keep their previous values
            ' (the initial defaults on first use).
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                ' Fills the local variables from this axis's child element. If the
                ' CoordinateTransform node has no children, nothing is written and the locals keep
                ' their default values.
                GetCoordinateTranformAxisData(Enumerators.Joint.E1, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE1Enabled = bEnabled
                oE1Direction = DirectionEnu
                oE1CoordinateMode = CoordinateModeEnu
                ' In automatic mode the origin and vector come from the robot model rather than
                ' from the XML coordinates.
                If oE1CoordinateMode = Enumerators.Mode.Automatic Then
                    ' The origin is shifted so the table attach point becomes zero. With the
                    ' attach point at (1000, 0, 500) and the axis origin at (1500, 200, 500), this
                    ' gives (500, 200, 0) before rotation.
                    oE1Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).AxisOrigin.X
                    oE1Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).AxisOrigin.Y
                    oE1Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).AxisOrigin.Z
                    ' The shifted origin is then rotated into the attach point's frame; an
                    ' identity frame leaves it unchanged.
                    oE1Origin = TransformPointInTableAttachPointMatrix(E1Origin)
                    oE1Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).AxisVector.X
                    oE1Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).AxisVector.Y
                    oE1Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E1).AxisVector.Z
                    ' The axis vector is rotated but not shifted, since a direction has no
                    ' position.
                    oE1Vector = TransformVectorInTableAttachPointMatrix(E1Vector)
                Else
                    ' In manual mode X, Y, Z and I, J, K from the XML are used as given, with no
                    ' shift or rotation.
                    oE1Origin.X = oX
                    oE1Origin.Y = oY
                    oE1Origin.Z = oZ
                    oE1Vector.X = oI
                    oE1Vector.Y = oJ
                    oE1Vector.Z = oK
                End If
            End If
            ' E2 through E12 repeat the E1 steps with their own joint and fields.
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E2, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE2Enabled = bEnabled
                oE2Direction = DirectionEnu
                oE2CoordinateMode = CoordinateModeEnu
                If oE2CoordinateMode = Enumerators.Mode.Automatic Then
                    oE2Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).AxisOrigin.X
                    oE2Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).AxisOrigin.Y
                    oE2Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).AxisOrigin.Z
                    oE2Origin = TransformPointInTableAttachPointMatrix(E2Origin)
                    oE2Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).AxisVector.X
                    oE2Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).AxisVector.Y
                    oE2Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E2).AxisVector.Z
                    oE2Vector = TransformVectorInTableAttachPointMatrix(E2Vector)
                Else
                    oE2Origin.X = oX
                    oE2Origin.Y = oY
                    oE2Origin.Z = oZ
                    oE2Vector.X = oI
                    oE2Vector.Y = oJ
                    oE2Vector.Z = oK
                End If
            End If
            ' E3 follows the same steps as E1.
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E3, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE3Enabled = bEnabled
                oE3Direction = DirectionEnu
                oE3CoordinateMode = CoordinateModeEnu
                If oE3CoordinateMode = Enumerators.Mode.Automatic Then
                    oE3Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).AxisOrigin.X
                    oE3Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).AxisOrigin.Y
                    oE3Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).AxisOrigin.Z
                    oE3Origin = TransformPointInTableAttachPointMatrix(E3Origin)
                    oE3Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).AxisVector.X
                    oE3Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).AxisVector.Y
                    oE3Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E3).AxisVector.Z
                    oE3Vector = TransformVectorInTableAttachPointMatrix(E3Vector)
                Else
                    oE3Origin.X = oX
                    oE3Origin.Y = oY
                    oE3Origin.Z = oZ
                    oE3Vector.X = oI
                    oE3Vector.Y = oJ
                    oE3Vector.Z = oK
                End If
            End If
            ' E4 follows the same steps as E1.
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E4, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE4Enabled = bEnabled
                oE4Direction = DirectionEnu
                oE4CoordinateMode = CoordinateModeEnu
                If oE4CoordinateMode = Enumerators.Mode.Automatic Then
                    oE4Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).AxisOrigin.X
                    oE4Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).AxisOrigin.Y
                    oE4Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).AxisOrigin.Z
                    oE4Origin = TransformPointInTableAttachPointMatrix(E4Origin)
                    oE4Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).AxisVector.X
                    oE4Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).AxisVector.Y
                    oE4Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E4).AxisVector.Z
                    oE4Vector = TransformVectorInTableAttachPointMatrix(E4Vector)
                Else
                    oE4Origin.X = oX
                    oE4Origin.Y = oY
                    oE4Origin.Z = oZ
                    oE4Vector.X = oI
                    oE4Vector.Y = oJ
                    oE4Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E5, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE5Enabled = bEnabled
                oE5Direction = DirectionEnu
                oE5CoordinateMode = CoordinateModeEnu
                If oE5CoordinateMode = Enumerators.Mode.Automatic Then
                    oE5Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).AxisOrigin.X
                    oE5Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).AxisOrigin.Y
                    oE5Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).AxisOrigin.Z
                    oE5Origin = TransformPointInTableAttachPointMatrix(E5Origin)
                    oE5Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).AxisVector.X
                    oE5Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).AxisVector.Y
                    oE5Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E5).AxisVector.Z
                    oE5Vector = TransformVectorInTableAttachPointMatrix(E5Vector)
                Else
                    oE5Origin.X = oX
                    oE5Origin.Y = oY
                    oE5Origin.Z = oZ
                    oE5Vector.X = oI
                    oE5Vector.Y = oJ
                    oE5Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E6, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE6Enabled = bEnabled
                oE6Direction = DirectionEnu
                oE6CoordinateMode = CoordinateModeEnu
                If oE6CoordinateMode = Enumerators.Mode.Automatic Then
                    oE6Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).AxisOrigin.X
                    oE6Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).AxisOrigin.Y
                    oE6Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).AxisOrigin.Z
                    oE6Origin = TransformPointInTableAttachPointMatrix(E6Origin)
                    oE6Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).AxisVector.X
                    oE6Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).AxisVector.Y
                    oE6Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E6).AxisVector.Z
                    oE6Vector = TransformVectorInTableAttachPointMatrix(E6Vector)
                Else
                    oE6Origin.X = oX
                    oE6Origin.Y = oY
                    oE6Origin.Z = oZ
                    oE6Vector.X = oI
                    oE6Vector.Y = oJ
                    oE6Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E7, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE7Enabled = bEnabled
                oE7Direction = DirectionEnu
                oE7CoordinateMode = CoordinateModeEnu
                If oE7CoordinateMode = Enumerators.Mode.Automatic Then
                    oE7Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).AxisOrigin.X
                    oE7Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).AxisOrigin.Y
                    oE7Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).AxisOrigin.Z
                    oE7Origin = TransformPointInTableAttachPointMatrix(E7Origin)
                    oE7Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).AxisVector.X
                    oE7Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).AxisVector.Y
                    oE7Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E7).AxisVector.Z
                    oE7Vector = TransformVectorInTableAttachPointMatrix(E7Vector)
                Else
                    oE7Origin.X = oX
                    oE7Origin.Y = oY
                    oE7Origin.Z = oZ
                    oE7Vector.X = oI
                    oE7Vector.Y = oJ
                    oE7Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E8, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE8Enabled = bEnabled
                oE8Direction = DirectionEnu
                oE8CoordinateMode = CoordinateModeEnu
                If oE8CoordinateMode = Enumerators.Mode.Automatic Then
                    oE8Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).AxisOrigin.X
                    oE8Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).AxisOrigin.Y
                    oE8Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).AxisOrigin.Z
                    oE8Origin = TransformPointInTableAttachPointMatrix(E8Origin)
                    oE8Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).AxisVector.X
                    oE8Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).AxisVector.Y
                    oE8Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E8).AxisVector.Z
                    oE8Vector = TransformVectorInTableAttachPointMatrix(E8Vector)
                Else
                    oE8Origin.X = oX
                    oE8Origin.Y = oY
                    oE8Origin.Z = oZ
                    oE8Vector.X = oI
                    oE8Vector.Y = oJ
                    oE8Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E9, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE9Enabled = bEnabled
                oE9Direction = DirectionEnu
                oE9CoordinateMode = CoordinateModeEnu
                If oE9CoordinateMode = Enumerators.Mode.Automatic Then
                    oE9Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).AxisOrigin.X
                    oE9Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).AxisOrigin.Y
                    oE9Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).AxisOrigin.Z
                    oE9Origin = TransformPointInTableAttachPointMatrix(E9Origin)
                    oE9Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).AxisVector.X
                    oE9Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).AxisVector.Y
                    oE9Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E9).AxisVector.Z
                    oE9Vector = TransformVectorInTableAttachPointMatrix(E9Vector)
                Else
                    oE9Origin.X = oX
                    oE9Origin.Y = oY
                    oE9Origin.Z = oZ
                    oE9Vector.X = oI
                    oE9Vector.Y = oJ
                    oE9Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E10, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE10Enabled = bEnabled
                oE10Direction = DirectionEnu
                oE10CoordinateMode = CoordinateModeEnu
                If oE10CoordinateMode = Enumerators.Mode.Automatic Then
                    oE10Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).AxisOrigin.X
                    oE10Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).AxisOrigin.Y
                    oE10Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).AxisOrigin.Z
                    oE10Origin = TransformPointInTableAttachPointMatrix(E10Origin)
                    oE10Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).AxisVector.X
                    oE10Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).AxisVector.Y
                    oE10Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E10).AxisVector.Z
                    oE10Vector = TransformVectorInTableAttachPointMatrix(E10Vector)
                Else
                    oE10Origin.X = oX
                    oE10Origin.Y = oY
                    oE10Origin.Z = oZ
                    oE10Vector.X = oI
                    oE10Vector.Y = oJ
                    oE10Vector.Z = oK
                End If
            End If
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E11, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE11Enabled = bEnabled
                oE11Direction = DirectionEnu
                oE11CoordinateMode = CoordinateModeEnu
                If oE11CoordinateMode = Enumerators.Mode.Automatic Then
                    oE11Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).AxisOrigin.X
                    oE11Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).AxisOrigin.Y
                    oE11Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).AxisOrigin.Z
                    oE11Origin = TransformPointInTableAttachPointMatrix(E11Origin)
                    oE11Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).AxisVector.X
                    oE11Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).AxisVector.Y
                    oE11Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E11).AxisVector.Z
                    oE11Vector = TransformVectorInTableAttachPointMatrix(E11Vector)
                Else
                    oE11Origin.X = oX
                    oE11Origin.Y = oY
                    oE11Origin.Z = oZ
                    oE11Vector.X = oI
                    oE11Vector.Y = oJ
                    oE11Vector.Z = oK
                End If
            End If
            ' E12 is the last axis loaded. Adding an axis would need another block like this one
            ' plus its fields and properties.
            If GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).Exists Then
                Dim bEnabled As Boolean
                Dim DirectionEnu As Enumerators.Direction
                Dim CoordinateModeEnu As Enumerators.Mode
                Dim oX, oY, oZ, oI, oJ, oK As Double
                GetCoordinateTranformAxisData(Enumerators.Joint.E12, bEnabled, DirectionEnu, CoordinateModeEnu, oX, oY, oZ, oI, oJ, oK)
                oIsE12Enabled = bEnabled
                oE12Direction = DirectionEnu
                oE12CoordinateMode = CoordinateModeEnu
                If oE12CoordinateMode = Enumerators.Mode.Automatic Then
                    oE12Origin.X = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.X + GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).AxisOrigin.X
                    oE12Origin.Y = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Y + GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).AxisOrigin.Y
                    oE12Origin.Z = -GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.Z + GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).AxisOrigin.Z
                    oE12Origin = TransformPointInTableAttachPointMatrix(E12Origin)
                    oE12Vector.X = GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).AxisVector.X
                    oE12Vector.Y = GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).AxisVector.Y
                    oE12Vector.Z = GlobalVariables.oRobot.Axis(Enumerators.Joint.E12).AxisVector.Z
                    oE12Vector = TransformVectorInTableAttachPointMatrix(E12Vector)
                Else
                    oE12Origin.X = oX
                    oE12Origin.Y = oY
                    oE12Origin.Z = oZ
                    oE12Vector.X = oI
                    oE12Vector.Y = oJ
                    oE12Vector.Z = oK
                End If
            End If
        End Sub
        ''' <summary>
        ''' Reads the global switch and the transform order. When the CoordinateTransform node is
        ''' absent only IsEnabled is written, so TransformOrder keeps what the caller passed in.
        ''' </summary>
        Friend Sub GetCoordinateTranformData(ByRef IsEnabled As Boolean, ByRef TransformOrder As String)
            Dim oNode As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/CoordinateTransform")
            If oNode Is Nothing Then
                IsEnabled = False
            Else
                Try
                    ' A missing or unparsable Enabled attribute means disabled.
                    IsEnabled = CBool(oNode.Attributes("Enabled").InnerText)
                Catch ex As Exception
                    IsEnabled = False
                End Try
                Try
                    TransformOrder = oNode.Attributes("TransformOrder").InnerText
                Catch ex As Exception
                    ' A missing TransformOrder gives the full descending list. The TransformOrder
                    ' setter recognises that string and switches to automatic mode.
                    TransformOrder = "E12|E11|E10|E9|E8|E7|E6|E5|E4|E3|E2|E1"
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Reads one axis's settings from the child element named after the joint, e.g. E2, and
        ''' returns them through the ByRef parameters.
        ''' </summary>
        Friend Sub GetCoordinateTranformAxisData(ByVal Joint As Enumerators.Joint, ByRef IsEnabled As Boolean, ByRef Direction As Enumerators.Direction, ByRef CoordinateMode As Enumerators.Mode, ByRef X As Double, ByRef Y As Double, ByRef Z As Double, ByRef I As Double, ByRef J As Double, ByRef K As Double)
            Dim oNode As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/CoordinateTransform")
            ' Only IsEnabled is set here; the other outputs stay as the caller left them.
            If oNode Is Nothing Then
                IsEnabled = False
            Else
                ' A node without children leaves every output untouched, IsEnabled included.
                If oNode.HasChildNodes Then
                    ' A missing axis element gives Nothing, so each read below throws and takes
                    ' its default: disabled, Positive, Automatic and all coordinates 0.
                    Dim oAxisNode As Xml.XmlNode = oXML.Xml.DocumentElement.SelectSingleNode("/Config/PostProcessor/CoordinateTransform/" & Joint.ToString)
                    Try
                        IsEnabled = CBool(oAxisNode.Attributes("Enabled").InnerText)
                    Catch ex As Exception
                        IsEnabled = False
                    End Try
                    Try
                        ' Only the exact text "Positive" counts as positive; "positive" or
                        ' anything else gives Negative. A missing attribute gives Positive.
                        If oAxisNode.Attributes("Direction").InnerText = "Positive" Then
                            Direction = Enumerators.Direction.Positive
                        Else
                            Direction = Enumerators.Direction.Negative
                        End If
                    Catch ex As Exception
                        Direction = Enumerators.Direction.Positive
                    End Try
                    Try
                        ' Only the exact "Auto" selects Automatic; any other present value gives
                        ' Manual. A missing attribute also gives Automatic.
                        If oAxisNode.Attributes("Coord").InnerText = "Auto" Then
                            CoordinateMode = Enumerators.Mode.Automatic
                        Else
                            CoordinateMode = Enumerators.Mode.Manual
                        End If
                    Catch ex As Exception
                        CoordinateMode = Enumerators.Mode.Automatic
                    End Try
                    Try
                        ' Coordinates are parsed with GlobalVariables._nfi directly, without the
                        ' comma-to-dot step used elsewhere. A missing or unparsable value gives 0.
                        X = Convert.ToDouble(oAxisNode.Attributes("X").InnerText, GlobalVariables._nfi)
                    Catch ex As Exception
                        X = 0
                    End Try
                    Try
                        Y = Convert.ToDouble(oAxisNode.Attributes("Y").InnerText, GlobalVariables._nfi)
                    Catch ex As Exception
                        Y = 0
                    End Try
                    Try
                        Z = Convert.ToDouble(oAxisNode.Attributes("Z").InnerText, GlobalVariables._nfi)
                    Catch ex As Exception
                        Z = 0
                    End Try
                    Try
                        I = Convert.ToDouble(oAxisNode.Attributes("I").InnerText, GlobalVariables._nfi)
                    Catch ex As Exception
                        I = 0
                    End Try
                    Try
                        J = Convert.ToDouble(oAxisNode.Attributes("J").InnerText, GlobalVariables._nfi)
                    Catch ex As Exception
                        J = 0
                    End Try
                    Try
                        K = Convert.ToDouble(oAxisNode.Attributes("K").InnerText, GlobalVariables._nfi)
                    Catch ex As Exception
                        K = 0
                    End Try
                End If
            End If
        End Sub
        ''' <summary>
        ''' Rotates a point into the frame whose Z axis is the table attach point's I, J, K and
        ''' whose X axis is its U, V, W. The origin is held at zero because the caller has already
        ''' subtracted the attach point position.
        ''' </summary>
        Private Function TransformPointInTableAttachPointMatrix(ByVal oPoint As MathObjects.Point) As MathObjects.Point
            Dim oTableAttachPointWorkplaneMatrix As New MathObjects.WorkplaneMatrix
            ' Set matrix origin to 0
            oTableAttachPointWorkplaneMatrix.Origin.X = 0
            oTableAttachPointWorkplaneMatrix.Origin.Y = 0
            oTableAttachPointWorkplaneMatrix.Origin.Z = 0
            ' Build matrix
            oTableAttachPointWorkplaneMatrix.VectorZ.X = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.I
            oTableAttachPointWorkplaneMatrix.VectorZ.Y = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.J
            oTableAttachPointWorkplaneMatrix.VectorZ.Z = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.K
            oTableAttachPointWorkplaneMatrix.VectorX.X = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.U
            oTableAttachPointWorkplaneMatrix.VectorX.Y = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.V
            oTableAttachPointWorkplaneMatrix.VectorX.Z = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.W
            ' Y is the cross product Z × X. With Z = (0, 0, 1) and X = (1, 0, 0) it is (0, 1, 0),
            ' giving a right-handed frame.
            oTableAttachPointWorkplaneMatrix.VectorY = MathTools.VectorProduct(oTableAttachPointWorkplaneMatrix.VectorZ, oTableAttachPointWorkplaneMatrix.VectorX)
            ' Check if matrix is predifined as Identity
            If oTableAttachPointWorkplaneMatrix.IsIdentityMatrix Then
                Return oPoint
            Else
                ' Tranform toolpath world points to the table attach point matrix
                Dim oPointMatrix As New MathObjects.WorkplaneMatrix
                Dim oNewPoint As New MathObjects.Point
                ' MathTools.GetPointInNewCoordinateSystem converts the point from the attach point
                ' frame into a new default WorkplaneMatrix.
                oNewPoint = MathTools.GetPointInNewCoordinateSystem(oPoint, oTableAttachPointWorkplaneMatrix, oPointMatrix)
                Return oNewPoint
            End If
        End Function
        ''' <summary>
        ''' The vector version of the point transform. It builds the same frame from I, J, K and U,
        ''' V, W but leaves the origin as a new WorkplaneMatrix has it, since directions are not
        ''' shifted.
        ''' </summary>
        Private Function TransformVectorInTableAttachPointMatrix(ByVal oVect As MathObjects.Vector) As MathObjects.Vector
            Dim oTableAttachPointWorkplaneMatrix As New MathObjects.WorkplaneMatrix
            ' Build matrix
            oTableAttachPointWorkplaneMatrix.VectorZ.X = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.I
            oTableAttachPointWorkplaneMatrix.VectorZ.Y = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.J
            oTableAttachPointWorkplaneMatrix.VectorZ.Z = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.K
            oTableAttachPointWorkplaneMatrix.VectorX.X = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.U
            oTableAttachPointWorkplaneMatrix.VectorX.Y = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.V
            oTableAttachPointWorkplaneMatrix.VectorX.Z = GlobalVariables.oRobot.MTDFile.Machine.TableAttachPoint.W
            oTableAttachPointWorkplaneMatrix.VectorY = MathTools.VectorProduct(oTableAttachPointWorkplaneMatrix.VectorZ, oTableAttachPointWorkplaneMatrix.VectorX)
            ' Check if matrix is predifined as Identity
            If oTableAttachPointWorkplaneMatrix.IsIdentityMatrix Then
                Return oVect
            Else
                ' Tranform toolpath world points to the table attach point matrix
                Dim oVectMatrix As New MathObjects.WorkplaneMatrix
                Dim oNewVect As New MathObjects.Vector
                ' Converted with MathTools.GetVectorInNewCoordinateSystem against a new default
                ' WorkplaneMatrix, mirroring the point case.
                oNewVect = MathTools.GetVectorInNewCoordinateSystem(oVect, oTableAttachPointWorkplaneMatrix, oVectMatrix)
                Return oNewVect
            End If
        End Function
        ''' <summary>
        ''' Holds the manual order string. It is returned only while TransformOrderMode is Manual.
        ''' </summary>
        Private sTransformOrder As String = ""
        Private sTransformOrderMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Public Property TransformOrder As String
            Get
                ' In automatic mode the full E12-to-E1 order is always returned, whatever
                ' sTransformOrder holds.
                If TransformOrderMode = Enumerators.Mode.Automatic Then
                    Return "E12|E11|E10|E9|E8|E7|E6|E5|E4|E3|E2|E1"
                Else
                    Return sTransformOrder
                End If
            End Get
            Set(ByVal value As String)
                ' "AUTO" in any case, the six-axis descending list and the twelve-axis descending
                ' list all select automatic mode. For example "E2|E1" becomes manual and reads
                ' back as "E2|E1", while "E6|E5|E4|E3|E2|E1" reads back as the twelve-axis string.
                If value.ToUpper = "AUTO" Or value = "E6|E5|E4|E3|E2|E1" Or value = "E12|E11|E10|E9|E8|E7|E6|E5|E4|E3|E2|E1" Then
                    sTransformOrder = "E12|E11|E10|E9|E8|E7|E6|E5|E4|E3|E2|E1"
                    TransformOrderMode = Enumerators.Mode.Automatic
                Else
                    sTransformOrder = value
                    TransformOrderMode = Enumerators.Mode.Manual
                End If
            End Set
        End Property
        ''' <summary>
        ''' Setting this directly does not change the stored string, so switching to Manual without
        ''' setting TransformOrder exposes whatever sTransformOrder held last.
        ''' </summary>
        Public Property TransformOrderMode As Enumerators.Mode
            Get
                Return sTransformOrderMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                sTransformOrderMode = value
            End Set
        End Property
        ''' <summary>
        ''' The global transform switch. When True, ArcsOutput is forced to False.
        ''' </summary>
        Private oIsEnabled As Boolean = False
        Public Property IsEnabled As Boolean
            Get
                Return oIsEnabled
            End Get
            Set(ByVal value As Boolean)
                oIsEnabled = value
            End Set
        End Property
        ''' <summary>
        ''' Per-axis enable flags, set by Initialize from each axis element's Enabled attribute.
        ''' They are written only for axes the robot has.
        ''' </summary>
        Private oIsE1Enabled As Boolean = False
        Public Property IsE1Enabled As Boolean
            Get
                Return oIsE1Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE1Enabled = value
            End Set
        End Property
        Private oIsE2Enabled As Boolean = False
        Public Property IsE2Enabled As Boolean
            Get
                Return oIsE2Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE2Enabled = value
            End Set
        End Property
        Private oIsE3Enabled As Boolean = False
        Public Property IsE3Enabled As Boolean
            Get
                Return oIsE3Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE3Enabled = value
            End Set
        End Property
        Private oIsE4Enabled As Boolean = False
        Public Property IsE4Enabled As Boolean
            Get
                Return oIsE4Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE4Enabled = value
            End Set
        End Property
        Private oIsE5Enabled As Boolean = False
        Public Property IsE5Enabled As Boolean
            Get
                Return oIsE5Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE5Enabled = value
            End Set
        End Property
        Private oIsE6Enabled As Boolean = False
        Public Property IsE6Enabled As Boolean
            Get
                Return oIsE6Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE6Enabled = value
            End Set
        End Property
        Private oIsE7Enabled As Boolean = False
        Public Property IsE7Enabled As Boolean
            Get
                Return oIsE7Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE7Enabled = value
            End Set
        End Property
        Private oIsE8Enabled As Boolean = False
        Public Property IsE8Enabled As Boolean
            Get
                Return oIsE8Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE8Enabled = value
            End Set
        End Property
        Private oIsE9Enabled As Boolean = False
        Public Property IsE9Enabled As Boolean
            Get
                Return oIsE9Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE9Enabled = value
            End Set
        End Property
        Private oIsE10Enabled As Boolean = False
        Public Property IsE10Enabled As Boolean
            Get
                Return oIsE10Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE10Enabled = value
            End Set
        End Property
        Private oIsE11Enabled As Boolean = False
        Public Property IsE11Enabled As Boolean
            Get
                Return oIsE11Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE11Enabled = value
            End Set
        End Property
        Private oIsE12Enabled As Boolean = False
        Public Property IsE12Enabled As Boolean
            Get
                Return oIsE12Enabled
            End Get
            Set(ByVal value As Boolean)
                oIsE12Enabled = value
            End Set
        End Property
        ''' <summary>
        ''' Per-axis directions. Initialize reads them from each axis element; an axis the robot
        ''' lacks keeps Positive.
        ''' </summary>
        Private oE1Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE2Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE3Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE4Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE5Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE6Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE7Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE8Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE9Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE10Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE11Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Private oE12Direction As Enumerators.Direction = Enumerators.Direction.Positive
        Public Property E1Direction As Enumerators.Direction
            Get
                Return oE1Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE1Direction = value
            End Set
        End Property
        Public Property E2Direction As Enumerators.Direction
            Get
                Return oE2Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE2Direction = value
            End Set
        End Property
        Public Property E3Direction As Enumerators.Direction
            Get
                Return oE3Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE3Direction = value
            End Set
        End Property
        Public Property E4Direction As Enumerators.Direction
            Get
                Return oE4Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE4Direction = value
            End Set
        End Property
        Public Property E5Direction As Enumerators.Direction
            Get
                Return oE5Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE5Direction = value
            End Set
        End Property
        Public Property E6Direction As Enumerators.Direction
            Get
                Return oE6Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE6Direction = value
            End Set
        End Property
        Public Property E7Direction As Enumerators.Direction
            Get
                Return oE7Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE7Direction = value
            End Set
        End Property
        Public Property E8Direction As Enumerators.Direction
            Get
                Return oE8Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE8Direction = value
            End Set
        End Property
        Public Property E9Direction As Enumerators.Direction
            Get
                Return oE9Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE9Direction = value
            End Set
        End Property
        Public Property E10Direction As Enumerators.Direction
            Get
                Return oE10Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE10Direction = value
            End Set
        End Property
        Public Property E11Direction As Enumerators.Direction
            Get
                Return oE11Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE11Direction = value
            End Set
        End Property
        Public Property E12Direction As Enumerators.Direction
            Get
                Return oE12Direction
            End Get
            Set(ByVal value As Enumerators.Direction)
                oE12Direction = value
            End Set
        End Property
        ''' <summary>
        ''' Per-axis origins. In automatic mode Initialize derives them from the robot model
        ''' relative to the table attach point; in manual mode they come straight from the XML.
        ''' </summary>
        Private oE1Origin As New MathObjects.Point
        Private oE2Origin As New MathObjects.Point
        Private oE3Origin As New MathObjects.Point
        Private oE4Origin As New MathObjects.Point
        Private oE5Origin As New MathObjects.Point
        Private oE6Origin As New MathObjects.Point
        Private oE7Origin As New MathObjects.Point
        Private oE8Origin As New MathObjects.Point
        Private oE9Origin As New MathObjects.Point
        Private oE10Origin As New MathObjects.Point
        Private oE11Origin As New MathObjects.Point
        Private oE12Origin As New MathObjects.Point
        Public Property E1Origin As MathObjects.Point
            Get
                Return oE1Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE1Origin = value
            End Set
        End Property
        Public Property E2Origin As MathObjects.Point
            Get
                Return oE2Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE2Origin = value
            End Set
        End Property
        Public Property E3Origin As MathObjects.Point
            Get
                Return oE3Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE3Origin = value
            End Set
        End Property
        Public Property E4Origin As MathObjects.Point
            Get
                Return oE4Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE4Origin = value
            End Set
        End Property
        Public Property E5Origin As MathObjects.Point
            Get
                Return oE5Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE5Origin = value
            End Set
        End Property
        Public Property E6Origin As MathObjects.Point
            Get
                Return oE6Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE6Origin = value
            End Set
        End Property
        Public Property E7Origin As MathObjects.Point
            Get
                Return oE7Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE7Origin = value
            End Set
        End Property
        Public Property E8Origin As MathObjects.Point
            Get
                Return oE8Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE8Origin = value
            End Set
        End Property
        Public Property E9Origin As MathObjects.Point
            Get
                Return oE9Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE9Origin = value
            End Set
        End Property
        Public Property E10Origin As MathObjects.Point
            Get
                Return oE10Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE10Origin = value
            End Set
        End Property
        Public Property E11Origin As MathObjects.Point
            Get
                Return oE11Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE11Origin = value
            End Set
        End Property
        Public Property E12Origin As MathObjects.Point
            Get
                Return oE12Origin
            End Get
            Set(ByVal value As MathObjects.Point)
                oE12Origin = value
            End Set
        End Property
        ''' <summary>
        ''' Per-axis direction vectors, handled like the origins but rotated only, never shifted.
        ''' </summary>
        Private oE1Vector As New MathObjects.Vector
        Private oE2Vector As New MathObjects.Vector
        Private oE3Vector As New MathObjects.Vector
        Private oE4Vector As New MathObjects.Vector
        Private oE5Vector As New MathObjects.Vector
        Private oE6Vector As New MathObjects.Vector
        Private oE7Vector As New MathObjects.Vector
        Private oE8Vector As New MathObjects.Vector
        Private oE9Vector As New MathObjects.Vector
        Private oE10Vector As New MathObjects.Vector
        Private oE11Vector As New MathObjects.Vector
        Private oE12Vector As New MathObjects.Vector
        Public Property E1Vector As MathObjects.Vector
            Get
                Return oE1Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE1Vector = value
            End Set
        End Property
        Public Property E2Vector As MathObjects.Vector
            Get
                Return oE2Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE2Vector = value
            End Set
        End Property
        Public Property E3Vector As MathObjects.Vector
            Get
                Return oE3Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE3Vector = value
            End Set
        End Property
        Public Property E4Vector As MathObjects.Vector
            Get
                Return oE4Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE4Vector = value
            End Set
        End Property
        Public Property E5Vector As MathObjects.Vector
            Get
                Return oE5Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE5Vector = value
            End Set
        End Property
        Public Property E6Vector As MathObjects.Vector
            Get
                Return oE6Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE6Vector = value
            End Set
        End Property
        Public Property E7Vector As MathObjects.Vector
            Get
                Return oE7Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE7Vector = value
            End Set
        End Property
        Public Property E8Vector As MathObjects.Vector
            Get
                Return oE8Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE8Vector = value
            End Set
        End Property
        Public Property E9Vector As MathObjects.Vector
            Get
                Return oE9Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE9Vector = value
            End Set
        End Property
        Public Property E10Vector As MathObjects.Vector
            Get
                Return oE10Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE10Vector = value
            End Set
        End Property
        Public Property E11Vector As MathObjects.Vector
            Get
                Return oE11Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE11Vector = value
            End Set
        End Property
        Public Property E12Vector As MathObjects.Vector
            Get
                Return oE12Vector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oE12Vector = value
            End Set
        End Property
        ''' <summary>
        ''' Per-axis coordinate modes. Each selects which branch Initialize used for that axis's
        ''' origin and vector.
        ''' </summary>
        Private oE1CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE2CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE3CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE4CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE5CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE6CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE7CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE8CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE9CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE10CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE11CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Private oE12CoordinateMode As Enumerators.Mode = Enumerators.Mode.Automatic
        Public Property E1CoordinateMode As Enumerators.Mode
            Get
                Return oE1CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE1CoordinateMode = value
            End Set
        End Property
        Public Property E2CoordinateMode As Enumerators.Mode
            Get
                Return oE2CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE2CoordinateMode = value
            End Set
        End Property
        Public Property E3CoordinateMode As Enumerators.Mode
            Get
                Return oE3CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE3CoordinateMode = value
            End Set
        End Property
        Public Property E4CoordinateMode As Enumerators.Mode
            Get
                Return oE4CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE4CoordinateMode = value
            End Set
        End Property
        Public Property E5CoordinateMode As Enumerators.Mode
            Get
                Return oE5CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE5CoordinateMode = value
            End Set
        End Property
        Public Property E6CoordinateMode As Enumerators.Mode
            Get
                Return oE6CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE6CoordinateMode = value
            End Set
        End Property
        Public Property E7CoordinateMode As Enumerators.Mode
            Get
                Return oE7CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE7CoordinateMode = value
            End Set
        End Property
        Public Property E8CoordinateMode As Enumerators.Mode
            Get
                Return oE8CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE8CoordinateMode = value
            End Set
        End Property
        Public Property E9CoordinateMode As Enumerators.Mode
            Get
                Return oE9CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE9CoordinateMode = value
            End Set
        End Property
        Public Property E10CoordinateMode As Enumerators.Mode
            Get
                Return oE10CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE10CoordinateMode = value
            End Set
        End Property
        Public Property E11CoordinateMode As Enumerators.Mode
            Get
                Return oE11CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE11CoordinateMode = value
            End Set
        End Property
        Public Property E12CoordinateMode As Enumerators.Mode
            Get
                Return oE12CoordinateMode
            End Get
            Set(ByVal value As Enumerators.Mode)
                oE12CoordinateMode = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Run state for a posting pass, covering the tool, fixture offset and toolpath neighbours, the
    ''' current file and accumulated time. This file only stores it; other code reads and updates
    ''' it.
    ''' </summary>
    Friend Class PRIGlobalProperties
        Private oPreviousTool As NcProgram.NcObjects.NCTool
        Private oCurrentTool As NcProgram.NcObjects.NCTool
        Private oPreviousFixtureOffset As NcProgram.NcObjects.NCFixtureOffset
        Private oCurrentFixtureOffset As NcProgram.NcObjects.NCFixtureOffset
        Private oCurrentToolpath As NcProgram.NcObjects.NCToolpath
        Private oPreviousToolpath As NcProgram.NcObjects.NCToolpath
        Private oNextToolpath As NcProgram.NcObjects.NCToolpath
        Public Property PreviousTool As NcProgram.NcObjects.NCTool
            Get
                Return oPreviousTool
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCTool)
                oPreviousTool = value
            End Set
        End Property
        Public Property CurrentTool As NcProgram.NcObjects.NCTool
            Get
                Return oCurrentTool
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCTool)
                oCurrentTool = value
            End Set
        End Property
        Public Property PreviousFixtureOffset As NcProgram.NcObjects.NCFixtureOffset
            Get
                Return oPreviousFixtureOffset
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCFixtureOffset)
                oPreviousFixtureOffset = value
            End Set
        End Property
        Public Property CurrentFixtureOffset As NcProgram.NcObjects.NCFixtureOffset
            Get
                Return oCurrentFixtureOffset
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCFixtureOffset)
                oCurrentFixtureOffset = value
            End Set
        End Property
        Public Property CurrentToolpath As NcProgram.NcObjects.NCToolpath
            Get
                Return oCurrentToolpath
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCToolpath)
                oCurrentToolpath = value
            End Set
        End Property
        Public Property PreviousToolpath As NcProgram.NcObjects.NCToolpath
            Get
                Return oPreviousToolpath
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCToolpath)
                oPreviousToolpath = value
            End Set
        End Property
        Public Property NextToolpath As NcProgram.NcObjects.NCToolpath
            Get
                Return oNextToolpath
            End Get
            Set(ByVal value As NcProgram.NcObjects.NCToolpath)
                oNextToolpath = value
            End Set
        End Property
        ''' <summary>
        ''' Starts False and changes only through its setter.
        ''' </summary>
        Private oIsCurrentToolpathSplitted As Boolean = False
        Public Property IsCurrentToolpathSplitted As Boolean
            Get
                Return oIsCurrentToolpathSplitted
            End Get
            Set(ByVal value As Boolean)
                oIsCurrentToolpathSplitted = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as an empty dictionary. The setter can replace it, so anyone keeping a reference
        ''' to the old dictionary will not see later values.
        ''' </summary>
        Private oCurrentToolpathVariables As New Dictionary(Of String, String)
        Public Property CurrentToolpathVariables As Dictionary(Of String, String)
            Get
                Return oCurrentToolpathVariables
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                oCurrentToolpathVariables = value
            End Set
        End Property
        ''' <summary>
        ''' The File currently being written, or Nothing until it is assigned.
        ''' </summary>
        Private oCurrentFile As File = Nothing
        Public Property CurrentFile As PRIPostProcessor.File
            Get
                Return oCurrentFile
            End Get
            Set(ByVal value As PRIPostProcessor.File)
                oCurrentFile = value
            End Set
        End Property
        ''' <summary>
        ''' Starts at 0.0 and is only changed through the setter; this class adds nothing to it.
        ''' </summary>
        Private oNCProgramTotalTime As Double = 0.0
        Public Property NCProgramTotalTime As Double
            Get
                Return oNCProgramTotalTime
            End Get
            Set(ByVal value As Double)
                oNCProgramTotalTime = value
            End Set
        End Property
    End Class
End Class
