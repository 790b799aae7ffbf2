' Opens the plug-in's windows and handles start-up and shutdown against the host session through
' Pmill and PowerMILLFun. In PublicFunctions, each entry point creates a new form, stores it in a
' shared variable and shows it, usually owned by oRemote. A few of these forms are modal and block
' until closed. In Startup, ApplicationInitializePlugIn puts the config files in place and creates
' oAppConfig, which ApplicationInitialize reads, so it has to run first. PlugInInitialized then
' saves the host's dialog switches and replays the host's active entities. ApplicationUnInitialize
' resets host settings, deletes the registered files and restores the saved switches.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports RobotSimulationLibrary

Friend Class PublicFunctions

    ''' <summary>
    ''' Shared culture for reading and writing numbers regardless of the user's regional settings,
    ''' so for example a decimal point stays a point.
    ''' </summary>
    Public Shared _InvariantCulture As CultureInfo = CultureInfo.InvariantCulture

    Public Shared Sub OpenHelpFolder()
        ' Any failure to start the help path, such as a missing folder, is swallowed, so the call
        ' then simply does nothing.
        Try
            Process.Start(oFiles.HelpPath)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    Public Shared Sub DisplaySpaceMouseSettingForm()
        ' The form is owned by the teach pendant window rather than oRemote, so it stays in front
        ' of that window.
        oSpaceBallSettings = New frmSpaceballSettings
        oSpaceBallSettings.Show(oTeachPendant)
    End Sub

    Public Shared Sub DisplayRobotCellSetupForm()
        Dim oForm As New frmCellConfigurator
        oForm.ShowDialog(oRemote)
    End Sub

    ''' <summary>
    ''' Tool calibration opens modeless and the call returns at once. Every other display type opens
    ''' modally, and the call returns only after the form is closed.
    ''' </summary>
    Public Shared Sub DisplayToolCalibrationForm(Type As frmToolCalibration.enumType)
        oToolCalibration = New frmToolCalibration
        oToolCalibration.DisplayType = Type

        If Type = frmToolCalibration.enumType.ToolCalibration Then
            oToolCalibration.Show(oRemote)
        Else
            oToolCalibration.ShowDialog(oRemote)
        End If
    End Sub

    Public Shared Sub DisplayRobotWorkplaneCalculator(Type As frmWorkplaneCalculation.enumType)
        oWorkplaneCalculator = New frmWorkplaneCalculation
        oWorkplaneCalculator.DisplayType = Type

        oWorkplaneCalculator.Show(oRemote)
    End Sub

    Public Shared Sub DisplayRobotConfigurationForm(Optional ShowPostprocessorPage As Boolean = False)
        oRobotConfiguration = New frmRobotConfiguration
        oRobotConfiguration.Show(oRemote)

        ' The node is chosen after Show, once the form is on screen. It is looked up by the key
        ' "NodePostprocessor", and Do_DisplaySelectedNodeIndex is then called to update the form
        ' for that selection.
        If ShowPostprocessorPage Then
            oRobotConfiguration.TreeViewOptions.SelectedNode = oRobotConfiguration.TreeViewOptions.Nodes("NodePostprocessor")
            oRobotConfiguration.Do_DisplaySelectedNodeIndex()
        End If

    End Sub

    Public Shared Sub DisplayTransformationConverter()
        oDisplayTransformationConverter = New frmTransformationConverter
        oDisplayTransformationConverter.Show(oRemote)
    End Sub

    Public Shared Sub DisplaySimulationSafetyForm()
        oSimulationSafetyForm = New frmSimulationSafety
        oSimulationSafetyForm.ShowDialog(oRemote)
    End Sub

    ''' <summary>
    ''' The guard on oOptions means that while it still holds a form, a second call shows nothing.
    ''' With no wrapper, the form is modal to oRemote; with a wrapper, it is modeless and owned by
    ''' that window.
    ''' </summary>
    Public Shared Sub DisplayOptionsForm(Optional oWindowWrapper As WindowWrapper = Nothing)
        If oOptions Is Nothing Then
            oOptions = New frmOptions

            If oWindowWrapper Is Nothing Then
                oOptions.ShowDialog(oRemote)
            Else
                oOptions.Show(oWindowWrapper)
            End If
        End If
    End Sub

    Public Shared Sub DisplaySpeedUnitConverter()
        oUnitConverter = New frmUnitConverter
        oUnitConverter.Show(oRemote)
    End Sub


    Public Shared Sub DisplayBatchSimulateForm()
        oBatchSimulate = New frmBatchSimulate
        oBatchSimulate.Show(oRemote)
    End Sub


    Public Shared Sub DisplayToolDatabase()
        oToolDatabase = New frmToolLengthDatabase
        oToolDatabase.Show(oRemote)
    End Sub

    ''' <summary>
    ''' The default empty path, or a path to a file that does not exist, returns without opening
    ''' anything.
    ''' </summary>
    Public Shared Sub DisplayPostProcessorEditor(Optional PostprocessorPath As String = "")
        ' The post-processor file is opened with the program the system associates with it.
        If PostprocessorPath = "" OrElse Not File.Exists(PostprocessorPath) Then Exit Sub
        Process.Start(New ProcessStartInfo(PostprocessorPath) With {.UseShellExecute = True})
    End Sub

    Public Shared Sub DisplaySimulationInformation()
        oSimulationInfo = New frmSimulationInfo
        oSimulationInfo.Show(oRemote)
    End Sub

    Public Shared Sub DisplayPartPositioner()
        oPartPositioning = New frmPartPositioning
        oPartPositioning.Show(oRemote)
    End Sub

    Public Shared Sub DisplayTeachAndLearn()
        oTeachAndLearn = New frmTeachAndLearn
        oTeachAndLearn.Show(oRemote)
    End Sub

    Public Shared Sub DisplayTeachPendant()
        oTeachPendant = New frmTeachPendant
        oTeachPendant.Show(oRemote)
    End Sub

    Public Shared Sub DisplayCartesianPositioner()
        oCartesianPositionner = New frmCartesianPositioner
        oCartesianPositionner.Show(oRemote)
    End Sub

    Public Shared Sub DisplayRotaryTableCalibration()
        oRotaryTableCalibration = New frmTableCalibration()
        oRotaryTableCalibration.Show(oRemote)
    End Sub

    Public Shared Sub DisplayTapeFileImport()
        oNCFileImport = New frmNCFileImport
        oNCFileImport.Show(oRemote)
    End Sub

    Public Shared Sub DisplayDebugForm()
        oDEBUG = New frmDEBUG
        ' Unlike the other forms, this one is owned by oLibrary.
        oDEBUG.Show(oLibrary)
    End Sub

    ''' <summary>
    ''' Two checks gate the form. PowerMILLProjectExists(True) must report a project, and the
    ''' post-processor version must be at least 2.1. A version of 2.0, for example, fails the second
    ''' check and gets a translated warning that shows the current version string.
    ''' </summary>
    Public Shared Sub DisplayFixtureOffsetDatabase()
        If PowerMILLProjectExists(True) Then
            If Robot.PostProcessor.Version >= 2.1 Then
                oFixtureOffsetDatabase = New frmFixtureOffsetDatabase
                oFixtureOffsetDatabase.Show(oRemote)
            Else
                MessageBox.Show(Translate("This feature is only available with postprocessor version 2.1 or above\n\n The current postprocessor version is:") + "  " + Robot.PostProcessor.VersionInString, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

End Class

Friend Class Startup

    ''' <summary>
    ''' Copies of the host's message and error dialog switches, read in ApplicationInitialize and
    ''' written back in ApplicationUnInitialize. Both default to True if they were never read.
    ''' </summary>
    Private Shared oDialogMessage As Boolean = True
    Private Shared oDialogError As Boolean = True

    ''' <summary>
    ''' IsPluginloading is cleared only after initialization and language loading. The entity and
    ''' project handlers that the replay below calls therefore run with the loading flag already
    ''' off.
    ''' </summary>
    Friend Shared Sub PlugInInitialized()
        ApplicationInitialize()
        LoadLanguages()
        IsPluginloading = False

        CheckIfAnExistingRobotProjectExistsAndInitialize()
    End Sub

    ''' <summary>
    ''' Brings the plug-in in line with whatever was open in the host when it loaded. The tool,
    ''' boundary and workplane combo boxes are refilled first. Each active entity is then passed to
    ''' EntityActivated in a dictionary keyed by EntityType and Name.
    ''' </summary>
    Friend Shared Sub CheckIfAnExistingRobotProjectExistsAndInitialize()

        UpdateAllToolCombobox()
        UpdateAllBoundaryCombobox()
        UpdateAllWorkplaneCombobox()

        'Updating active entity in combo box
        Dim ReturnValue As String = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.MachineTool)
        ' GetActiveEntityOf returns an empty string when nothing of that type is active, and then
        ' no activation is replayed.
        If ReturnValue <> "" Then
            EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Machinetool"}, _
                                                                     {"Name", ReturnValue}})
        End If

        ReturnValue = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.Tool)
        If ReturnValue <> "" Then
            EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Tool"}, _
                                                                     {"Name", ReturnValue}})
        End If

        ReturnValue = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.Workplane)
        If ReturnValue <> "" Then
            EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Workplane"}, _
                                                                     {"Name", ReturnValue}})
        End If

        ' The project path goes through ProjectOpened before the active toolpath is replayed, so
        ' the toolpath is handled after the project.
        ReturnValue = Pmill.GetPowerMILLProjectPath
        If ReturnValue <> "" Then
            ProjectOpened(New Dictionary(Of String, String) From {{"Path", ReturnValue}})
        End If

        ReturnValue = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.Toolpath)
        If ReturnValue <> "" Then
            EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Toolpath"}, _
                                                                     {"Name", ReturnValue}})
        End If

    End Sub

    ''' <summary>
    ''' Each default file is copied only when its target is missing, so an existing file is never
    ''' overwritten. The folder of the config file is created first so the copies have a
    ''' destination.
    ''' </summary>
    Friend Shared Sub ApplicationInitializePlugIn()
        'When it is loading the postprocessor it basically read the language file, so it is very important
        'to do this before plugin initialization (so everything is translated)

        oFiles = New clsFiles

        'create folder
        If Not Directory.Exists(Path.GetDirectoryName(oFiles.ApplicationConfigFilePath)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(oFiles.ApplicationConfigFilePath))
        End If

        'Conf files
        If Not File.Exists(oFiles.ApplicationConfigFilePath) Then
            File.Copy(oFiles.ApplicationConfigFilePathLOCAL, oFiles.ApplicationConfigFilePath)
        End If

        'PowerMILL Macro
        If Not File.Exists(oFiles.PowerMILLMacroFilePath) Then
            File.Copy(oFiles.PowerMILLMacroFilePathLOCAL, oFiles.PowerMILLMacroFilePath)
        End If

        ' The robot library comes from the CommonApplicationData copy when that file exists,
        ' otherwise from the LOCAL path.
        If Not File.Exists(oFiles.RobotLibraryFilePath) Then
            If File.Exists(oFiles.RobotLibraryFilePath_2016CommonApplicationData) Then
                File.Copy(oFiles.RobotLibraryFilePath_2016CommonApplicationData, oFiles.RobotLibraryFilePath)
            Else
                File.Copy(oFiles.RobotLibraryFilePathLOCAL, oFiles.RobotLibraryFilePath)
            End If
        End If

        'Path is given from the config file
        oAppConfig = New clsApplication

    End Sub

    ''' <summary>
    ''' Host dialogs are turned off before the resets below so none of them stops for a message. The
    ''' switches saved at start-up are only restored at the very end.
    ''' </summary>
    Friend Shared Sub ApplicationUnInitialize()

        'Before exiting, make sure that Macro in Powermill continues...
        Pmill.DialogsAndMessagesOFF(True, False)

        'Set back X and W in automatic mode
        PowerMILLFun.LockWorkplaneAll(PowerMILLFun.enumONOFF.StatusOFF)
        PowerMILLFun.Preview_LinkMoveType(Enumerators.OnOffState.IsOFF)
        PowerMILLFun.SetToolWorkplaneGiven()
        PowerMILLFun.SimulateToolDirectionNone()
        PowerMILLFun.SimulateSinguarityAngle(0)
        PowerMILLFun.SingularityAvoidance(PowerMILLFun.enumONOFF.StatusOFF)

        PowerMILLFun.DisplayToolWorkplane(False)
        PowerMILLFun.LockGraphics(False)

        'Reset the parameter
        PowerMILLFun.SetRTCP(PowerMILLFun.enumONOFF.StatusOFF)

        PowerMILLFun.SimulateHome() 'Just a way for the value in PPVariables.xml to be reloaded

        ' Each file registered during the session is deleted. A file that cannot be removed, for
        ' instance because it is locked, is skipped without halting shutdown.
        For Each srFileName As String In oFileToDeleteWhenShutDown
            If File.Exists(srFileName) Then
                Try
                    File.Delete(srFileName)
                Catch ex As Exception
                End Try
            End If
        Next

        'Now allow messages and dialog from powermill again
        Pmill.DialogMessageAndError(DialogMessage, DialogError)

    End Sub

    Friend Shared Sub ApplicationInitialize()

        'Need to save Macro in Powermill settings...
        DialogMessage = CBool(Pmill.GetParameterValueTerse("powermill.Status.Dialog.Message"))
        DialogError = CBool(Pmill.GetParameterValueTerse("powermill.Status.Dialog.Error"))

        oWarning = New frmWarning

        'Properly set the remote buttons.
        oRemote.IsSimulationToolBarLoading = False

        ' Starts the shutdown delete list empty; ApplicationUnInitialize walks it.
        oFileToDeleteWhenShutDown = New List(Of String)

        'Always enable the show remote button 
        oRemote.ButShowRemote.Enabled = True

        ' These checkbox states come from oAppConfig, which must already exist at this point.
        oPRIPost.ChkCreateProgramInSubFolder.Checked = oAppConfig.OutputInSubDirectory
        oPRIPost.ChkDeleteOutputDirBeforeWriting.Checked = oAppConfig.RemoveExistingDirectory

        'List robot
        oLibrary.RefreshListOfRobots()

        'Don't start the sim yet
        oReplayToolBarContainer.Enabled = False

        'Load collision
        PowerMILLFun.Collisions.UpdateCollisionStateDisplay()

        'Now allow display of messages and dialog from powermill
        Pmill.DialogsAndMessagesON(True, True)

        oDEBUG.AddMessage("'ApplicationInitialize' is now finished", frmDEBUG.EnumDebugType.IsOther, Nothing)

    End Sub

    ''' <summary>
    ''' Polls the host with a cheap query. While the call throws, the host is treated as busy, and
    ''' the loop sleeps 250 ms and retries. The first call that returns ends the loop after one more
    ''' 250 ms pause. There is no retry limit, so the method returns only once a call succeeds.
    ''' </summary>
    Friend Shared Sub WaitWhilePowerMILLIsBusy()
        Do
            Try
                'Poor way to see if PM is busy or not.
                Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, "")
                Thread.Sleep(250)
            Catch ex As Exception
                Thread.Sleep(250)
                Continue Do
            End Try
            Exit Do
        Loop
    End Sub

    'Having those getter/ setter allow to read those parameter once the buffer is in normal readding mode
    Friend Shared Property DialogMessage As Boolean
        Get
            Return oDialogMessage
        End Get
        Set(value As Boolean)
            oDialogMessage = value
        End Set
    End Property

    Friend Shared Property DialogError As Boolean
        Get
            Return oDialogError
        End Get
        Set(value As Boolean)
            oDialogError = value
        End Set
    End Property

End Class
