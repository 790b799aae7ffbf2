Imports System.Globalization
Imports System.IO

''' <summary>
''' The application settings: the per-user Config\Application.cfg (copied from the plug-in's own
''' Config folder by Startup.ApplicationInitializePlugIn), read and written through DirectXml, one
''' attribute a setting. A setting that is not in the file gives its default; setting a property
''' writes the file at once. The folders and the version constants of the plug-in are here too.
''' </summary>
Friend Class clsApplication

    ''' <summary>
    ''' The string _ApplicationVersion repeats the three numbers that follow it, and neither is
    ''' built from the other, so a version change must update both.
    ''' </summary>
    Friend Const _ApplicationPluginName As String = "PowerMill Robot"
    Friend Const _ApplicationVersionMajor As Integer = 2027
    Friend Const _ApplicationVersionMinor As Integer = 0
    Friend Const _ApplicationVersionRevision As Integer = 0
    Friend Const _ApplicationVersion As String = "2027.0.0"
    ''' <summary>
    ''' A second version, held only as three separate integer parts with no string form.
    ''' </summary>
    Friend Const _MinimumPlugInVersionMajor As Integer = 2020
    Friend Const _MinimumPlugInVersionMinor As Integer = 0
    Friend Const _MinimumPlugInVersionRevision As Integer = 0

    ''' <summary>
    ''' Stored in the file as its integer (Project = 0, User = 1) through ReadEnum and WriteSetting,
    ''' so reordering or inserting members changes what existing files mean.
    ''' </summary>
    Public Enum enumOutputProgramDirectoryType
        Project
        User
    End Enum

    ''' <summary>
    ''' The single XmlDOM over the per-user config file. Every setting property reads and writes
    ''' through it, and DirectXml hands out this same instance.
    ''' </summary>
    Private oXml As RobotSimulationLibrary.XmlDOM

    ''' <summary>
    ''' Runtime state, not stored.
    ''' </summary>
    Public Property IsGraphicsON As Boolean = True
    ''' <summary>
    ''' These start from their initializers on every new instance; no setting property reads or
    ''' writes them.
    ''' </summary>
    Public Property IsRobotLoaded As Boolean = False
    Public Property IsTraceLimitOn As Boolean = False

    ''' <summary>
    ''' Opens the file at oFiles.ApplicationConfigFilePath under the name "Application", so oFiles
    ''' must already be set when this class is created. Nothing is cached afterwards: each property
    ''' read asks the XmlDOM again.
    ''' </summary>
    Public Sub New()
        oXml = New RobotSimulationLibrary.XmlDOM(oFiles.ApplicationConfigFilePath, "Application")
    End Sub

    ''' <summary>
    ''' Gives callers the XmlDOM the properties use, for attributes that have no property here.
    ''' Anything written through it is seen by the next property read, because this class caches no
    ''' value.
    ''' </summary>
    Public ReadOnly Property DirectXml() As RobotSimulationLibrary.XmlDOM
        Get
            Return oXml
        End Get
    End Property

    ''' <summary>
    ''' Returns the attribute text, or DefaultValue formatted with the invariant culture when the
    ''' attribute is empty or missing; VB treats Nothing as equal to "". For example, a missing
    ''' LoadToolPathSimulationFileSize gives "500" from 500.0, and a missing Boolean gives "True" or
    ''' "False", which CBool turns back. An attribute stored as "" can never read back as empty when
    ''' its default is not empty.
    ''' </summary>
    Private Function ReadSetting(ByVal Section As String, ByVal Attribute As String, ByVal DefaultValue As Object) As String
        Dim Value As String = oXml.ReadAttribute(Section, Attribute)
        If Value = "" Then Return Convert.ToString(DefaultValue, CultureInfo.InvariantCulture)
        Return Value
    End Function

    ''' <summary>
    ''' Enum settings are kept as integers. Text that Integer.TryParse accepts is returned as is,
    ''' while missing or non-numeric text gives CInt(DefaultValue) instead of an exception. The
    ''' number is not checked against the enum, so a stored 9 becomes an enum value with no named
    ''' member.
    ''' </summary>
    Private Function ReadEnum(ByVal Section As String, ByVal Attribute As String, ByVal DefaultValue As Object) As Integer
        Dim Value As Integer
        If Integer.TryParse(oXml.ReadAttribute(Section, Attribute), Value) Then Return Value
        Return CInt(DefaultValue)
    End Function

    ''' <summary>
    ''' Accepts both decimal marks by turning every comma into a dot before an invariant parse, so
    ''' "2,5" and "2.5" both give 2.5. Text with a thousands separator, such as "1,000.5", becomes
    ''' "1.000.5" and throws FormatException, as does any other unparseable text. Nothing here
    ''' catches it.
    ''' </summary>
    Private Shared Function ToDouble(ByVal Value As String) As Double
        Return Double.Parse(Value.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    Private Sub WriteSetting(ByVal Section As String, ByVal Attribute As String, ByVal Value As Object)
        oXml.WriteAttribute(Section, Attribute, Convert.ToString(Value, CultureInfo.InvariantCulture))
    End Sub

    ''' <summary>
    ''' Whether the simulation file of an activated toolpath is loaded in the replay toolbar: the
    ''' option "Load toolpath simulation (if exists)", and, when set, "only if the simulation file
    ''' is smaller than" LoadToolPathSimulationFileSize Kb.
    ''' </summary>
    Default Public ReadOnly Property AutoLoadSimulation(ByVal RobSimFilePath As String) As Boolean
        Get
            ' As a Default indexed property, this can be read as the instance indexed by a file
            ' path. It returns False when TransformToolpathSimulation is off or the file is
            ' missing, and True when no size limit is set. Otherwise it compares the file size in
            ' Kb with the limit.
            If Not TransformToolpathSimulation OrElse Not File.Exists(RobSimFilePath) Then Return False
            If Not LoadToolPathSimulationMaxSize Then Return True
            ' "/" is floating division, so the size is not rounded. With the default limit of 500,
            ' a 512,000-byte file is 500.0 Kb and loads; a 512,001-byte file is just over the
            ' limit and does not.
            Return New FileInfo(RobSimFilePath).Length / 1024 <= LoadToolPathSimulationFileSize
        End Get
    End Property

#Region "Folders"
    ''' <summary>
    ''' The library shipped beside the plug-in (Library\Robots, Library\PostProcessors).
    ''' </summary>
    Public ReadOnly Property ApplicationLibraryPath() As String
        Get
            ' Takes the folder of the executing assembly, the plug-in's own DLL, so the result
            ' follows wherever the plug-in is installed, not the process working directory.
            Return Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location), "Library")
        End Get
    End Property

    ''' <summary>
    ''' The folder of the library's post-processors, ending with a separator.
    ''' </summary>
    Public ReadOnly Property ApplicationPostProcessorPath() As String
        Get
            ' The trailing separator lets callers append a file name by plain concatenation. The
            ' folder itself comes from oFiles and is not created here.
            Return oFiles.PRIPostPostProcessorDir & Path.DirectorySeparatorChar
        End Get
    End Property

    Public ReadOnly Property RegistryLibraryPath() As String
        Get
            ' Passed through from clsRegistry as is, with no fallback and no folder creation here.
            Return clsRegistry.RegistryLibraryPath
        End Get
    End Property

    ''' <summary>
    ''' The robot data folder: beside the open project ("Project" working directory, with a project
    ''' open), else the user's folder, else the plug-in's data folder.
    ''' </summary>
    Public ReadOnly Property CurrentLibraryPath() As String
        Get
            ' Chooses in order: the open project's path, when the working directory setting is
            ' "Project" in any letter case and Pmill exists; else the user path setting; else the
            ' plug-in's data folder. Each step runs only while sPath is still empty, so with
            ' "Project" set but GetPowerMILLProjectPath returning "", the user path is tried next.
            ' With WorkingDirectory "User" and an empty Path, the result is
            ' ApplicationProgramDataFolder.
            Dim sPath As String = ""
            If CurrentLibraryWorkingDirectory.ToUpper = "PROJECT" AndAlso Pmill IsNot Nothing Then sPath = Pmill.GetPowerMILLProjectPath
            If sPath = "" Then sPath = LibraryUserPath
            If sPath = "" Then sPath = oFiles.ApplicationProgramDataFolder
            Return sPath
        End Get
    End Property

    ''' <summary>
    ''' Builds the named subfolder under CurrentLibraryPath and creates it when absent, so reading
    ''' any LibraryOf property below can create folders on disk. The base path is recomputed on each
    ''' call, so the result follows a project opened or closed in between. CreateDirectory throws if
    ''' the folder cannot be made.
    ''' </summary>
    Private Function LibraryFolder(ByVal Name As String) As String
        Dim sPath As String = Path.Combine(CurrentLibraryPath, Name)
        If Not Directory.Exists(sPath) Then Directory.CreateDirectory(sPath)
        Return sPath
    End Function

    Public ReadOnly Property LibraryOfRobots() As String
        Get
            ' Unlike the other library folders, this one comes from oFiles, does not depend on
            ' CurrentLibraryPath and is not created here.
            Return oFiles.RobotLibraryProgramDataPath
        End Get
    End Property

    Public ReadOnly Property LibraryOfCalibrations() As String
        Get
            Return LibraryFolder("Calibrations")
        End Get
    End Property

    Public ReadOnly Property LibraryOfNCPrograms() As String
        Get
            Return LibraryFolder("NCPrograms")
        End Get
    End Property

    Public ReadOnly Property LibraryOfOutputFiles() As String
        Get
            ' A user-chosen output folder is used only when the type is User and the path is not
            ' empty; it is returned as stored, without being checked or created. In every other
            ' case, including User with an empty path, the Output subfolder of the current library
            ' is used and created if needed.
            If OutputProgramDirectoryType = enumOutputProgramDirectoryType.User AndAlso OutputProgramDirectory <> "" Then Return OutputProgramDirectory
            Return LibraryFolder("Output")
        End Get
    End Property

    Public ReadOnly Property LibraryOfPositions() As String
        Get
            Return LibraryFolder("Positions")
        End Get
    End Property

    Public ReadOnly Property LibraryOfSimulations() As String
        Get
            Return LibraryFolder("Simulations")
        End Get
    End Property

    Public ReadOnly Property LibraryOfTransitions() As String
        Get
            Return LibraryFolder("Transitions")
        End Get
    End Property
#End Region

#Region "Settings"
    Public Property AutomaticallyLoadInGraphPlugin() As Boolean
        Get
            ' Boolean settings pass their default through ReadSetting as text and convert it with
            ' CBool. CBool accepts "True"/"False" and numeric text, and throws
            ' InvalidCastException on any other text.
            Return CBool(ReadSetting("Simulation", "AutomaticallyLoadInGraphPlugin", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "AutomaticallyLoadInGraphPlugin", value)
        End Set
    End Property

    Public Property AxesLimitsAngleTolerance() As Double
        Get
            Return ToDouble(ReadSetting("AxesLimitsAnalysis", "AngleTol", 0.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("AxesLimitsAnalysis", "AngleTol", value)
        End Set
    End Property

    Public Property AxesLimitsLinearTolerance() As Double
        Get
            Return ToDouble(ReadSetting("AxesLimitsAnalysis", "LinearTol", 0.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("AxesLimitsAnalysis", "LinearTol", value)
        End Set
    End Property

    Public Property AxisNameDisplayStyle() As Enums.DisplayStyle
        Get
            ' Enum settings are read through ReadEnum, with the named member as the default.
            Return CType(ReadEnum("Display", "AxisNameDisplayStyle", Enums.DisplayStyle.RobotConvention), Enums.DisplayStyle)
        End Get
        Set(ByVal value As Enums.DisplayStyle)
            ' CInt(value) keeps the file in the integer form that ReadEnum parses. Writing the
            ' enum itself would store its name, which Integer.TryParse rejects, so every later
            ' read would fall back to the default.
            WriteSetting("Display", "AxisNameDisplayStyle", CInt(value))
        End Set
    End Property

    Public Property CollisionStateOnRobotLoading() As Enums.CollisionState
        Get
            Return CType(ReadEnum("Simulation", "CollisionStateOnRobotLoading", Enums.CollisionState.Collision_AsCurrent), Enums.CollisionState)
        End Get
        Set(ByVal value As Enums.CollisionState)
            WriteSetting("Simulation", "CollisionStateOnRobotLoading", CInt(value))
        End Set
    End Property

    Public Property DisplayStandardRobotLibrary() As Boolean
        Get
            Return CBool(ReadSetting("Directories", "DisplayStandardRobotLibrary", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Directories", "DisplayStandardRobotLibrary", value)
        End Set
    End Property

    Public Property DisplayToolLengthAndDiameterInToolDatabase() As Boolean
        Get
            Return CBool(ReadSetting("ToolDatabase", "DisplayToolLengthAndDiameter", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("ToolDatabase", "DisplayToolLengthAndDiameter", value)
        End Set
    End Property

    Public Property HomeLinearisationSpeedIndex() As Integer
        Get
            ' Integer settings are read as doubles and rounded by CInt, which rounds halves to
            ' even: a stored "3" gives 3, "3.6" gives 4 and "2.5" gives 2.
            Return CInt(ToDouble(ReadSetting("Simulation", "HomeLinearisationSpeedIndex", 3)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("Simulation", "HomeLinearisationSpeedIndex", value)
        End Set
    End Property

    Public Property LoadCellOrigin() As Boolean
        Get
            Return CBool(ReadSetting("RobotCell", "LoadCellOrigin", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("RobotCell", "LoadCellOrigin", value)
        End Set
    End Property

    Public Property LoadToolPathSimulationFileSize() As Double
        Get
            ' The limit in Kb used by AutoLoadSimulation, applied only when
            ' LoadToolPathSimulationMaxSize is True.
            Return ToDouble(ReadSetting("Simulation", "LoadToolPathSimulationFileSize", 500.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("Simulation", "LoadToolPathSimulationFileSize", value)
        End Set
    End Property

    Public Property LoadToolPathSimulationMaxSize() As Boolean
        Get
            ' Off by default, in which case AutoLoadSimulation loads a simulation file of any
            ' size.
            Return CBool(ReadSetting("Simulation", "LoadToolPathSimulationMaxSize", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "LoadToolPathSimulationMaxSize", value)
        End Set
    End Property

    Public Property LockExternalAxesWhenAttachToStart() As Boolean
        Get
            Return CBool(ReadSetting("Simulation", "LockExternalAxesWhenAttachToStart", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "LockExternalAxesWhenAttachToStart", value)
        End Set
    End Property

    Public Property NumberOfFixtureOffsetsInDatabase() As Integer
        Get
            ' Defaults to 10. A stored fraction is rounded by CInt, and no lower or upper bound is
            ' applied.
            Return CInt(ToDouble(ReadSetting("FixtureOffsetDatabase", "Number", 10)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("FixtureOffsetDatabase", "Number", value)
        End Set
    End Property

    Public Property NumberOfToolsInDatabase() As Integer
        Get
            Return CInt(ToDouble(ReadSetting("ToolDatabase", "Number", 10)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("ToolDatabase", "Number", value)
        End Set
    End Property

    Public Property OutputInSubDirectory() As Boolean
        Get
            Return CBool(ReadSetting("OutputProgram", "InSubDirectory", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("OutputProgram", "InSubDirectory", value)
        End Set
    End Property

    Public Property OutputProgramDirectory() As String
        Get
            ' Used only by LibraryOfOutputFiles, and only when OutputProgramDirectoryType is User.
            ' The default is empty, which sends output to the library's Output folder.
            Return ReadSetting("OutputProgram", "Path", "")
        End Get
        Set(ByVal value As String)
            WriteSetting("OutputProgram", "Path", value)
        End Set
    End Property

    Public Property OutputProgramDirectoryType() As enumOutputProgramDirectoryType
        Get
            ' Defaults to Project, stored as 0. LibraryOfOutputFiles tests only for User, so any
            ' stored integer other than 1 sends output to the Output folder.
            Return CType(ReadEnum("OutputProgram", "DirectoryType", enumOutputProgramDirectoryType.Project), enumOutputProgramDirectoryType)
        End Get
        Set(ByVal value As enumOutputProgramDirectoryType)
            WriteSetting("OutputProgram", "DirectoryType", CInt(value))
        End Set
    End Property

    Public Property RemoveExistingDirectory() As Boolean
        Get
            Return CBool(ReadSetting("OutputProgram", "RemoveExistingDirectory", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("OutputProgram", "RemoveExistingDirectory", value)
        End Set
    End Property

    Public Property RobotLibraryLocation() As Enums.RobotLibraryLocation
        Get
            Return CType(ReadEnum("Directories", "RobotLibraryLocation", Enums.RobotLibraryLocation.InstalledDirectory), Enums.RobotLibraryLocation)
        End Get
        Set(ByVal value As Enums.RobotLibraryLocation)
            WriteSetting("Directories", "RobotLibraryLocation", CInt(value))
        End Set
    End Property

    Public Property SaveOrientationVectorsFromSimulation() As Enums.enumLoadSaveSettings
        Get
            Return CType(ReadEnum("Simulation", "SaveOrientationVectors", Enums.enumLoadSaveSettings.Ask), Enums.enumLoadSaveSettings)
        End Get
        Set(ByVal value As Enums.enumLoadSaveSettings)
            WriteSetting("Simulation", "SaveOrientationVectors", CInt(value))
        End Set
    End Property

    Public Property SimulationSafety_StopOnAxisLimit() As Boolean
        Get
            Return CBool(ReadSetting("SimulationSafety", "StopOnAxisLimit", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("SimulationSafety", "StopOnAxisLimit", value)
        End Set
    End Property

    Public Property SimulationSafety_StopOnAxisLimitExternal() As Boolean
        Get
            Return CBool(ReadSetting("SimulationSafety", "StopOnAxisLimitExternal", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("SimulationSafety", "StopOnAxisLimitExternal", value)
        End Set
    End Property

    Public Property SimulationSafety_StopOnAxisLimitRobot() As Boolean
        Get
            Return CBool(ReadSetting("SimulationSafety", "StopOnAxisLimitRobot", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("SimulationSafety", "StopOnAxisLimitRobot", value)
        End Set
    End Property

    Public Property SimulationSafety_StopOnIssue() As Boolean
        Get
            Return CBool(ReadSetting("SimulationSafety", "StopOnIssue", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("SimulationSafety", "StopOnIssue", value)
        End Set
    End Property

    Public Property SimulationSafety_StopOnSingularity() As Boolean
        Get
            Return CBool(ReadSetting("SimulationSafety", "StopOnSingularity", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("SimulationSafety", "StopOnSingularity", value)
        End Set
    End Property

    Public Property SimulationSafety_StopOnSingularityAngle() As Double
        Get
            ' Defaults to 5.0 and is read independently of SimulationSafety_StopOnSingularity,
            ' which is off by default.
            Return ToDouble(ReadSetting("SimulationSafety", "StopOnSingularityAngle", 5.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("SimulationSafety", "StopOnSingularityAngle", value)
        End Set
    End Property

    Public Property SimulationSafety_StopSimulationOnReconfiguringMoves() As Boolean
        Get
            Return CBool(ReadSetting("SimulationSafety", "StopOnReconfiguringMoves", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("SimulationSafety", "StopOnReconfiguringMoves", value)
        End Set
    End Property

    Public Property SimulationTraceColour() As Integer
        Get
            Return CInt(ToDouble(ReadSetting("Simulation", "TraceColour", 5)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("Simulation", "TraceColour", value)
        End Set
    End Property

    Public Property SimulationTraceEnabled() As Boolean
        Get
            Return CBool(ReadSetting("Simulation", "TraceEnabled", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "TraceEnabled", value)
        End Set
    End Property

    Public Property SimulationTransitionsAngularTolerance() As Double
        Get
            ' Both transition tolerances default to 1.0 and are written invariantly; for example,
            ' 0.25 is stored as "0.25".
            Return ToDouble(ReadSetting("Simulation", "TransitionsAngularTolerance", 1.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("Simulation", "TransitionsAngularTolerance", value)
        End Set
    End Property

    Public Property SimulationTransitionsLinearTolerance() As Double
        Get
            Return ToDouble(ReadSetting("Simulation", "TransitionsLinearTolerance", 1.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("Simulation", "TransitionsLinearTolerance", value)
        End Set
    End Property

    Public Property SingularityAvoidanceAngle() As Double
        Get
            ' The four singularity avoidance values default to Angle 10, DistPerDegree 1, MaxStep
            ' 5 and Step 1. Each is read and written on its own, with no check between them.
            Return ToDouble(ReadSetting("SingularityAvoidance", "Angle", 10.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("SingularityAvoidance", "Angle", value)
        End Set
    End Property

    Public Property SingularityAvoidanceDistPerDegree() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAvoidance", "DistPerDegree", 1.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("SingularityAvoidance", "DistPerDegree", value)
        End Set
    End Property

    Public Property SingularityAvoidanceMaxStep() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAvoidance", "MaxStep", 5.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("SingularityAvoidance", "MaxStep", value)
        End Set
    End Property

    Public Property SingularityAvoidanceStep() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAvoidance", "Step", 1.0))
        End Get
        Set(ByVal value As Double)
            WriteSetting("SingularityAvoidance", "Step", value)
        End Set
    End Property

    Public Property SpaceBallEnabled() As Boolean
        Get
            Return CBool(ReadSetting("Spaceball", "Enabled", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Spaceball", "Enabled", value)
        End Set
    End Property

    Public Property SpaceballLinearAmplitudePercentage() As Integer
        Get
            ' The four Spaceball percentages default to 50 each. Values are stored as written,
            ' with no clamp to 0..100.
            Return CInt(ToDouble(ReadSetting("Spaceball", "LinearAmplitude", 50)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("Spaceball", "LinearAmplitude", value)
        End Set
    End Property

    Public Property SpaceballLinearSensitivityPercentage() As Integer
        Get
            Return CInt(ToDouble(ReadSetting("Spaceball", "LinearSensitivity", 50)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("Spaceball", "LinearSensitivity", value)
        End Set
    End Property

    Public Property SpaceballRotaryAmplitudePercentage() As Integer
        Get
            Return CInt(ToDouble(ReadSetting("Spaceball", "RotaryAmplitude", 50)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("Spaceball", "RotaryAmplitude", value)
        End Set
    End Property

    Public Property SpaceballRotarySensitivityPercentage() As Integer
        Get
            Return CInt(ToDouble(ReadSetting("Spaceball", "RotarySensitivity", 50)))
        End Get
        Set(ByVal value As Integer)
            WriteSetting("Spaceball", "RotarySensitivity", value)
        End Set
    End Property

    Public Property TeachPendantRotaryConvention() As Enums.RotaryConvention
        Get
            Return CType(ReadEnum("TeachPendant", "RotaryConvention", Enums.RotaryConvention.Robot), Enums.RotaryConvention)
        End Get
        Set(ByVal value As Enums.RotaryConvention)
            WriteSetting("TeachPendant", "RotaryConvention", CInt(value))
        End Set
    End Property

    Public Property TraceRelative() As PowerMILLFun.enumTraceReference
        Get
            ' Defaults to Automatic and is stored as the enum's integer, like the other enum
            ' settings.
            Return CType(ReadEnum("Simulation", "TraceRelative", PowerMILLFun.enumTraceReference.Automatic), PowerMILLFun.enumTraceReference)
        End Get
        Set(ByVal value As PowerMILLFun.enumTraceReference)
            WriteSetting("Simulation", "TraceRelative", CInt(value))
        End Set
    End Property

    Public Property TransformToolpathSimulation() As Boolean
        Get
            ' Also gates AutoLoadSimulation: when False, no toolpath simulation file is loaded,
            ' whatever its size.
            Return CBool(ReadSetting("Simulation", "TransformToolpathSimulation", True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "TransformToolpathSimulation", value)
        End Set
    End Property

    Public Property UpdatePowerMILLOrientationVector() As Boolean
        Get
            Return CBool(ReadSetting("Simulation", "UpdateOrientationVector", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "UpdateOrientationVector", value)
        End Set
    End Property

    Public Property UpdateVectorConstraint() As Boolean
        Get
            Return CBool(ReadSetting("Simulation", "UpdateVectorConstraint", False))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("Simulation", "UpdateVectorConstraint", value)
        End Set
    End Property

    Public Property TeachPendantSpeed1Linear() As Double
        Get
            ' The teach pendant speeds come in five steps of three values each. Defaults rise with
            ' the step: linear 0.1, 1, 5, 10, 50; rotary 0.01, 0.1, 1, 5, 10; linearisation 1, 2,
            ' 5, 10, 20. Writes are not checked to keep that order.
            Return ToDouble(ReadSetting("TeachPendant", "Speed1Linear", 0.1))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed1Linear", value)
        End Set
    End Property

    Public Property TeachPendantSpeed1Rotary() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed1Rotary", 0.01))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed1Rotary", value)
        End Set
    End Property

    Public Property TeachPendantSpeed1Linearisation() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed1Linearisation", 1))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed1Linearisation", value)
        End Set
    End Property

    Public Property TeachPendantSpeed2Linear() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed2Linear", 1))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed2Linear", value)
        End Set
    End Property

    Public Property TeachPendantSpeed2Rotary() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed2Rotary", 0.1))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed2Rotary", value)
        End Set
    End Property

    Public Property TeachPendantSpeed2Linearisation() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed2Linearisation", 2))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed2Linearisation", value)
        End Set
    End Property

    Public Property TeachPendantSpeed3Linear() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed3Linear", 5))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed3Linear", value)
        End Set
    End Property

    Public Property TeachPendantSpeed3Rotary() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed3Rotary", 1))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed3Rotary", value)
        End Set
    End Property

    Public Property TeachPendantSpeed3Linearisation() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed3Linearisation", 5))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed3Linearisation", value)
        End Set
    End Property

    Public Property TeachPendantSpeed4Linear() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed4Linear", 10))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed4Linear", value)
        End Set
    End Property

    Public Property TeachPendantSpeed4Rotary() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed4Rotary", 5))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed4Rotary", value)
        End Set
    End Property

    Public Property TeachPendantSpeed4Linearisation() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed4Linearisation", 10))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed4Linearisation", value)
        End Set
    End Property

    Public Property TeachPendantSpeed5Linear() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed5Linear", 50))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed5Linear", value)
        End Set
    End Property

    Public Property TeachPendantSpeed5Rotary() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed5Rotary", 10))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed5Rotary", value)
        End Set
    End Property

    Public Property TeachPendantSpeed5Linearisation() As Double
        Get
            Return ToDouble(ReadSetting("TeachPendant", "Speed5Linearisation", 20))
        End Get
        Set(ByVal value As Double)
            WriteSetting("TeachPendant", "Speed5Linearisation", value)
        End Set
    End Property

    ''' <summary>
    ''' The settings from here down have no setter. They change only by editing the file or by
    ''' writing through DirectXml.
    ''' </summary>
    Public ReadOnly Property AxesLimitsFromMTD() As Boolean
        Get
            Return CBool(ReadSetting("AxesLimitsAnalysis", "MTDFileLimits", True))
        End Get
    End Property

    Public ReadOnly Property CurrentLibraryWorkingDirectory() As String
        Get
            ' Defaults to "User". CurrentLibraryPath compares this value case-insensitively with
            ' "PROJECT", so any other text, not just "User", means the user path is tried first.
            Return ReadSetting("Directories", "WorkingDirectory", "User")
        End Get
    End Property

    Public ReadOnly Property LibraryUserPath() As String
        Get
            ' Empty by default, in which case CurrentLibraryPath falls back to the plug-in's data
            ' folder.
            Return ReadSetting("Directories", "Path", "")
        End Get
    End Property

    Public ReadOnly Property SingularityWristAngleTolerance() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAnalysis", "WristAngleTol", 5.0))
        End Get
    End Property

    Public ReadOnly Property SingularityElbowAngleTolerance() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAnalysis", "ElbowAngleTol", 5.0))
        End Get
    End Property

    Public ReadOnly Property SingularityAlignAngleTolerance() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAnalysis", "AlignAngleTol", 5.0))
        End Get
    End Property

    Public ReadOnly Property SingularityAlignXDistanceTolerance() As Double
        Get
            Return ToDouble(ReadSetting("SingularityAnalysis", "AlignXDistTol", 5.0))
        End Get
    End Property

    Public ReadOnly Property SpaceBallEndMoveTimeOut() As Integer
        Get
            Return CInt(ToDouble(ReadSetting("Spaceball", "EndMoveTimeOut", 200)))
        End Get
    End Property

    Public ReadOnly Property WorkplaneBy3PointsOffset() As Double
        Get
            ' Defaults to 0 and, like the other doubles, accepts either decimal mark when read.
            Return ToDouble(ReadSetting("WorkplaneCalculation", "By3PointsOffset", 0.0))
        End Get
    End Property

    Public ReadOnly Property StoreRobotsLibraryIntoRegistry() As Boolean
        Get
            ' Defaults to False. Like the rest of this group, it is read-only here.
            Return CBool(ReadSetting("Directories", "StoreRobotsLibraryIntoRegistry", False))
        End Get
    End Property
#End Region

End Class
