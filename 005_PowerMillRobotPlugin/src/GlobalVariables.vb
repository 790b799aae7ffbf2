Imports PowerMillRobot
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathObjects

''' <summary>
''' Process-wide state for the plugin. Every member is Shared, so all forms and event handlers read
''' and write the same instances and flags.
''' </summary>
Class GlobalVariables
    ''' <summary>
    ''' Initialize sets this to 1 and resets it on every call; until then it holds the Double
    ''' default of 0.
    ''' </summary>
    Public Shared PointParameterProximityTolerance As Double
    ''' <summary>
    ''' Must equal robot axes plus external axes: 6 + 12 = 18. Keep the three constants consistent
    ''' when changing any of them.
    ''' </summary>
    Public Const _TotalNumberOfAxis As Int32 = 18
    ''' <summary>
    ''' Const values are copied into each use when that code is compiled, so any assembly reading
    ''' these three must be rebuilt after a change.
    ''' </summary>
    Public Const _TotalNumberOfRobotAxis As Int32 = 6
    Public Const _TotalNumberOfExternalAxis As Int32 = 12
    Public Const ConstCheckForDecimalPoint As Boolean = False
    ''' <summary>
    ''' Matches the decimal separator of _nfi, which Initialize builds from en-US with user
    ''' overrides ignored, so text formatted with _nfi uses this same character.
    ''' </summary>
    Public Const ConstDecimalPoint As String = "."
    Public Const NcToolWkpName As String = "NcToolWkp"
    Public Const _SpaceReplacementChar As Char = "_"
    ''' <summary>
    ''' Initialize resets this to False on each call, whatever state the debug form is in.
    ''' </summary>
    Public Shared IsDebugFormOpen As Boolean
    ''' <summary>
    ''' Initialize assigns a new frmDEBUG on every call, so a repeated Initialize replaces the
    ''' reference and callers holding the old instance keep a different form.
    ''' </summary>
    Friend Shared oDEBUG As frmDEBUG
    ''' <summary>
    ''' None of the references from here down to oOptions is assigned in this class, so each stays
    ''' Nothing until other code in the same assembly sets it.
    ''' </summary>
    Friend Shared oRemote As usrPRIRemote
    Friend Shared oPRIPost As usrPRIPost
    Friend Shared oLibrary As usrPRILibrary
    Friend Shared oRobotCell As usrPRIRobotCell
    Friend Shared oReplayToolBarContainer As SimulationReplayToolBarContainer
    Friend Shared oReplayToolBarTP As SimulationReplayToolBarTP
    Friend Shared oReplayToolBarNC As SimulationReplayToolBarNC
    Friend Shared oWarning As frmWarning
    Friend Shared oDisplayTransformationConverter As frmTransformationConverter
    Friend Shared oRobotConfiguration As frmRobotConfiguration
    Friend Shared oOrientationVectorsEditor As frmOrientationVectorsEditor
    Friend Shared oWorkplaneCalculator As frmWorkplaneCalculation
    Friend Shared oUnitConverter As frmUnitConverter
    Friend Shared oSimulationInfo As frmSimulationInfo
    Friend Shared oPartPositioning As frmPartPositioning
    Friend Shared oCartesianPositionner As frmCartesianPositioner
    Friend Shared oRotaryTableCalibration As frmTableCalibration
    Friend Shared oBatchSimulate As frmBatchSimulate
    Friend Shared oTeachAndLearn As frmTeachAndLearn
    Friend Shared oTeachPendant As frmTeachPendant
    Friend Shared oSpaceBallSettings As frmSpaceballSettings
    Friend Shared oToolDatabase As frmToolLengthDatabase
    Friend Shared oToolCalibration As frmToolCalibration
    Friend Shared oSpindleCalibration As frmSpindleCalibration
    Friend Shared oFixtureOffsetDatabase As frmFixtureOffsetDatabase
    Friend Shared oNCFileImport As frmNCFileImport
    Friend Shared oAbout As frmAbout
    Friend Shared oOptions As frmOptions
    ''' <summary>
    ''' Not assigned here; any member that calls into it before other code sets it will meet
    ''' Nothing.
    ''' </summary>
    Friend Shared Pmill As PowerMILLAutomation
    Friend Shared oAppConfig As clsApplication
    Friend Shared oPRIProject As PowerMILLRobotProject
    Friend Shared oFiles As clsFiles
    Friend Shared oRobotLibrary As XmlDOM
    Friend Shared Robot As RobotSimulation
    ''' <summary>
    ''' Never created in this class, unlike the workplane lists, so it stays Nothing until other
    ''' code assigns a dictionary.
    ''' </summary>
    Public Shared RobotConfigurationDicForNC As Dictionary(Of String, String)
    ''' <summary>
    ''' Only its initializer sets this. Initialize leaves it alone, so a repeated Initialize keeps
    ''' the last constraint.
    ''' </summary>
    Public Shared oCurrentToolAxisConstraint As ToolAxisConstraint = ToolAxisConstraint.None
    ''' <summary>
    ''' Initialize sets ReverseZ on each call; before that the field holds the enum's zero value.
    ''' </summary>
    Public Shared oCurrentToolOrientationVectorConstraint As ToolConstraint
    ''' <summary>
    ''' Initialize sets this to Direction on each call.
    ''' </summary>
    Public Shared oCurrentSpaceConstraint As SpaceConstraint
    ''' <summary>
    ''' Initialize clears this back to Nothing on every call, so a start position recorded earlier
    ''' does not survive a repeated Initialize.
    ''' </summary>
    Public Shared RobotToolpathSimulationStartPosition As PowerMILLSimuPoint
    ''' <summary>
    ''' Initialize resets this flag to False on each call.
    ''' </summary>
    Public Shared IsRecording As Boolean
    Public Shared IsAttachButtonOnWarningState As Boolean
    Public Shared IsPluginloading As Boolean
    Public Shared IsRobotLoading As Boolean
    Public Shared IsRobotDisplayed As Boolean
    ''' <summary>
    ''' Initialize does not touch this flag, so it keeps its value across repeated calls and starts
    ''' as False.
    ''' </summary>
    Public Shared WasToolWorkplaneDisplayed As Boolean
    Public Shared StartupMacroHasBeenExecuted As Boolean
    ''' <summary>
    ''' Initialize replaces this with an empty list on each call, so paths added before a repeated
    ''' Initialize are no longer held here.
    ''' </summary>
    Public Shared oFileToDeleteWhenShutDown As List(Of String)
    Public Shared IsUpdatingNCInformations As Boolean
    ''' <summary>
    ''' Like WasToolWorkplaneDisplayed and the flag below, Initialize leaves this alone, so it
    ''' starts False and keeps its value across repeated calls.
    ''' </summary>
    Public Shared DisplayRobotConfigurationWarning As Boolean
    Public Shared RobotConfigurationChangeNeedsRobotReloading As Boolean
    ''' <summary>
    ''' Initialize sets this to 2 on each call.
    ''' </summary>
    Public Shared SmoothingMinValue As Int32
    ''' <summary>
    ''' Two separate cultures: this one is the invariant culture, while _nfi comes from en-US; both
    ''' use "." as the decimal separator.
    ''' </summary>
    Public Shared _InvariantCulture As Globalization.CultureInfo
    Public Shared _nfi As Globalization.NumberFormatInfo
    Public Shared FontManufacturer As Font

    ''' <summary>
    ''' Filled by Initialize with 26 names: four cf entries, Conf0 to Conf5, four Bin/Int entries,
    ''' Type1 to Type6, and A1Start to A6Start. Being an array, it has a fixed length.
    ''' </summary>
    Public Shared RobotConfigurationVariableList As String()
    ''' <summary>
    ''' Combined list built by Initialize from the tool list followed by the base list, 34 entries
    ''' in all.
    ''' </summary>
    Public Shared RobotWorkplanesVariableList As List(Of String)
    Public Shared RobotWorkplanesToolVariableList As List(Of String)
    Public Shared RobotWorkplanesBaseVariableList As List(Of String)

    ''' <summary>
    ''' Every member is Shared, so creating an instance sets up nothing; only Initialize fills the
    ''' state.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Must run before anything reads _nfi, _InvariantCulture, the variable lists or oDEBUG. These
    ''' stay Nothing until this runs.
    ''' </summary>
    Public Shared Sub Initialize()

        ' These also have False initializers further down. Setting them here returns them to False
        ' on every call.
        oPrewiew_PANASONIC_ROBOT = False
        oPrewiew_REIS_ROBOT = False
        ' Passing False ignores the user's regional overrides, so _nfi always formats with the
        ' en-US separators whatever the Windows settings are.
        _nfi = New Globalization.CultureInfo("en-US", False).NumberFormat
        ' The invariant culture is a shared read-only instance, so every call stores the same
        ' object.
        _InvariantCulture = Globalization.CultureInfo.InvariantCulture
        IsDebugFormOpen = False
        ' A new bold 10-point font object is created on each call and replaces the previous
        ' reference.
        FontManufacturer = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

        ' The order of this array is the order the names are stored in; code that walks it sees
        ' cf1 first and A6Start last.
        RobotConfigurationVariableList = New String() {"RobotCfg_cf1",
                                                       "RobotCfg_cf4",
                                                       "RobotCfg_cf6",
                                                       "RobotCfg_cfx",
                                                       "RobotCfg_Conf0",
                                                       "RobotCfg_Conf1",
                                                       "RobotCfg_Conf2",
                                                       "RobotCfg_Conf3",
                                                       "RobotCfg_Conf4",
                                                       "RobotCfg_Conf5",
                                                       "RobotCfg_TBin",
                                                       "RobotCfg_SBin",
                                                       "RobotCfg_TInt",
                                                       "RobotCfg_SInt",
                                                       "RobotCfg_Type1",
                                                       "RobotCfg_Type2",
                                                       "RobotCfg_Type3",
                                                       "RobotCfg_Type4",
                                                       "RobotCfg_Type5",
                                                       "RobotCfg_Type6",
                                                       "RobotCfg_A1Start",
                                                       "RobotCfg_A2Start",
                                                       "RobotCfg_A3Start",
                                                       "RobotCfg_A4Start",
                                                       "RobotCfg_A5Start",
                                                       "RobotCfg_A6Start"}

        ' Tool workplane names, 14 entries.
        RobotWorkplanesToolVariableList = New List(Of String)(New String() {"WkpToolNumber",
                                                                            "WkpToolX",
                                                                            "WkpToolY",
                                                                            "WkpToolZ",
                                                                            "WkpToolQ1",
                                                                            "WkpToolQ2",
                                                                            "WkpToolQ3",
                                                                            "WkpToolQ4",
                                                                            "WkpToolRx",
                                                                            "WkpToolRy",
                                                                            "WkpToolRz",
                                                                            "WkpToolR1",
                                                                            "WkpToolR2",
                                                                            "WkpToolR3"})
        ' Base workplane names, 20 entries: the same 14 pattern as the tool list plus six OX/OY
        ' axis components.
        RobotWorkplanesBaseVariableList = New List(Of String)(New String() {"WkpBaseNumber",
                                                                            "WkpBaseX",
                                                                            "WkpBaseY",
                                                                            "WkpBaseZ",
                                                                            "WkpBaseQ1",
                                                                            "WkpBaseQ2",
                                                                            "WkpBaseQ3",
                                                                            "WkpBaseQ4",
                                                                            "WkpBaseRx",
                                                                            "WkpBaseRy",
                                                                            "WkpBaseRz",
                                                                            "WkpBaseR1",
                                                                            "WkpBaseR2",
                                                                            "WkpBaseR3",
                                                                            "WkpBaseOX.X",
                                                                            "WkpBaseOX.Y",
                                                                            "WkpBaseOX.Z",
                                                                            "WkpBaseOY.X",
                                                                            "WkpBaseOY.Y",
                                                                            "WkpBaseOY.Z"})

        ' A new list on every call, so a repeated Initialize does not append duplicates. It gets
        ' tool names first, then base names: 14 + 20 = 34 entries.
        RobotWorkplanesVariableList = New List(Of String)

        ' The tool names are copied first, so in the combined list index 0 is WkpToolNumber and
        ' index 13 is WkpToolR3.
        For Each WorkplaneVariable In RobotWorkplanesToolVariableList
            RobotWorkplanesVariableList.Add(WorkplaneVariable)
        Next

        ' The base names are appended after the 14 tool names, so WkpBaseNumber lands at index 14
        ' and WkpBaseOX.X at 14 + 14 = 28.
        For Each WorkplaneVariable In RobotWorkplanesBaseVariableList
            RobotWorkplanesVariableList.Add(WorkplaneVariable)
        Next

        ' A fresh list, so a repeated Initialize starts with no files queued.
        oFileToDeleteWhenShutDown = New List(Of String)
        ' Unlike most flags here, this one is set to True on every call.
        IsRobotDisplayed = True
        oCurrentToolOrientationVectorConstraint = ToolConstraint.ReverseZ
        oCurrentSpaceConstraint = SpaceConstraint.Direction
        RobotToolpathSimulationStartPosition = Nothing
        IsRecording = False
        IsAttachButtonOnWarningState = False
        ' Starts True. Initialize never clears it.
        IsPluginloading = True
        IsRobotLoading = False
        IsUpdatingNCInformations = False
        ' Reset to 2 each time, overwriting any value set since the previous call.
        SmoothingMinValue = 2
        StartupMacroHasBeenExecuted = False
        ' Clears the last simulation path held in SimulationPlayer's shared field, so a repeated
        ' Initialize forgets it.
        SimulationPlayer.SimulationFilePathOfTheLastSimulation = ""
        ' Reset to 1 on each call; until the first call the field is 0.
        PointParameterProximityTolerance = 1

        ' Created last. The EventsActions handlers call oDEBUG.AddMessage, so any event raised
        ' before Initialize has run would find oDEBUG Nothing.
        oDEBUG = New frmDEBUG

    End Sub

    ''' <summary>
    ''' This initializer and the others below run once, when the type's shared fields are first set
    ''' up, not on each Initialize, so Initialize does not put this back to Nothing.
    ''' </summary>
    Friend Shared oSimulationSafetyForm As frmSimulationSafety = Nothing
    ''' <summary>
    ''' Initialize never resets this, so a stop request stays set across repeated Initialize calls
    ''' until code clears it through this field or GlobalStop.
    ''' </summary>
    Public Shared oGlobalStop As Boolean = False
    ''' <summary>
    ''' Reads and writes the same field as the public oGlobalStop, so setting either one has the
    ''' same effect.
    ''' </summary>
    Public Shared Property GlobalStop As Boolean
        Get
            ' No extra logic, so reading GlobalStop and reading oGlobalStop always give the same
            ' value.
            Return oGlobalStop
        End Get
        Set(ByVal Value As Boolean)
            ' The value is stored with no check or event, so nothing is notified when the stop
            ' state changes.
            oGlobalStop = Value
        End Set
    End Property

    Public Shared oPrewiew_PANASONIC_ROBOT As Boolean = False
    Public Shared oPrewiew_REIS_ROBOT As Boolean = False
    ''' <summary>
    ''' Not assigned in this class, so it stays Nothing until other code sets it.
    ''' </summary>
    Public Shared oTabPageToolAxisConstraint As TabPage

End Class
