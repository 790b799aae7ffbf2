' Reacts to PowerMILL plugin events and to space-mouse input for a robot simulation plugin. The
' host calls these Shared handlers with string dictionaries. Machine-tool activation loads a
' robot, enables the plugin panes and jogs to home on a separate thread. Deactivation, project
' close, a failed load or a read-only project instead reset that state and set
' GlobalVariables.Robot to Nothing. Toolpath, tool and entity events keep the active names in
' PowerMILLProject and the combo boxes in step, and movement events turn the host's position
' arguments into a PowerMILLSimuPoint stored as the current robot position. The nested SpaceBall
' class turns raw space-mouse readings into jog commands, and a background worker watches the
' readings and the robot position to detect when a movement ends, so axis priorities changed at
' its start can be restored.
Imports System.Threading
Imports System.ComponentModel
Imports Microsoft.Win32

''' <summary>
''' Every handler here is Shared and works through GlobalVariables, PowerMILLProject and the plugin
''' panes, so the handlers share state only through those globals and the Shared flags declared in
''' this class.
''' </summary>
Class PowerMILLEventsHandling

    Private IsPRIPluginActive As Boolean = False 'if True: the PRI plugin will displayed when a toolpath is displayed

#Region "Activation events"
    ''' <summary>
    ''' Backing field for ExecuteToolpathActivationEvents; it starts True, so toolpath activation
    ''' handling runs until something sets it to False.
    ''' </summary>
    Friend Shared oExecuteToolpathActivationEvents As Boolean = True
    ''' <summary>
    ''' Called from EntityActivated once the MTD at MachinePath has been accepted as a robot.
    ''' Project path, name and units are refreshed from the host first, because the read-only check
    ''' and the units switch below depend on them. It then loads the robot, configures the panes,
    ''' shows warnings and finally starts a thread that jogs to home. If loading fails, it hands
    ''' over to MachineToolDeactivated, which leaves GlobalVariables.Robot as Nothing.
    ''' </summary>
    Friend Shared Sub MachineToolActivated(ByVal MachinePath As String)
        Dim ErrorMessage As String = ""
        PowerMILLProject.Path = GlobalVariables.Pmill.GetPowerMILLProjectPath
        PowerMILLProject.Name = GlobalVariables.Pmill.GetPowerMILLProjectName
        PowerMILLProject.Units = GlobalVariables.Pmill.Units

        ' An empty path means the project has not been saved yet, so the write-access test is
        ' skipped. A read-only project directory stops the whole activation: no robot is loaded,
        ' and the panes are reset through MachineToolDeactivated with the message as warning text.
        If PowerMILLProject.Path <> "" Then
            If Not Functions.IsDirectoryWriteAccess(PowerMILLProject.Path) Then
                Dim msg As String = Translations.Translate("The PowerMill project directory is read-only. \nMake sure the directory has write access and try again.") & Environment.NewLine & Environment.NewLine & PowerMILLProject.Path
                MessageBox.Show(msg, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MachineToolDeactivated(msg)
                Exit Sub
            End If
        End If

        ' The configuration button shows the warning icon while loading; the block after the load
        ' result replaces it once the outcome is known.
        GlobalVariables.oRobotCell.ButRobotConfiguration.Image = My.Resources.resIcon.RobotConfigurationWarning32_1
        GlobalVariables.oRobotCell.ButRobotConfiguration.Refresh()

        ' Before a new robot is loaded, the robot origin goes back to the first entry (only when
        ' the list has entries), the replay file is cleared, and any active toolpath and tool are
        ' deactivated, so no simulation from the previous machine stays attached.
        If GlobalVariables.oRobotCell.CboRobotOrigin.Items.Count > 0 Then GlobalVariables.oRobotCell.CboRobotOrigin.SelectedIndex = 0
        GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
        PowerMILLFun.ActivateToolpath("", False)
        PowerMILLFun.ActivateTool("", False)

        ' ErrorMessage is passed to the loader; on failure the same variable goes to
        ' MachineToolDeactivated, which shows it in the remote's warning label when it is not
        ' empty.
        If GlobalVariables.oRemote.LoadRobotObject(MachinePath, ErrorMessage) Then 'load the robot 'C' object...

            'Specific robot preview drawing for REIS and Panasonic:
            If GlobalVariables.Robot.Configuration.RobotManufacturer = RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.PANASONIC Then
                ' These preview flags are set only here, for the two manufacturers named in the
                ' conditions; robots from other manufacturers leave them as they were.
                GlobalVariables.oPrewiew_PANASONIC_ROBOT = True
            ElseIf GlobalVariables.Robot.Configuration.RobotManufacturer = RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.REIS Then
                GlobalVariables.oPrewiew_REIS_ROBOT = True
            End If

            ' A robot project object is created here only when none exists and the PowerMILL
            ' project has a path; ProjectOpened and ProjectSavedAs always replace it with a new
            ' one.
            If GlobalVariables.oPRIProject Is Nothing AndAlso PowerMILLProject.Path <> "" Then ' the new PRT file must be created
                GlobalVariables.oPRIProject = New PowerMILLRobotProject(False)
            End If

            ' Copies the host units into the robot object;
            ' GetPowerMILLPointFromMachineToolMovementEvent relies on Robot.Units to convert
            ' imperial linear axis values to millimetres. Any other unit value throws, and that
            ' exception leaves this handler after the robot has already been loaded.
            Select Case GlobalVariables.Pmill.Units
                Case PowerMILLAutomation.enumUnit.Metric
                    GlobalVariables.Robot.Units = RobotSimulationLibrary.Enumerators.Units.Metric
                Case PowerMILLAutomation.enumUnit.Imperial
                    GlobalVariables.Robot.Units = RobotSimulationLibrary.Enumerators.Units.Imperial
                Case Else
                    Throw New Exception("MachineToolActivated event => Unsupported PowerMill units: " & GlobalVariables.Pmill.Units.ToString)
            End Select

            ' Applies the configured collision state to a freshly loaded robot;
            ' Collision_AsCurrent keeps whatever CollisionChecking held before.
            Select Case GlobalVariables.oAppConfig.CollisionStateOnRobotLoading
                Case Enums.CollisionState.Collision_ON
                    PowerMillRobot.GlobalProperties.CollisionChecking = True
                Case Enums.CollisionState.Collision_OFF
                    PowerMillRobot.GlobalProperties.CollisionChecking = False
                Case Enums.CollisionState.Collision_AsCurrent
                    ' don't change the collision state
            End Select


            'execute the startup macro... DONE once by PM
            If Not GlobalVariables.StartupMacroHasBeenExecuted Then
                ' The flag is set only after the macro file exists and has been run. While the
                ' file is missing, the check repeats on every activation; once the macro has run,
                ' it is not run again for the rest of the session.
                If IO.File.Exists(GlobalVariables.oFiles.PowerMILLMacroFilePath) Then
                    GlobalVariables.Pmill.Execute("MACRO '" & GlobalVariables.oFiles.PowerMILLMacroFilePath & "'")
                    GlobalVariables.StartupMacroHasBeenExecuted = True
                End If
            End If

            ' Panes are enabled and put into a default state only after a successful load: tool
            ' workplane display on, RTCP off, replay toolbar shown.
            PowerMILLPlugIn.AdjustPluginPaneHeight(PowerMILLPlugIn.enumPane.Remote, GlobalVariables.oRemote.HeigthCompressed)

            GlobalVariables.oPRIPost.Enabled = True
            GlobalVariables.oRobotCell.Enabled = True
            GlobalVariables.oReplayToolBarContainer.Enabled = True
            GlobalVariables.oLibrary.ButDrawMachineTool.Enabled = True
            GlobalVariables.oRobotCell.ChkOnOffDisplayToolWorkplane.Checked = True
            GlobalVariables.oRobotCell.ChkOnOffRTCP.Checked = False
            GlobalVariables.oRemote.Enabled = True
            GlobalVariables.oReplayToolBarContainer.ShowReplayToolbarTP()

            ' Workplane lists are refreshed so the combo boxes of the newly enabled panes match
            ' the project.
            PowerMILLProject.UpdateAllWorkplaneCombobox()

            'Refresh the machine limits in the teach pendant:
            If Not GlobalVariables.oTeachPendant Is Nothing Then GlobalVariables.oTeachPendant.InitializeUsingRobotSettings()

            'Clear any position registered previously by the PRI post
            PowerMILLProject.PRI_PartPositionLast.Clear()


            ' Tool, workplane and rotary-table calibration buttons are shown only when the loaded
            ' machine is a robot, and hidden for any other machine loaded as a robot object.
            If GlobalVariables.Robot.IsARobot Then
                GlobalVariables.oRobotCell.ButToolCalibration.Visible = True
                GlobalVariables.oRobotCell.ButWorkplaneSetting.Visible = True
                GlobalVariables.oRobotCell.ButRotaryTableCalibration.Visible = True
            Else
                GlobalVariables.oRobotCell.ButToolCalibration.Visible = False
                GlobalVariables.oRobotCell.ButWorkplaneSetting.Visible = False
                GlobalVariables.oRobotCell.ButRotaryTableCalibration.Visible = False
            End If
            Call Functions.SetSpindleCalibrationIcon()

            ' The current simulation safety settings become the defaults. IsRobotLoaded is set
            ' here; ApplicationEnable checks it before touching any pane.
            Call frmSimulationSafety.SetCurrentSettingsAsDefault()
            GlobalVariables.oAppConfig.IsRobotLoaded = True

            'Display warning messages:
            If Not Functions.IsRobotDesignStandard() Then
                ' IsRobotDesignStandard decides whether the world workplane looks wrong; the
                ' message adds the A1 axis address to help locate the problem in the MTD file.
                MessageBox.Show(Translations.Translate("The robot simulation world workplane position seems incorrect") & Environment.NewLine &
                                Translations.Translate("Check the *.MTD file") & Environment.NewLine & Environment.NewLine &
                                Translations.Translate("Axis") & " " & GlobalVariables.Robot.A1.Address, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' When a configuration file has just been created for this robot, the user is told and
            ' the configuration form is opened; DoEvents lets pending UI messages run before the
            ' method continues.
            If GlobalVariables.DisplayRobotConfigurationWarning Then
                MessageBox.Show(Translations.Translate("A new configuration file has been created for this robot") & ": " & Environment.NewLine & Environment.NewLine &
                                IO.Path.GetFileName(GlobalVariables.Robot.Configuration.FilePath) &
                                Environment.NewLine & Environment.NewLine & Translations.Translate("Ensure the robot is correctly configured in the robot configuration form"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call PublicFunctions.DisplayRobotConfigurationForm(False)
                Application.DoEvents()
            End If

            ' The tool-axis constraint tab is present only for robots with external axes. The
            ' Contains checks keep the page from being added twice or removed when it is absent,
            ' and MachineToolDeactivated puts it back.
            If GlobalVariables.Robot.HasExternalAxes Then ' This hided/displayed feature is very comfusing
                'Display the tab page in the remote
                If Not GlobalVariables.oRemote.TabControlConstraint.Controls.Contains(GlobalVariables.oTabPageToolAxisConstraint) Then
                    GlobalVariables.oRemote.TabControlConstraint.Controls.Add(GlobalVariables.oTabPageToolAxisConstraint)
                End If
            Else
                'Remove the tab page in the remote
                If GlobalVariables.oRemote.TabControlConstraint.Controls.Contains(GlobalVariables.oTabPageToolAxisConstraint) Then
                    GlobalVariables.oRemote.TabControlConstraint.Controls.Remove(GlobalVariables.oTabPageToolAxisConstraint)
                End If
            End If

            ' Restores the trace reference space from configuration, turns the link-move preview
            ' on (MachineToolDeactivated turns it off again) and deactivates any active workplane.
            Call PowerMILLFun.SimulateTraceRelativeTo(Functions.GetRelativeTraceSpace(GlobalVariables.oAppConfig.TraceRelative))
            Call PowerMILLFun.Preview_LinkMoveType(RobotSimulationLibrary.Enumerators.OnOffState.IsON)
            Call PowerMILLFun.ActivateWorkplane("", False)

            ' The output workplane name depends on manufacturer and part position. A blank name
            ' leaves the label without the bracketed suffix, e.g. 'Output workplane' instead of
            ' 'Output workplane (NAME)'.
            Dim WorkplaneName As String = GlobalVariables.Robot.OutputWorkplaneName(GlobalVariables.Robot.Configuration.RobotManufacturer, GlobalVariables.Robot.Configuration.PartPosition)
            If WorkplaneName.Trim <> "" Then
                GlobalVariables.oPRIPost.LabOutputWorkplane.Text = Translations.Translate("Output workplane") & " (" & WorkplaneName & ")"
            Else
                GlobalVariables.oPRIPost.LabOutputWorkplane.Text = Translations.Translate("Output workplane")
            End If


            'Rotate the view to OT6 for cartesian machine tool:
            If GlobalVariables.Robot.MainAxis = RobotSimulationLibrary.Enumerators.XYZ.OT6CartesianMachine Then
                ' Only the advanced cartesian machine gets the ISO3 view; the OT6 cartesian
                ' machine and every other main-axis type get ISO2.
                Call PowerMILLFun.RotateTransformView(PowerMILLFun.enumPowerMILLView.ROTATE_TRANSFORM_ISO2)
            ElseIf GlobalVariables.Robot.MainAxis = RobotSimulationLibrary.Enumerators.XYZ.OT7CartesianAdvancedMachine Then
                Call PowerMILLFun.RotateTransformView(PowerMILLFun.enumPowerMILLView.ROTATE_TRANSFORM_ISO3)
            Else
                Call PowerMILLFun.RotateTransformView(PowerMILLFun.enumPowerMILLView.ROTATE_TRANSFORM_ISO2)
            End If

            GlobalVariables.oLibrary.MenuOpenCurrentRobotDirectory.Enabled = True

            GlobalVariables.oDEBUG.AddMessage("Robot loaded!", frmDEBUG.EnumDebugType.IsEvent, Nothing)

        Else 'ERROR
            MachineToolDeactivated(ErrorMessage)
        End If


        ' Runs after both success and failure. A missing robot (failed load) or the manufacturer
        ' value tested here keeps the warning icon; any other manufacturer gets the normal
        ' configuration icon.
        If GlobalVariables.Robot Is Nothing OrElse GlobalVariables.Robot.Configuration.RobotManufacturer = RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.AUTODESK Then
            GlobalVariables.oRobotCell.ButRobotConfiguration.Image = My.Resources.resIcon.RobotConfigurationWarning32_1
        Else
            GlobalVariables.oRobotCell.ButRobotConfiguration.Image = My.Resources.resIcon.RobotConfig32_1
        End If

        ' A freshly activated robot starts with the NC program marked unchanged.
        PowerMILLProject.NcProgramHasChanged = False

        'the robot must be positionned to its home
        Dim MoveToHomOfterRobotIsLoadedThread As Thread = New Thread(AddressOf MoveToHomeOfterRobotIsLoaded)
        ' The thread is started even when loading failed. In that case MachineToolDeactivated has
        ' already set GlobalVariables.Robot to Nothing, and the thread ends without jogging. The
        ' read-only exit above returns before reaching this point.
        MoveToHomOfterRobotIsLoadedThread.Start()

    End Sub
    ''' <summary>
    ''' Runs on its own thread. It blocks until Startup.WaitWhilePowerMILLIsBusy returns, then sends
    ''' an absolute jog to the robot's home position string, but only if a robot is still loaded at
    ''' that moment. Because of the separate thread, the activation handler does not wait for the
    ''' host to become idle.
    ''' </summary>
    Friend Shared Sub MoveToHomeOfterRobotIsLoaded()
        Startup.WaitWhilePowerMILLIsBusy()
        If Not GlobalVariables.Robot Is Nothing Then
            GlobalVariables.Pmill.Execute("SIMULATE JOG ABS " & GlobalVariables.Robot.HomePosition.GetStringValue)
        End If
    End Sub
    ''' <summary>
    ''' Resets the plugin to its no-robot state. It is called for a failed load, a read-only
    ''' project, machine-tool deactivation or removal, and project close. Panes are disabled only
    ''' when a robot was loaded, but icons, the warning label, the simulation display options and
    ''' the constraint tab are reset every time. GlobalVariables.Robot is cleared last, because the
    ''' first block tests it.
    ''' </summary>
    Friend Shared Sub MachineToolDeactivated(Optional ByVal ErrorMessage As String = "")

        Call Functions.CloseAllForms()

        If Not GlobalVariables.Robot Is Nothing Then
            GlobalVariables.oRemote.Enabled = False
            GlobalVariables.oRobotCell.Enabled = False
            GlobalVariables.oPRIPost.Enabled = False
            GlobalVariables.oPRIPost.ClearForm()
            GlobalVariables.oReplayToolBarContainer.Enabled = False
            GlobalVariables.oRobotCell.ChkOnOffDisplayToolWorkplane.Checked = False
            GlobalVariables.oLibrary.TxtRobotMTDName.Text = "..."
            GlobalVariables.oAppConfig.IsRobotLoaded = False

        End If
        GlobalVariables.oLibrary.ResetLastRobotLoadedIcon()
        Call Functions.SetSpindleCalibrationIcon()

        GlobalVariables.oRobotCell.ButRobotConfiguration.Image = My.Resources.resIcon.RobotConfigurationWarning32_1
        ' An empty ErrorMessage (the default) hides and clears the warning label; otherwise the
        ' message is shown and logged.
        If ErrorMessage = "" Then
            GlobalVariables.oRemote.LabWarning.Visible = False
            GlobalVariables.oRemote.LabWarning.Text = ""
        Else
            GlobalVariables.oRemote.LabWarning.Text = ErrorMessage
            GlobalVariables.oRemote.LabWarning.Visible = True
            GlobalVariables.oDEBUG.AddMessage("Robot deactivated! ERROR = " & ErrorMessage, frmDEBUG.EnumDebugType.IsEvent, Nothing)
        End If

        ' Undoes the simulation display settings made on activation: link-move preview off, tool
        ' workplane set to given, no tool direction, RTCP off, tool workplane hidden, robot shown.
        PowerMILLFun.Preview_LinkMoveType(RobotSimulationLibrary.Enumerators.OnOffState.IsOFF)

        PowerMILLFun.SetToolWorkplaneGiven()
        PowerMILLFun.SimulateToolDirectionNone()
        PowerMILLProject.NcProgramHasChanged = False
        PowerMillRobot.GlobalProperties.RTCP = False

        'Hide the tool workplane
        PowerMILLFun.DisplayToolWorkplane(False)
        PowerMILLFun.DisplayRobot(True)
        GlobalVariables.IsRobotDisplayed = True

        'Display the tab page in the remote
        If Not GlobalVariables.oRemote.TabControlConstraint.Controls.Contains(GlobalVariables.oTabPageToolAxisConstraint) Then
            ' Restores the constraint tab that activation removes for robots without external
            ' axes.
            GlobalVariables.oRemote.TabControlConstraint.Controls.Add(GlobalVariables.oTabPageToolAxisConstraint)
        End If

        GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
        GlobalVariables.oLibrary.MenuOpenCurrentRobotDirectory.Enabled = False
        GlobalVariables.Robot = Nothing
    End Sub
    ''' <summary>
    ''' Builds the text form of a PowerMILLSimuPoint from a MachineToolMovement event. Each numeric
    ''' value has commas turned into dots, is parsed with GlobalVariables._nfi and is written back
    ''' with up to twelve decimals; any comma that Format produces under the current culture is
    ''' again replaced by a dot. Keys PosX to PosZ, DirI to DirK, AuxI to AuxK, Tool, Feed,
    ''' MoveType, ComponentType, PointGeometry, CollisionState, SpindleSpeed and Time must all be
    ''' present, or the dictionary lookup throws.
    ''' </summary>
    Private Shared Function GetPowerMILLPointFromMachineToolMovementEvent(ByVal event_arguments As Generic.Dictionary(Of String, String), ByVal event_arguments_PointParameters As Generic.Dictionary(Of String, String)) As RobotSimulationLibrary.PowerMILLSimuPoint

        Dim A_Previous As String = "" ' all ABC
        Dim PosX_Previous, PosY_Previous, PosZ_Previous As String
        Dim VecI_Previous, VecJ_Previous, VecK_Previous As String
        Dim AuxI_Previous, AuxJ_Previous, AuxK_Previous As String
        Dim Tool_Previous As String
        Dim Feed_Previous As String
        Dim Movetype_Previous As String
        Dim ComponentType_Previous As String
        Dim PointGeometry_Previous As String
        Dim Collision_State_Previous As String
        Dim SpindleSpeed_previous As String
        Dim Time_Previous As String
        Dim Params_Previous As String


        ' Axis values are collected by scanning the single letters A to Z, so the axis part comes
        ' out in alphabetical order whatever the dictionary order. E.g. keys X = '1.5' and A =
        ' '10' on an imperial robot with X linear give 'A10 X38.1 ' (1.5 in = 38.1 mm). Rotary
        ' axes, and all axes of metric robots, keep their values, and keys longer than one
        ' character are never taken as axes.
        Dim CharN As Integer
        For CharN = Asc("A") To Asc("Z")
            For Each key As String In event_arguments.Keys
                If key = Chr(CharN) Then
                    Dim AxisValue As Double = Convert.ToDouble(event_arguments.Item(key).Replace(",", "."), GlobalVariables._nfi)
                    If GlobalVariables.Robot.Units = RobotSimulationLibrary.Enumerators.Units.Imperial AndAlso GlobalVariables.Robot.MTDFile.Machine.Axis(key).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                        AxisValue = RobotSimulationLibrary.MathTools.InchToMm(AxisValue)
                    End If
                    A_Previous += key & Format(AxisValue, "0.############").Replace(",", ".") & " "
                End If
            Next
        Next

        ' Position is converted according to the project units, whereas the axes use Robot.Units;
        ' MachineToolActivated sets both from the host. Direction and auxiliary components are
        ' passed through without unit conversion.
        If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
            PosX_Previous = Format(MathTools.InchToMm(Convert.ToDouble(event_arguments.Item("PosX").Replace(",", "."), GlobalVariables._nfi)), "0.############").Replace(",", ".")
            PosY_Previous = Format(MathTools.InchToMm(Convert.ToDouble(event_arguments.Item("PosY").Replace(",", "."), GlobalVariables._nfi)), "0.############").Replace(",", ".")
            PosZ_Previous = Format(MathTools.InchToMm(Convert.ToDouble(event_arguments.Item("PosZ").Replace(",", "."), GlobalVariables._nfi)), "0.############").Replace(",", ".")
        Else
            PosX_Previous = Format(Convert.ToDouble(event_arguments.Item("PosX").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
            PosY_Previous = Format(Convert.ToDouble(event_arguments.Item("PosY").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
            PosZ_Previous = Format(Convert.ToDouble(event_arguments.Item("PosZ").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        End If
        VecI_Previous = Format(Convert.ToDouble(event_arguments.Item("DirI").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        VecJ_Previous = Format(Convert.ToDouble(event_arguments.Item("DirJ").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        VecK_Previous = Format(Convert.ToDouble(event_arguments.Item("DirK").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        AuxI_Previous = Format(Convert.ToDouble(event_arguments.Item("AuxI").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        AuxJ_Previous = Format(Convert.ToDouble(event_arguments.Item("AuxJ").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        AuxK_Previous = Format(Convert.ToDouble(event_arguments.Item("AuxK").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        ' A negative tool value is replaced by '0'; a non-negative tool keeps its original text
        ' rather than being reformatted.
        Tool_Previous = event_arguments.Item("Tool").Replace(",", ".")
        If Convert.ToDouble(Tool_Previous, GlobalVariables._nfi) < 0 Then Tool_Previous = "0"
        Feed_Previous = Format(Convert.ToDouble(event_arguments.Item("Feed").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")

        Movetype_Previous = event_arguments.Item("MoveType").Replace(",", ".")
        ComponentType_Previous = event_arguments.Item("ComponentType").Replace(",", ".")
        PointGeometry_Previous = event_arguments.Item("PointGeometry").Replace(",", ".")
        ' The CollisionState text is turned into the library enum and back into its name, so the
        ' point string carries the enum name rather than the raw host value.
        Dim CollisionState As RobotSimulationLibrary.Enumerators.CollisionState = RobotSimulationLibrary.PublicFunctions.GetCollisionStateFromString(event_arguments.Item("CollisionState").Replace(",", "."))
        Collision_State_Previous = CollisionState.ToString

        SpindleSpeed_previous = event_arguments.Item("SpindleSpeed").Replace(",", ".")
        ' Time is formatted first and then clamped, e.g. '-0,5' becomes '-0.5', which parses below
        ' zero and is replaced by '0'.
        Time_Previous = Format(Convert.ToDouble(event_arguments.Item("Time").Replace(",", "."), GlobalVariables._nfi), "0.############").Replace(",", ".")
        If Convert.ToDouble(Time_Previous, GlobalVariables._nfi) < 0 Then Time_Previous = "0"

        ' Extra point parameters are appended as KEY=VALUE pairs separated by spaces; blank keys
        ' are skipped, and an empty dictionary adds nothing.
        Params_Previous = ""
        For Each ParamKey As String In event_arguments_PointParameters.Keys
            If ParamKey.Trim <> "" Then
                Params_Previous += ParamKey & "=" & event_arguments_PointParameters.Item(ParamKey) & " "
            End If

        Next

        ' The layout is axes, then the nine position/direction/aux numbers in brackets, then the
        ' named fields, e.g. 'A10 X38.1 (1,2,3,0,0,1,1,0,0) MOVETYPE=… COLLISION_STATE=… P1=5'.
        ' The final Trim drops the trailing space before the string goes to the PowerMILLSimuPoint
        ' constructor.
        Dim PMpoint As String = A_Previous.Trim & " (" &
            PosX_Previous & "," &
            PosY_Previous & "," &
            PosZ_Previous & "," &
            VecI_Previous & "," &
            VecJ_Previous & "," &
            VecK_Previous & "," &
            AuxI_Previous & "," &
            AuxJ_Previous & "," &
            AuxK_Previous & ")" &
            " MOVETYPE=" & Movetype_Previous &
            " FEED=" & Feed_Previous &
            " SPINDLESPEED=" & SpindleSpeed_previous &
            " TOOL=" & Tool_Previous &
            " TIME=" & Time_Previous &
            " COMPTYPE=" & ComponentType_Previous &
            " GEOMETRY=" & PointGeometry_Previous &
            " COLLISION_STATE=" & Collision_State_Previous &
            " " & Params_Previous

        Return New RobotSimulationLibrary.PowerMILLSimuPoint(PMpoint.Trim, Nothing, Nothing, False)
    End Function
#End Region

#Region "Toolpath events"
    ''' <summary>
    ''' Indicate if the PRI plugin will execute the EntityActivated events. - Since PM V13.0.9
    ''' </summary>
    Friend Shared Property ExecuteToolpathActivationEvents() As Boolean
        Get
            Return oExecuteToolpathActivationEvents
        End Get
        Set(ByVal value As Boolean)
            oExecuteToolpathActivationEvents = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for ExecuteToolActivationEvents; when it is False, tool activation only
    ''' records the tool name.
    ''' </summary>
    Friend Shared oExecuteToolActivationEvents As Boolean = True

    Friend Shared Property ExecuteToolActivationEvents() As Boolean
        Get
            Return oExecuteToolActivationEvents
        End Get
        Set(ByVal value As Boolean)
            oExecuteToolActivationEvents = value
        End Set
    End Property

    ''' <summary>
    ''' Dispatches the host's activation event by EntityType. An empty name is ignored for every
    ''' type except Machinetool, where it means the last machine tool has gone, and ignored events
    ''' write no debug lines. The Toolpath and Tool branches store the name and then leave early
    ''' when their Execute…ActivationEvents flag is False, so no 'finished' line is logged in that
    ''' case.
    ''' </summary>
    Friend Shared Sub EntityActivated(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityType As String = Arguments("EntityType")
        Dim EntityName As String = Arguments("Name")

        If EntityName.Trim <> "" OrElse EntityType = "Machinetool" Then
            GlobalVariables.oDEBUG.AddMessage("=====> " & EntityType & " event started...", frmDEBUG.EnumDebugType.IsEvent, Nothing)
        Else
            Exit Sub
        End If

        Select Case EntityType

            Case "Machinetool"
                ' IsRobotLoading is raised while the machine-tool branch runs, so other code can
                ' tell that a robot is being loaded or unloaded.
                GlobalVariables.IsRobotLoading = True
                If EntityName.Trim <> "" Then '(in some case, when the last Machinetool have been deleted => the event is raised with a "" as name)

                    'ACTIVATE THE MACHINE TOOL
                    PowerMILLProject.ActiveMachineToolName = EntityName

                    ' If the MTD file for the new machine tool cannot be found, the active name is
                    ' cleared and nothing is loaded or reset.
                    Dim MTDPath As String = PowerMILLFun.GetActiveMachineToolMTDPath()
                    If Not IO.File.Exists(MTDPath) Then
                        PowerMILLProject.ActiveMachineToolName = ""
                        Exit Select
                    End If

                    ' With LoadAnyMachineTool set, every MTD is treated as a robot without parsing
                    ' it. Otherwise a test MachineToolDefinition is built, and only the ROBOT
                    ' machine type passes; any exception while reading the MTD counts as 'not a
                    ' robot'.
                    Dim MTD_IS_ROBOT As Boolean = False
                    If PowerMillRobot.LoadAnyMachineTool Then
                        MTD_IS_ROBOT = True
                    Else
                        Try 'TEST if the MTD is readable with the MTD class
                            Dim oMTDtest As RobotSimulationLibrary.MachineToolDefinition = New RobotSimulationLibrary.MachineToolDefinition("ActivationTest", MTDPath)
                            If oMTDtest.MachineType = RobotSimulationLibrary.MachineToolDefinition.enumMachineType.ROBOT Then
                                MTD_IS_ROBOT = True
                            End If
                        Catch ex As Exception
                            MTD_IS_ROBOT = False
                        End Try
                    End If
                    ' A non-robot machine tool leaves the previous robot state untouched, but
                    ' clears the active name and shows the MTD path in the warning label.
                    If MTD_IS_ROBOT Then
                        GlobalVariables.oRemote.LabWarning.Visible = False
                        MachineToolActivated(MTDPath)
                    Else
                        PowerMILLProject.ActiveMachineToolName = ""
                        GlobalVariables.oRemote.LabWarning.Text = Translations.Translate("The machine tool is not a robot") & Environment.NewLine & Environment.NewLine & Translations.Translate("Path") & " = " & MTDPath
                        GlobalVariables.oRemote.LabWarning.Visible = True
                    End If
                Else 'the last machine tool have been deactivated
                    ' Empty name: the last machine tool was deactivated or deleted, so the full
                    ' no-robot reset runs.
                    PowerMILLProject.ActiveMachineToolName = ""
                    MachineToolDeactivated()
                    GlobalVariables.oDEBUG.AddMessage("Robot deactivated!", frmDEBUG.EnumDebugType.IsEvent, Nothing)
                End If
                GlobalVariables.IsRobotLoading = False
            Case "Toolpath"
                PowerMILLProject.ActiveToolpathName = EntityName
                If ExecuteToolpathActivationEvents Then  '(TestMode used to speed up test in PM V13.0.9)

                    ' With a machine tool active, the replay bar and trace are reset. A toolpath
                    ' linked to exactly one simulation then jumps the robot to that simulation's
                    ' first point with a joint move; zero or several linked simulations leave the
                    ' robot where it is.
                    If PowerMILLProject.ActiveMachineToolName <> "" Then 'activate the first point of the RobSim file linked to the active toolpath (and donc tool since a robobsim linked to a toolpath have alwys the same tool).
                        GlobalVariables.oReplayToolBarTP.FileToSimulate = "" ' do not refresh the GOTO but reset the replay bar
                        PowerMILLFun.SimulateTraceClear()


                        Dim TPSimulationlist As Generic.List(Of String) = GlobalVariables.oPRIProject.ToolpathSimulationMap.GetToolpathSimulationList(PowerMILLProject.ActiveToolpathName)
                        If TPSimulationlist.Count = 1 Then 'This is a PRI presimulation
                            Dim SimulationPath As String = IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, TPSimulationlist(0) & ".RobSim")

                            PowerMILLFun.GoToPowerMILLPoint(Functions.GetFirstPointOfRobSimFile(SimulationPath), RobotSimulationLibrary.Enumerators.JogType.JOINT)
                            ' The config object indexed by the simulation path decides whether the
                            ' replay toolbar loads that simulation; otherwise the replay file
                            ' stays empty.
                            If GlobalVariables.oAppConfig(SimulationPath) Then 'refresh the replay toolbar according to the Autoload property of the RobSim file
                                GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, SimulationPath)
                            Else
                                GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
                            End If

                        End If

                    End If

                    ' These buttons are enabled on every toolpath activation, whether or not a
                    ' machine tool is active.
                    GlobalVariables.oRemote.ButSimulationAttach.Enabled = True
                    GlobalVariables.oRemote.ButOpenAndPlaySimulation.Enabled = True
                    GlobalVariables.oReplayToolBarTP.TSOpenAndPlaySimulation.Enabled = True
                    GlobalVariables.oRemote.SetRewindButtonToWarningState()

                    GlobalVariables.oRemote.ButEditOrientationVectors.Enabled = True ' CAN BE USED WHEN THERE IS NO ACTIVE TOOLPATH
                    GlobalVariables.oRemote.ButEditToolpathNumPoints.Enabled = True ' CAN BE USED WHEN THERE IS NO ACTIVE TOOLPATH

                    'Enable the opening of the toolpath simulation settings form (based on existing "PRIToolpathSimulationList_" file)
                    Dim SimulationPath1 As String = IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, PowerMILLProject.ActiveToolpathName & ".RobSim") 'always use the same name for the rob sim file
                    ' This check uses the toolpath name itself as the file name, independent of
                    ' the simulation map above: e.g. toolpath 'TP1' enables the menu only if
                    ' 'TP1.RobSim' exists in the simulation library.
                    If IO.File.Exists(SimulationPath1) Then
                        GlobalVariables.oPRIPost.MenuActiveToolpathSimulation.Enabled = True
                    Else
                        GlobalVariables.oPRIPost.MenuActiveToolpathSimulation.Enabled = False
                    End If

                Else
                    Exit Sub
                End If
            Case "Tool"
                PowerMILLProject.ActiveToolName = EntityName
                If ExecuteToolActivationEvents Then  '(TestMode used to speed up test in PM V13.0.9)


                    ' The tool is shown on the simulated robot only while a machine tool is
                    ' active.
                    If PowerMILLProject.ActiveMachineToolName <> "" Then
                        PowerMILLFun.SimulateTool(PowerMILLProject.ActiveToolName)
                    End If

                    'this trick move a little bit the robot to force it to repaint!...
                    If GlobalVariables.Robot IsNot Nothing AndAlso GlobalVariables.Robot.A1.Exists Then
                        ' Jogging A1 forward and back by 1e-12 leaves the net position unchanged
                        ' but makes the host redraw the robot with the new tool. It is skipped
                        ' when no robot is loaded or the robot has no A1 axis.
                        PowerMILLFun.GoToArticularPositionIncrementally(GlobalVariables.Robot.A1.Address, 0.000000000001)
                        PowerMILLFun.GoToArticularPositionIncrementally(GlobalVariables.Robot.A1.Address, -0.000000000001)
                    End If

                Else
                    Exit Sub
                End If
            Case "Workplane"
                If PowerMILLProject.ActiveMachineToolName <> "" And PowerMILLProject.ActiveToolpathName <> "" Then


                End If
        End Select

        GlobalVariables.oDEBUG.AddMessage("=====> " & EntityType & " event finished.", frmDEBUG.EnumDebugType.IsEvent, Nothing)

    End Sub
#End Region
    ''' <summary>
    ''' Creation events only refresh lists: the batch-simulate toolpath list (when that form exists)
    ''' and the tool, boundary and workplane combo boxes. Machinetool and Ncprogram are accepted
    ''' with no action.
    ''' </summary>
    Friend Shared Sub EntityCreated(ByVal Arguments As Generic.Dictionary(Of String, String))

        Dim EntityType As String = Arguments("EntityType")
        Dim EntityName As String = Arguments("Name")

        Select Case EntityType
            Case "Machinetool"
            Case "Toolpath"
                If Not GlobalVariables.oBatchSimulate Is Nothing Then GlobalVariables.oBatchSimulate.RefreshToolpathList()
            Case "Ncprogram"
            Case "Tool"
                PowerMILLProject.UpdateAllToolCombobox()
            Case "Boundary"
                PowerMILLProject.UpdateAllBoundaryCombobox()
            Case "Workplane"
                PowerMILLProject.UpdateAllWorkplaneCombobox()
        End Select
    End Sub
    ''' <summary>
    ''' Mirrors EntityCreated. Machine-tool removal is handled through the empty-name path of
    ''' EntityActivated, not here.
    ''' </summary>
    Friend Shared Sub EntityDeleted(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityType As String = Arguments("EntityType")
        Dim EntityName As String = Arguments("Name")

        Select Case EntityType
            Case "Machinetool"
            Case "Toolpath"
                If Not GlobalVariables.oBatchSimulate Is Nothing Then GlobalVariables.oBatchSimulate.RefreshToolpathList()
            Case "Tool"
                PowerMILLProject.UpdateAllToolCombobox()
            Case "Boundary"
                PowerMILLProject.UpdateAllBoundaryCombobox()
            Case "Workplane"
                PowerMILLProject.UpdateAllWorkplaneCombobox()
        End Select
    End Sub
    ''' <summary>
    ''' Keeps the stored active names valid: each active name is replaced only when the old name
    ''' equals it. E.g. renaming 'TP1' to 'TP2' while 'TP1' is active updates ActiveToolpathName,
    ''' whereas renaming another toolpath leaves it alone.
    ''' </summary>
    Friend Shared Sub EntityRenamed(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityType As String = Arguments("EntityType")
        Dim EntityName As String = Arguments("Name")
        Dim PreviousEntityName As String = Arguments("PreviousName")

        Select Case EntityType
            Case "Machinetool"
                If PreviousEntityName = PowerMILLProject.ActiveMachineToolName Then
                    PowerMILLProject.ActiveMachineToolName = EntityName
                End If

            Case "Toolpath"
                If PreviousEntityName = PowerMILLProject.ActiveToolpathName Then PowerMILLProject.ActiveToolpathName = EntityName
                ' The simulation map is updated for every toolpath rename, active or not; this
                ' line needs oPRIProject to exist.
                GlobalVariables.oPRIProject.ToolpathSimulationMap.UpdateToolpathWithItsName(EntityName)
                If Not GlobalVariables.oBatchSimulate Is Nothing Then GlobalVariables.oBatchSimulate.RefreshToolpathList()

            Case "Tool"
                If PreviousEntityName = PowerMILLProject.ActiveToolName Then PowerMILLProject.ActiveToolName = EntityName

                PowerMILLProject.UpdateAllToolCombobox()
            Case "Boundary"
                PowerMILLProject.UpdateAllBoundaryCombobox()
            Case "Workplane"
                ' Renaming the active toolpath workplane also updates the name shown in the
                ' orientation vectors editor, when that editor exists.
                If PreviousEntityName = PowerMILLProject.ActiveToolpathWorkplaneName Then
                    PowerMILLProject.ActiveToolpathWorkplaneName = EntityName
                    If Not GlobalVariables.oOrientationVectorsEditor Is Nothing Then GlobalVariables.oOrientationVectorsEditor.DisplayLocalToolpathWorkplaneName(EntityName)
                End If

                PowerMILLProject.UpdateAllWorkplaneCombobox()
        End Select

    End Sub
#Region "Deactivation events"
    ''' <summary>
    ''' Undoes activation for each entity type; events with an empty name are ignored. A machine
    ''' tool runs the full MachineToolDeactivated reset. A toolpath clears the replay file and
    ''' disables the simulation and editing buttons. A tool is removed from the simulated robot, and
    ''' the same A1 nudge as in EntityActivated forces a redraw.
    ''' </summary>
    Friend Shared Sub EntityDeactivated(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityType As String = Arguments("EntityType")
        Dim EntityName As String = Arguments("Name")

        If EntityName.Trim = "" Then Exit Sub

        Select Case EntityType
            Case "Machinetool"
                PowerMILLProject.ActiveMachineToolName = ""
                MachineToolDeactivated()

            Case "Toolpath"
                PowerMILLProject.ActiveToolpathName = ""
                GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
                GlobalVariables.oRemote.ButSimulationAttach.Enabled = False
                GlobalVariables.oRemote.ButOpenAndPlaySimulation.Enabled = False
                GlobalVariables.oReplayToolBarTP.TSOpenAndPlaySimulation.Enabled = False
                GlobalVariables.oRemote.EnablePlayButtons(False)

                GlobalVariables.oRemote.ButEditOrientationVectors.Enabled = False ' CAN BE USED WHEN THERE IS NO ACTIVE TOOLPATH
                GlobalVariables.oRemote.ButEditToolpathNumPoints.Enabled = False ' CAN BE USED WHEN THERE IS NO ACTIVE TOOLPATH
            Case "Tool"
                PowerMILLProject.ActiveToolName = ""

                If Not GlobalVariables.Robot Is Nothing Then
                    PowerMILLFun.SimulateTool("")

                    'this trick move a little bit the robot to force it to repaint!...
                    If GlobalVariables.Robot.A1.Exists Then
                        PowerMILLFun.GoToArticularPositionIncrementally(GlobalVariables.Robot.A1.Address, 0.000000000001)
                        PowerMILLFun.GoToArticularPositionIncrementally(GlobalVariables.Robot.A1.Address, -0.000000000001)
                    End If

                End If


            Case "Workplane"
                If PowerMILLProject.ActiveMachineToolName <> "" And PowerMILLProject.ActiveToolpathName <> "" Then

                End If
        End Select
    End Sub
#End Region

#Region "MachineToolMovement event management"
    ''' <summary>
    ''' Each movement event overwrites PowerMILLProject.CurrentRobotPosition(False). The joint-jog
    ''' limit checks, JogTCPWorkplane, RefreshPRIwithCurrentPosition and the space-mouse stop
    ''' detection all read it. Nothing is stored while no robot is loaded or when PosX is blank.
    ''' </summary>
    Friend Shared Sub MachineToolMovement(ByVal event_arguments As Generic.Dictionary(Of String, String), ByVal event_arguments_PointParameters As Generic.Dictionary(Of String, String))

        If Not GlobalVariables.Robot Is Nothing AndAlso event_arguments.Item("PosX").Trim <> "" Then 'If event_arguments.Item("PosX").Trim = "" there is an issue in PowerMILL
            PowerMILLProject.CurrentRobotPosition(False) = GetPowerMILLPointFromMachineToolMovementEvent(event_arguments, event_arguments_PointParameters)
            Functions.RefreshPRIwithCurrentPosition(PowerMILLProject.CurrentRobotPosition(False))
            GlobalVariables.oRemote.SetRewindButtonToWarningState()
        End If

    End Sub
    ''' <summary>
    ''' Simulation play disables all plugin panes, and pause or action complete enable them again.
    ''' Toolpath calculation start and finish do the same, and ApplicationEnable ignores both while
    ''' no robot is loaded.
    ''' </summary>
    Friend Shared Sub SimulatePlay(ByVal Arguments As Generic.Dictionary(Of String, String))

        Dim Speed As Integer = Arguments("Speed")
        ApplicationEnable(False)
    End Sub
    Friend Shared Sub SimulatePause()
        ApplicationEnable(True)
    End Sub
    Friend Shared Sub SimulateActionComplete(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ActionComplete As String = Arguments("Action")
        ApplicationEnable(True)
    End Sub
    Friend Shared Sub SimulateIssueDetected(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim Issue As String = Arguments("Issue")
    End Sub
    ''' <summary>
    ''' Calculation start and finish form the same disable/enable pair as simulation play and pause.
    ''' </summary>
    Friend Shared Sub ToolpathCalculationStarted(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityName As String = Arguments("Name")
        ApplicationEnable(False)
    End Sub
    Friend Shared Sub ToolpathCalculationFinished(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityName As String = Arguments("Name")
        ApplicationEnable(True)
    End Sub


#End Region

#Region "UI events"
    ''' <summary>
    ''' Raising the plugin-pane toolbar raises the plugin tabs, adds the movement-event subscription
    ''' when UpdateOnMachineToolMovementEvent is set, and refreshes the pendant from the stored
    ''' current position. ToolbarLowered and ToolbarMinimised do the reverse and remove the
    ''' subscription unconditionally.
    ''' </summary>
    Friend Shared Sub ToolbarRaised(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ToolbarName As String = Arguments("ToolbarName")
        Select Case ToolbarName
            Case "PluginPanes"
                GlobalVariables.Pmill.Execute("PLUGIN TABS RAISE") 'raise all the plugin panes... => bug in PM V13.0.9 !
                If PowerMillRobot.UpdateOnMachineToolMovementEvent Then PowerMILLPlugIn.SubscribeToMachineToolMovementEvent(True) 'Add the subscription to the event if the position of the teach pendant need to be updated with the current robot position
                Functions.RefreshPRIwithCurrentPosition()
            Case "PluginTabs"

        End Select

    End Sub
    ''' <summary>
    ''' Handled exactly like ToolbarRaised.
    ''' </summary>
    Friend Shared Sub ToolbarMaximised(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ToolbarName As String = Arguments("ToolbarName")
        Select Case ToolbarName
            Case "PluginPanes"
                GlobalVariables.Pmill.Execute("PLUGIN TABS RAISE") 'raise all the plugin panes... => bug in PM V13.0.9 !
                If PowerMillRobot.UpdateOnMachineToolMovementEvent Then PowerMILLPlugIn.SubscribeToMachineToolMovementEvent(True) 'Add the subscription to the event if the position of the teach pendant need to be updated with the current robot position
                Functions.RefreshPRIwithCurrentPosition()
            Case "PluginTabs"

        End Select
    End Sub
#End Region

#Region "Parameters events"
    ''' <summary>
    ''' The four parameter-change handlers only log the change, with the whole argument dictionary,
    ''' to the debug window.
    ''' </summary>
    Friend Shared Sub CurrentParameterChanged(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ParameterName As String = Arguments("ParameterName")
        Dim PreviousValue As String = Arguments("PreviousValue")
        Dim Value As String = Arguments("Value")
        GlobalVariables.oDEBUG.AddMessage("CurrentParameterChanged", frmDEBUG.EnumDebugType.IsEvent, Arguments)
    End Sub

    Friend Shared Sub EntityParameterChanged(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim EntityName As String = Arguments("EntityName")
        Dim EntityType As String = Arguments("EntityType")
        Dim ParameterName As String = Arguments("ParameterName")
        Dim PreviousValue As String = Arguments("PreviousValue")
        Dim Value As String = Arguments("Value")
        GlobalVariables.oDEBUG.AddMessage("EntityParameterChanged", frmDEBUG.EnumDebugType.IsEvent, Arguments)
    End Sub
    Friend Shared Sub SystemParameterChanged(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ParameterName As String = Arguments("ParameterName")
        Dim PreviousValue As String = Arguments("PreviousValue")
        Dim Value As String = Arguments("Value")
        GlobalVariables.oDEBUG.AddMessage("SystemParameterChanged", frmDEBUG.EnumDebugType.IsEvent, Arguments)
    End Sub

    Friend Shared Sub SimulationStateParameterChanged(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ParameterName As String = Arguments("ParameterName")
        Dim PreviousValue As String = Arguments("PreviousValue")
        Dim Value As String = Arguments("Value")
        GlobalVariables.oDEBUG.AddMessage("SimulationStateParameterChanged", frmDEBUG.EnumDebugType.IsEvent, Arguments)
    End Sub

#End Region


    ''' <summary>
    ''' Lowering the plugin panes lowers the plugin tabs and removes the movement-event
    ''' subscription, whatever UpdateOnMachineToolMovementEvent holds.
    ''' </summary>
    Friend Shared Sub ToolbarLowered(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ToolbarName As String = Arguments("ToolbarName")
        Select Case ToolbarName
            Case "PluginPanes"
                GlobalVariables.Pmill.Execute("PLUGIN TABS LOWER") 'send to lower all the plugin panes... => bug in PM V13.0.9 ! 
                PowerMILLPlugIn.SubscribeToMachineToolMovementEvent(False)

            Case "PluginTabs"

        End Select
    End Sub
    ''' <summary>
    ''' Handled exactly like ToolbarLowered.
    ''' </summary>
    Friend Shared Sub ToolbarMinimised(ByVal Arguments As Generic.Dictionary(Of String, String))
        Dim ToolbarName As String = Arguments("ToolbarName")
        Select Case ToolbarName
            Case "PluginPanes"
                GlobalVariables.Pmill.Execute("PLUGIN TABS LOWER") 'send to lower all the plugin panes... => bug in PM V13.0.9 ! 
                PowerMILLPlugIn.SubscribeToMachineToolMovementEvent(False)

            Case "PluginTabs"

        End Select
    End Sub
    ''' <summary>
    ''' Name and path come from the event rather than from the host, e.g. path '…\Part1' gives name
    ''' 'Part1'. The handler reports a read-only project, switches an active trace off and refreshes
    ''' the workplane, tool and boundary lists. It then replaces oPRIProject with a new instance
    ''' built with True, discarding any previous one.
    ''' </summary>
    Friend Shared Sub ProjectOpened(ByVal event_arguments As Generic.Dictionary(Of String, String))

        PowerMILLProject.Name = IO.Path.GetFileName(event_arguments("Path"))
        PowerMILLProject.Path = event_arguments("Path")

        PowerMILLProject.Units = GlobalVariables.Pmill.Units

        Call Functions.CheckAndDisplayProjectReadOnlyError()

        If PowerMILLProject.PRI_IsTraceOn Then PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)

        PowerMILLProject.UpdateAllWorkplaneCombobox()
        PowerMILLProject.UpdateAllToolCombobox()
        PowerMILLProject.UpdateAllBoundaryCombobox()

        GlobalVariables.oPRIProject = New PowerMILLRobotProject(True)
        GlobalVariables.oPRIPost.RefreshOutputWorkplaneList()

    End Sub
    ''' <summary>
    ''' Host autosaves are ignored. The AutoSave text is compared with True through VB conversion; a
    ''' missing key or unconvertible text throws, the empty Catch swallows it, and the event is then
    ''' handled as a normal save. A normal save refreshes the project name, path and units, creates
    ''' oPRIProject only if it is missing, and saves the robot interface settings.
    ''' </summary>
    Friend Shared Sub ProjectSaved(ByVal event_arguments As Generic.Dictionary(Of String, String))

        Try
            If event_arguments("AutoSave") = True Then ' an AutoSave has been performed by PM and so we can assume that PM did not save a power mill project but a PowerMILL.pm file in the "DOCUMENTS" folder
                GlobalVariables.oDEBUG.AddMessage("An AutoSave has been performed by PM and has been ignored by PRI", frmDEBUG.EnumDebugType.IsEvent, Nothing)
                GlobalVariables.oDEBUG.AddMessage("PowerMILLProject.Name = " & PowerMILLProject.Name, frmDEBUG.EnumDebugType.IsEvent, Nothing)
                GlobalVariables.oDEBUG.AddMessage("PowerMILLProject.Path = " & PowerMILLProject.Path, frmDEBUG.EnumDebugType.IsEvent, Nothing)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        PowerMILLProject.Name = IO.Path.GetFileName(event_arguments("Path"))
        PowerMILLProject.Path = event_arguments("Path")
        PowerMILLProject.Units = GlobalVariables.Pmill.Units

        If GlobalVariables.oPRIProject Is Nothing Then
            GlobalVariables.oPRIProject = New PowerMILLRobotProject(False)
        End If
        GlobalVariables.oPRIProject.SaveCurrentRobotInterfaceSettings()

    End Sub
    ''' <summary>
    ''' Unlike ProjectSaved, this always replaces oPRIProject with one built after the new path has
    ''' been stored, then saves the interface settings and refreshes the output workplane list.
    ''' </summary>
    Friend Shared Sub ProjectSavedAs(ByVal event_arguments As Generic.Dictionary(Of String, String))


        PowerMILLProject.Name = IO.Path.GetFileName(event_arguments("Path"))
        PowerMILLProject.Path = event_arguments("Path")
        PowerMILLProject.Units = GlobalVariables.Pmill.Units

        Call Functions.CheckAndDisplayProjectReadOnlyError()

        GlobalVariables.oPRIProject = New PowerMILLRobotProject(False)
        GlobalVariables.oPRIProject.SaveCurrentRobotInterfaceSettings()

        GlobalVariables.oPRIPost.RefreshOutputWorkplaneList()


    End Sub
    Friend Shared Sub ProjectClosing(ByVal event_arguments As Generic.Dictionary(Of String, String))

    End Sub
    ''' <summary>
    ''' Clears the project name and path, turns off an active trace and resets all robot state;
    ''' oPRIProject is not touched here.
    ''' </summary>
    Friend Shared Sub ProjectClosed(ByVal event_arguments As Generic.Dictionary(Of String, String))

        PowerMILLProject.Name = ""
        PowerMILLProject.Path = ""

        If PowerMILLProject.PRI_IsTraceOn Then PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)
        MachineToolDeactivated()

    End Sub


    ''' <summary>
    ''' Enables or disables all five plugin panes together, calling Refresh after each one so it
    ''' repaints immediately. Nothing happens while IsRobotLoaded is False, so both the disable and
    ''' the matching enable are skipped before any robot is loaded.
    ''' </summary>
    Friend Shared Sub ApplicationEnable(ByVal EnableIt As Boolean)
        If GlobalVariables.oAppConfig.IsRobotLoaded = True Then
            GlobalVariables.oLibrary.Enabled = EnableIt
            GlobalVariables.oLibrary.Refresh()
            GlobalVariables.oRobotCell.Enabled = EnableIt
            GlobalVariables.oRobotCell.Refresh()
            GlobalVariables.oRemote.Enabled = EnableIt
            GlobalVariables.oRemote.Refresh()
            GlobalVariables.oPRIPost.Enabled = EnableIt
            GlobalVariables.oPRIPost.Refresh()
            GlobalVariables.oReplayToolBarContainer.Enabled = EnableIt
            GlobalVariables.oReplayToolBarContainer.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Maps the host collision type onto the CollisionChecking flag after trimming and
    ''' upper-casing, e.g. ' static ' becomes STATIC and turns checking on. Any value other than
    ''' NONE or STATIC throws.
    ''' </summary>
    Friend Shared Sub MachineToolCollisionTypeChanged(ByVal event_arguments As Generic.Dictionary(Of String, String))


        Dim MachineToolCollisionTypeString As String = event_arguments("MachineToolCollisionType")

        Select Case MachineToolCollisionTypeString.Trim.ToUpper(GlobalVariables._InvariantCulture)
            Case "NONE"
                PowerMillRobot.GlobalProperties.CollisionChecking = False
            Case "STATIC"
                PowerMillRobot.GlobalProperties.CollisionChecking = True
            Case Else
                Throw New Exception("MachineToolCollisionTypeChanged -> unknown state: " & MachineToolCollisionTypeString)
        End Select

    End Sub


    ''' <summary>
    ''' Holds the state for space-mouse jogging: axis priorities saved at the start of a movement,
    ''' the jog mode and external-axis lock in force at that time, and the last processed reading.
    ''' SpaceballMotionExecute writes CurrentPosition, whose setter drives SpaceBallMovementCheck,
    ''' which in turn calls SpaceBallMovementStarted and SpaceBallMovementFinished.
    ''' </summary>
    Class SpaceBall
        ''' <summary>
        ''' Priorities of A1–A6 and E1–E12 for a TCP-mode movement: SpaceBallMovementStarted passes
        ''' these fields to the same-priority helpers, and SpaceBallMovementFinished passes them
        ''' back to restore the axes.
        ''' </summary>
        Private Shared WasA1Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasA2Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasA3Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasA4Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasA5Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasA6Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE1Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE2Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE3Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE4Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE5Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE6Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE7Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE8Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE9Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE10Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE11Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Private Shared WasE12Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority


        ''' <summary>
        ''' Starts as an all-zero position. WasJogCoordinateSystem and WasExternalAxislock are
        ''' captured when a movement starts, so the finish step undoes exactly what the start step
        ''' did, even if the pendant settings change during the movement.
        ''' </summary>
        Private Shared oCurrentPosition As SpaceBallPosition = New SpaceBallPosition
        Private Shared WasJogCoordinateSystem As frmTeachPendant.Jog = frmTeachPendant.Jog.TCPTool
        Private Shared WasExternalAxislock As Boolean = True

        ''' <summary>
        ''' Every assignment logs the six components. An all-zero position then ends the movement at
        ''' once; any other value goes to CheckState, which does nothing while a movement is already
        ''' in progress. SpaceballMotionExecute assigns a new object for every reading, and the
        ''' watcher relies on that to detect new input by reference.
        ''' </summary>
        Friend Shared Property CurrentPosition() As SpaceBallPosition
            Get
                Return oCurrentPosition
            End Get
            Set(ByVal value As SpaceBallPosition)

                oCurrentPosition = value

                GlobalVariables.oDEBUG.AddMessage(
            " X" & oCurrentPosition.X &
            " Y" & oCurrentPosition.Y &
            " Z" & oCurrentPosition.Z &
            " Rx" & oCurrentPosition.Rx &
            " Ry" & oCurrentPosition.Ry &
            " Rz" & oCurrentPosition.Rz, frmDEBUG.EnumDebugType.IsOther, Nothing)

                If oCurrentPosition.IsNull Then
                    SpaceBallMovementCheck.MovementInProgress = False
                Else
                    SpaceBallMovementCheck.CheckState()
                End If

            End Set
        End Property

        ''' <summary>
        ''' Six reading components in the order X, Y, Z, Rx, Ry, Rz. The class does not override
        ''' Equals, so two instances compare equal only when they are the same object.
        ''' </summary>
        Public Class SpaceBallPosition
            Public X As Double = 0
            Public Y As Double = 0
            Public Z As Double = 0
            Public Rx As Double = 0
            Public Ry As Double = 0
            Public Rz As Double = 0

            Sub New()

            End Sub
            Sub New(ByVal Xvalue As Double, ByVal Yvalue As Double, ByVal Zvalue As Double,
                    ByVal RXvalue As Double, ByVal RYvalue As Double, ByVal RZvalue As Double)

                X = Xvalue
                Y = Yvalue
                Z = Zvalue

                Rx = RXvalue
                Ry = RYvalue
                Rz = RZvalue

            End Sub
            ''' <summary>
            ''' True only when all six components are exactly zero, e.g. when every input fell
            ''' inside its no-move zone or its axis was locked.
            ''' </summary>
            Public ReadOnly Property IsNull() As Boolean
                Get
                    If X = 0 AndAlso Y = 0 AndAlso Z = 0 AndAlso Rx = 0 AndAlso Ry = 0 AndAlso Rz = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The 80 maxima match the scale SpaceballMotionExecute uses for its no-move zone. The axis
        ''' locks map to space-mouse inputs as Axis1 = Z, Axis2 = X, Axis3 = Y, Axis4 = RZ, Axis5 =
        ''' RX and Axis6 = RY; a locked input contributes zero to the move.
        ''' </summary>
        Class SpaceBallSettings
            Friend Const MaxLinearSentitivityValue As Integer = 80
            Friend Const MaxRotarySentitivityValue As Integer = 80
            Friend Const RotaryAmplitudeGlobalFactor As Double = 0.1
            Friend Const LinearAmplitudeGlobalFactor As Double = 1


            Private Shared oAxis1Locked As Boolean = False
            Friend Shared Property Axis1Locked() As Boolean
                Get
                    Return oAxis1Locked
                End Get
                Set(ByVal value As Boolean)
                    oAxis1Locked = value
                End Set
            End Property
            Private Shared oAxis2Locked As Boolean = False
            Friend Shared Property Axis2Locked() As Boolean
                Get
                    Return oAxis2Locked
                End Get
                Set(ByVal value As Boolean)
                    oAxis2Locked = value
                End Set
            End Property
            Private Shared oAxis3Locked As Boolean = False
            Friend Shared Property Axis3Locked() As Boolean
                Get
                    Return oAxis3Locked
                End Get
                Set(ByVal value As Boolean)
                    oAxis3Locked = value
                End Set
            End Property
            Private Shared oAxis4Locked As Boolean = False
            Friend Shared Property Axis4Locked() As Boolean
                Get
                    Return oAxis4Locked
                End Get
                Set(ByVal value As Boolean)
                    oAxis4Locked = value
                End Set
            End Property
            Private Shared oAxis5Locked As Boolean = False
            Friend Shared Property Axis5Locked() As Boolean
                Get
                    Return oAxis5Locked
                End Get
                Set(ByVal value As Boolean)
                    oAxis5Locked = value
                End Set
            End Property
            Private Shared oAxis6Locked As Boolean = False
            Friend Shared Property Axis6Locked() As Boolean
                Get
                    Return oAxis6Locked
                End Get
                Set(ByVal value As Boolean)
                    oAxis6Locked = value
                End Set
            End Property


        End Class

#Region "Handle space mouse Movement"

        ''' <summary>
        ''' Detects the end of a space-mouse movement by polling. CheckState starts the
        ''' BackgroundWorker, which stops once a full timeout passes with no new CurrentPosition
        ''' object assigned and no change in the robot position. Its completion then sets
        ''' MovementInProgress to False.
        ''' </summary>
        Class SpaceBallMovementCheck

            Private Shared WithEvents BackgroundWorkerSpaceBallPositionCheck As New BackgroundWorker

            Private Shared oMovementInProgress As Boolean = False
            ''' <summary>
            ''' Only transitions fire callbacks: False to True calls SpaceBallMovementStarted, True
            ''' to False calls SpaceBallMovementFinished, and assigning the current value again does
            ''' nothing. The callback runs before the field changes. RunWorkerCompleted and an
            ''' all-zero CurrentPosition can both set False; whichever comes second finds it already
            ''' False, so the finish step runs once per movement.
            ''' </summary>
            Friend Shared Property MovementInProgress() As Boolean
                Get
                    Return oMovementInProgress
                End Get
                Set(ByVal value As Boolean)

                    If oMovementInProgress = True And value = False Then
                        SpaceBallMovementFinished()
                    ElseIf oMovementInProgress = False And value = True Then
                        SpaceBallMovementStarted()
                    End If

                    oMovementInProgress = value

                End Set
            End Property
            Private Shared PreviousSpaceBallPosition As SpaceBallPosition
            Private Shared PreviousRobotPosition As RobotSimulationLibrary.PowerMILLSimuPoint

            ''' <summary>
            ''' Ignored while a movement is in progress. At a new start, the stored previous reading
            ''' is a fresh object that cannot be the same reference as CurrentPosition, so the
            ''' worker always sleeps at least twice before it can report a stop.
            ''' </summary>
            Friend Shared Sub CheckState()
                If MovementInProgress = False Then
                    PreviousSpaceBallPosition = New SpaceBallPosition
                    PreviousRobotPosition = PowerMILLProject.CurrentRobotPosition(False)

                    MovementInProgress = True
                    ' A worker still running from the previous movement goes on watching this one.
                    If Not BackgroundWorkerSpaceBallPositionCheck.IsBusy Then BackgroundWorkerSpaceBallPositionCheck.RunWorkerAsync()
                End If
            End Sub

            ''' <summary>
            ''' Runs on a worker thread. E.g. with a 200 ms timeout: the first pass compares against
            ''' the fresh object from CheckState and only stores the latest references. The second
            ''' pass finds the same CurrentPosition object and, if PreviousRobotPosition.Equals the
            ''' current robot position, cancels and returns. Any new reading or robot motion in
            ''' between starts another wait.
            ''' </summary>
            Shared Sub BackgroundWorkerSpaceBallPositionCheck_DoWork(ByVal sender As Object, ByVal e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerSpaceBallPositionCheck.DoWork
                Dim Stopped As Boolean = False
                If MovementInProgress = False Then
                    e.Cancel = True
                    Exit Sub
                End If

                Do
                    Stopped = False
                    System.Threading.Thread.Sleep(GlobalVariables.oAppConfig.SpaceBallEndMoveTimeOut)

                    If PreviousSpaceBallPosition.Equals(CurrentPosition) Then
                        If PreviousRobotPosition.Equals(PowerMILLProject.CurrentRobotPosition(False)) Then
                            Stopped = True
                        End If
                    End If

                    ' Cancelling marks the run as cancelled; RunWorkerCompleted still fires and
                    ' ends the movement.
                    If Stopped Then
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' References are stored after the comparison, so the next pass checks whether
                    ' anything changed during the following sleep.
                    PreviousSpaceBallPosition = CurrentPosition
                    PreviousRobotPosition = PowerMILLProject.CurrentRobotPosition(False)
                Loop

            End Sub

            ''' <summary>
            ''' Runs when DoWork returns. Setting False triggers SpaceBallMovementFinished, unless
            ''' an all-zero CurrentPosition has already ended the movement.
            ''' </summary>
            Shared Sub BackgroundWorkerSpaceBallPositionCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorkerSpaceBallPositionCheck.RunWorkerCompleted
                MovementInProgress = False
            End Sub


        End Class


        ''' <summary>
        ''' Detect that the Spaceball is back to its initial position
        ''' </summary>
        ''' <remarks>=> end of movement</remarks>
        Friend Shared Sub SpaceBallMovementFinished()
            GlobalVariables.oDEBUG.AddMessage("Space mouse: Movement finished", frmDEBUG.EnumDebugType.IsEvent, Nothing)

            ' Joint jog modes never changed priorities at the start, so nothing is restored for
            ' them. In the other modes, robots with external axes get their saved robot priorities
            ' back, and their external priorities only if those were overridden (the lock was on).
            ' Host dialogs are switched back on in every non-joint case, matching the OFF call in
            ' SpaceBallMovementStarted.
            Select Case WasJogCoordinateSystem
                Case frmTeachPendant.Jog.Robot, frmTeachPendant.Jog.ExternalE1E6, frmTeachPendant.Jog.ExternalE7E12
                    ' the priorities have not been changed
                Case Else
                    ' RE-ACTIVATES the axis: restore the previous priorities
                    If GlobalVariables.Robot.IsARobot AndAlso GlobalVariables.Robot.HasExternalAxes Then

                        Call Functions.SetRobotAxesPriority(WasA1Priority, WasA2Priority, WasA3Priority, WasA4Priority, WasA5Priority, WasA6Priority)
                        If WasExternalAxislock = True Then
                            Call Functions.SetExternalAxesPriority(WasE1Priority, WasE2Priority, WasE3Priority, WasE4Priority, WasE5Priority, WasE6Priority, WasE7Priority, WasE8Priority, WasE9Priority, WasE10Priority, WasE11Priority, WasE12Priority)
                        End If

                    End If

                    GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
            End Select
        End Sub
        ''' <summary>
        ''' Captures the pendant's jog mode and external-axis lock. For TCP modes it then silences
        ''' host dialogs and, for robots with external axes, gives all robot axes HIGH priority and,
        ''' when the lock is on, all external axes LOW priority. The Was* fields passed here are the
        ''' ones SpaceBallMovementFinished hands back to restore the axes.
        ''' </summary>
        Friend Shared Sub SpaceBallMovementStarted()
            GlobalVariables.oDEBUG.AddMessage("Space mouse: Movement started", frmDEBUG.EnumDebugType.IsEvent, Nothing)

            WasJogCoordinateSystem = GlobalVariables.oTeachPendant.JogCoordinateSystem
            WasExternalAxislock = GlobalVariables.oTeachPendant.LockExternalAxisWhileJogging

            Select Case WasJogCoordinateSystem
                Case frmTeachPendant.Jog.Robot, frmTeachPendant.Jog.ExternalE1E6, frmTeachPendant.Jog.ExternalE7E12
                    ' the priorities are not changed
                Case Else

                    ' SETS AN EQUAL PRIORITY FOR ALL AXES
                    GlobalVariables.Pmill.DialogsAndMessagesOFF(True, False)
                    If GlobalVariables.Robot.IsARobot AndAlso GlobalVariables.Robot.HasExternalAxes Then
                        Call Functions.SetRobotAxesSamePriority(RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsHIGH,
                                                                WasA1Priority, WasA2Priority, WasA3Priority, WasA4Priority, WasA5Priority, WasA6Priority)
                        If WasExternalAxislock = True Then
                            Call Functions.SetExternalAxesSamePriority(RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsLOW,
                                                                       WasE1Priority, WasE2Priority, WasE3Priority, WasE4Priority, WasE5Priority, WasE6Priority, WasE7Priority, WasE8Priority, WasE9Priority, WasE10Priority, WasE11Priority, WasE12Priority)
                        End If
                    End If

            End Select
        End Sub
        ''' <summary>
        ''' Builds one command string with a SIMULATE JOG for each nonzero component (Z as UP, X as
        ''' RIGHT, Y as OUT, RZ as ROLL, RX as PITCH, RY as YAW) and sends it once; if all
        ''' components are zero, nothing is sent. Commas become dots because Double.ToString follows
        ''' the current culture, e.g. X = 2.5 gives 'SIMULATE JOG RIGHT 2,5' before the replacement.
        ''' The execution type is DoCommand only for this call.
        ''' </summary>
        Friend Shared Sub JogTCP(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal RX As Double, ByVal RY As Double, ByVal RZ As Double)
            Dim PMCommand As String = ""
            'Translations
            If Z <> 0 Then PMCommand = PMCommand & " SIMULATE JOG UP " & Z.ToString
            If X <> 0 Then PMCommand = PMCommand & " SIMULATE JOG RIGHT " & X.ToString
            If Y <> 0 Then PMCommand = PMCommand & " SIMULATE JOG OUT " & Y.ToString

            'Rotations
            If RZ <> 0 Then PMCommand = PMCommand & " SIMULATE JOG ROLL " & RZ.ToString
            If RX <> 0 Then PMCommand = PMCommand & " SIMULATE JOG PITCH " & RX.ToString
            If RY <> 0 Then PMCommand = PMCommand & " SIMULATE JOG YAW " & RY.ToString

            If PMCommand.Trim <> "" Then
                GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                GlobalVariables.Pmill.Execute(PMCommand.Replace(",", ".").Trim)
                GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
            End If
        End Sub
        ''' <summary>
        ''' Moves the tool point relative to the named workplane; TCPWorld passes an empty name. The
        ''' X input moves along the workplane's Y vector, Y along its Z vector and Z along its X
        ''' vector. Each nonzero component sends its own GoToCartesianCoordinate computed from the
        ''' position read at entry, so a second component starts from that same origin rather than
        ''' from the result of the first move.
        ''' </summary>
        Friend Shared Sub JogTCPWorkplane(ByVal WorkplaneName As String, ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal RX As Double, ByVal RY As Double, ByVal RZ As Double)
            Dim WI As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(WorkplaneName)
            Dim CurrentPosition As RobotSimulationLibrary.PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)
            Dim CurrentOrigin As RobotSimulationLibrary.MathObjects.Point = New RobotSimulationLibrary.MathObjects.Point(CurrentPosition.X(True), CurrentPosition.Y(True), CurrentPosition.Z(True))

            'MoveTranslations

            If X <> 0 Then
                Dim NewOrigin_X As RobotSimulationLibrary.MathObjects.Point = RobotSimulationLibrary.MathTools.TranslatePointAlongVector(CurrentOrigin, WI.VectorY, X)
                PowerMILLFun.GoToCartesianCoordinate(NewOrigin_X.X, NewOrigin_X.Y, NewOrigin_X.Z)
            End If
            If Y <> 0 Then
                Dim NewOrigin_Y As RobotSimulationLibrary.MathObjects.Point = RobotSimulationLibrary.MathTools.TranslatePointAlongVector(CurrentOrigin, WI.VectorZ, Y)
                PowerMILLFun.GoToCartesianCoordinate(NewOrigin_Y.X, NewOrigin_Y.Y, NewOrigin_Y.Z)
            End If
            If Z <> 0 Then
                Dim NewOrigin_Z As RobotSimulationLibrary.MathObjects.Point = RobotSimulationLibrary.MathTools.TranslatePointAlongVector(CurrentOrigin, WI.VectorX, Z)
                PowerMILLFun.GoToCartesianCoordinate(NewOrigin_Z.X, NewOrigin_Z.Y, NewOrigin_Z.Z)
            End If

            'Rotation Translations
            Dim WI_Initial As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = New RobotSimulationLibrary.MathObjects.WorkplaneMatrix
            ' Rotations use a frame built from the entry position, with tool direction I,J,K as Z
            ' vector and U,V,W as X vector. That frame is rotated about the workplane origin,
            ' around the matching workplane axis, by the given angle. As with translations, each
            ' rotation starts from the same initial frame and sends a full position with both
            ' vectors.
            Dim WI_Final As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = New RobotSimulationLibrary.MathObjects.WorkplaneMatrix

            WI_Initial.Origin = New RobotSimulationLibrary.MathObjects.Point(CurrentPosition.X(True), CurrentPosition.Y(True), CurrentPosition.Z(True))
            WI_Initial.VectorZ = New RobotSimulationLibrary.MathObjects.Vector(CurrentPosition.I(False), CurrentPosition.J(False), CurrentPosition.K(False))
            WI_Initial.VectorX = New RobotSimulationLibrary.MathObjects.Vector(CurrentPosition.U(False), CurrentPosition.V(False), CurrentPosition.W(False))

            If RX <> 0 Then
                WI_Final = RobotSimulationLibrary.MathTools.RotateWorkplaneMatrix(WI_Initial, WI.Origin, WI.VectorX, RX)
                PowerMILLFun.GoToCartesianCoordinate(WI_Final.Origin.X, WI_Final.Origin.Y, WI_Final.Origin.Z, WI_Final.VectorZ.X, WI_Final.VectorZ.Y, WI_Final.VectorZ.Z, WI_Final.VectorX.X, WI_Final.VectorX.Y, WI_Final.VectorX.Z)
            End If
            If RY <> 0 Then
                WI_Final = RobotSimulationLibrary.MathTools.RotateWorkplaneMatrix(WI_Initial, WI.Origin, WI.VectorY, RY)
                PowerMILLFun.GoToCartesianCoordinate(WI_Final.Origin.X, WI_Final.Origin.Y, WI_Final.Origin.Z, WI_Final.VectorZ.X, WI_Final.VectorZ.Y, WI_Final.VectorZ.Z, WI_Final.VectorX.X, WI_Final.VectorX.Y, WI_Final.VectorX.Z)
            End If
            If RZ <> 0 Then
                WI_Final = RobotSimulationLibrary.MathTools.RotateWorkplaneMatrix(WI_Initial, WI.Origin, WI.VectorZ, RZ)
                PowerMILLFun.GoToCartesianCoordinate(WI_Final.Origin.X, WI_Final.Origin.Y, WI_Final.Origin.Z, WI_Final.VectorZ.X, WI_Final.VectorZ.Y, WI_Final.VectorZ.Z, WI_Final.VectorX.X, WI_Final.VectorX.Y, WI_Final.VectorX.Z)
            End If

        End Sub
        ''' <summary>
        ''' Sends one incremental jog for each existing axis with a nonzero delta, after checking
        ''' that current value plus delta stays within the user-defined limits; a move that would
        ''' leave them is dropped whole, not clipped. E.g. A1 at 170 with delta 15 tests 185, and
        ''' with a limit of 180 nothing is sent for A1. Each command runs as DoCommand, and the type
        ''' is then reset to QueueCommand.
        ''' </summary>
        Friend Shared Sub JogJointA1A6(ByVal A1 As Double, ByVal A2 As Double, ByVal A3 As Double, ByVal A4 As Double, ByVal A5 As Double, ByVal A6 As Double)

            Dim PMCommand As String = ""

            If GlobalVariables.Robot.A1.Exists Then
                If A1 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.A1, PowerMILLProject.CurrentRobotPosition(False).A1 + A1, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.A1.Address & A1.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.A2.Exists Then
                If A2 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.A2, PowerMILLProject.CurrentRobotPosition(False).A2 + A2, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.A2.Address & A2.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.A3.Exists Then
                If A3 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.A3, PowerMILLProject.CurrentRobotPosition(False).A3 + A3, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.A3.Address & A3.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.A4.Exists Then
                If A4 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.A4, PowerMILLProject.CurrentRobotPosition(False).A4 + A4, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.A4.Address & A4.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.A5.Exists Then
                If A5 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.A5, PowerMILLProject.CurrentRobotPosition(False).A5 + A5, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.A5.Address & A5.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.A6.Exists Then
                If A6 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.A6, PowerMILLProject.CurrentRobotPosition(False).A6 + A6, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.A6.Address & A6.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

        End Sub
        ''' <summary>
        ''' Same limit check, axis-existence test and DoCommand handling as JogJointA1A6, applied to
        ''' external axes E1 to E6.
        ''' </summary>
        Friend Shared Sub JogJointE1E6(ByVal E1 As Double, ByVal E2 As Double, ByVal E3 As Double, ByVal E4 As Double, ByVal E5 As Double, ByVal E6 As Double)

            Dim PMCommand As String = ""


            If GlobalVariables.Robot.E1.Exists Then

                If E1 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E1, PowerMILLProject.CurrentRobotPosition(False).E1 + E1, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E1.Address & E1.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E2.Exists Then
                If E2 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E2, PowerMILLProject.CurrentRobotPosition(False).E2 + E2, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E2.Address & E2.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E3.Exists Then
                If E3 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E3, PowerMILLProject.CurrentRobotPosition(False).E3 + E3, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E3.Address & E3.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.E4.Exists Then
                If E4 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E4, PowerMILLProject.CurrentRobotPosition(False).E4 + E4, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E4.Address & E4.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.E5.Exists Then
                If E5 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E5, PowerMILLProject.CurrentRobotPosition(False).E5 + E5, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E5.Address & E5.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If

            If GlobalVariables.Robot.E6.Exists Then
                If E6 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E6, PowerMILLProject.CurrentRobotPosition(False).E6 + E6, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E6.Address & E6.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Same limit check, axis-existence test and DoCommand handling as JogJointA1A6, applied to
        ''' external axes E7 to E12.
        ''' </summary>
        Friend Shared Sub JogJointE7E12(ByVal E7 As Double, ByVal E8 As Double, ByVal E9 As Double, ByVal E10 As Double, ByVal E11 As Double, ByVal E12 As Double)

            Dim PMCommand As String = ""

            If GlobalVariables.Robot.E7.Exists Then
                If E7 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E7, PowerMILLProject.CurrentRobotPosition(False).E7 + E7, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E7.Address & E7.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E8.Exists Then
                If E8 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E8, PowerMILLProject.CurrentRobotPosition(False).E8 + E8, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E8.Address & E8.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E9.Exists Then
                If E9 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E9, PowerMILLProject.CurrentRobotPosition(False).E9 + E9, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E9.Address & E9.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E10.Exists Then
                If E10 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E10, PowerMILLProject.CurrentRobotPosition(False).E10 + E10, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E10.Address & E10.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E11.Exists Then
                If E11 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E11, PowerMILLProject.CurrentRobotPosition(False).E11 + E11, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E11.Address & E11.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
            If GlobalVariables.Robot.E12.Exists Then
                If E12 <> 0 Then
                    'check if the new position is into the limits
                    If RobotSimulationLibrary.AxisLimitsChecking.IsAxisIntoTheUserDefinedLimits(GlobalVariables.Robot, RobotSimulationLibrary.Enumerators.Joint.E12, PowerMILLProject.CurrentRobotPosition(False).E12 + E12, 0) Then
                        PMCommand = "SIMULATE JOG INC " & GlobalVariables.Robot.E12.Address & E12.ToString
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.DoCommand
                        GlobalVariables.Pmill.Execute(PMCommand.Replace(",", "."))
                        GlobalVariables.Pmill.CommandExecutionType = PowerMILLAutomation.ExecutionType.QueueCommand
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Turns one raw space-mouse reading into a jog. It takes a speed factor from the pendant
        ''' jog speed, then, for each of the six inputs, an amplitude percentage, a local factor and
        ''' a no-move zone chosen by jog mode. Each unlocked input outside its zone becomes a
        ''' distance. The result is stored in CurrentPosition, which starts or ends movement
        ''' tracking, and the jog is then sent for the current mode.
        ''' </summary>
        Friend Shared Sub SpaceballMotionExecute(ByVal X As Integer, ByVal Y As Integer, ByVal Z As Integer, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer)


            GlobalVariables.oDEBUG.AddMessage("SpaceMouse X=" & X & " Y=" & Y & " Z=" & Z & " RX=" & RX & " RY=" & RY & " RZ=" & RZ, frmDEBUG.EnumDebugType.IsOther, Nothing)

            Dim SpaceBallAxis1 As Double = 0
            Dim SpaceBallAxis2 As Double = 0
            Dim SpaceBallAxis3 As Double = 0
            Dim SpaceBallAxis4 As Double = 0
            Dim SpaceBallAxis5 As Double = 0
            Dim SpaceBallAxis6 As Double = 0

            ' The no-move zone width comes from the sensitivity percentage: e.g. 75 % gives
            ' CInt(25 / 100 * 80) = 20, 100 % gives 0 and 0 % gives 80, so a higher sensitivity
            ' means a smaller dead zone.
            Dim LinearNoMoveZoneSpaceBall As Integer = CInt((100 - GlobalVariables.oAppConfig.SpaceballLinearSensitivityPercentage) / 100 * 80)
            Dim RotaryNoMoveZoneSpaceBall As Integer = CInt((100 - GlobalVariables.oAppConfig.SpaceballRotarySensitivityPercentage) / 100 * 80)

            Dim dblGlobalSpeedFactor As Double = 1
            ' The jog speed steps scale every distance by 0.1, 0.5, 1, 1.5 or 2; any other value
            ' uses 1.
            Select Case GlobalVariables.oTeachPendant.JogSpeedState
                Case RobotSimulationLibrary.Enumerators.JogSpeed.Speed1
                    dblGlobalSpeedFactor = 0.1
                Case RobotSimulationLibrary.Enumerators.JogSpeed.Speed2
                    dblGlobalSpeedFactor = 0.5
                Case RobotSimulationLibrary.Enumerators.JogSpeed.Speed3
                    dblGlobalSpeedFactor = 1
                Case RobotSimulationLibrary.Enumerators.JogSpeed.Speed4
                    dblGlobalSpeedFactor = 1.5
                Case RobotSimulationLibrary.Enumerators.JogSpeed.Speed5
                    dblGlobalSpeedFactor = 2
                Case Else
                    dblGlobalSpeedFactor = 1
            End Select

            ' These defaults apply to any input a jog mode does not set: factor 1, amplitude 100
            ' %, no dead zone. In external modes an axis that does not exist keeps them, but the
            ' JogJoint routine skips that axis anyway.
            Dim LinearAmplitudeLocalFactor_X As Double = 1
            Dim LinearAmplitudeLocalFactor_Y As Double = 1
            Dim LinearAmplitudeLocalFactor_Z As Double = 1
            Dim RotaryAmplitudeLocalFactor_RX As Double = 1
            Dim RotaryAmplitudeLocalFactor_RY As Double = 1
            Dim RotaryAmplitudeLocalFactor_RZ As Double = 1

            Dim LinearAmplitudeX As Double = 100
            Dim LinearAmplitudeY As Double = 100
            Dim LinearAmplitudeZ As Double = 100
            Dim RotaryAmplitudeRX As Double = 100
            Dim RotaryAmplitudeRY As Double = 100
            Dim RotaryAmplitudeRZ As Double = 100

            Dim Axis_X_NoMoveZone As Double = 0
            Dim Axis_y_NoMoveZone As Double = 0
            Dim Axis_Z_NoMoveZone As Double = 0
            Dim Axis_rX_NoMoveZone As Double = 0
            Dim Axis_rY_NoMoveZone As Double = 0
            Dim Axis_rZ_NoMoveZone As Double = 0


            ' In joint mode all six inputs, translations included, use the rotary amplitude and
            ' rotary no-move zone with a factor of 0.1.
            Select Case GlobalVariables.oTeachPendant.JogCoordinateSystem
                Case frmTeachPendant.Jog.Robot
                    LinearAmplitudeLocalFactor_X = 0.1
                    LinearAmplitudeLocalFactor_Y = 0.1
                    LinearAmplitudeLocalFactor_Z = 0.1
                    RotaryAmplitudeLocalFactor_RX = 0.1
                    RotaryAmplitudeLocalFactor_RY = 0.1
                    RotaryAmplitudeLocalFactor_RZ = 0.1

                    LinearAmplitudeX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    LinearAmplitudeY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    LinearAmplitudeZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    RotaryAmplitudeRX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    RotaryAmplitudeRY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    RotaryAmplitudeRZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage

                    Axis_X_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_y_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_Z_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_rX_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_rY_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_rZ_NoMoveZone = RotaryNoMoveZoneSpaceBall

                ' External modes bind E1/E7 to the Z input, E2/E8 to X, E3/E9 to Y, E4/E10 to RZ,
                ' E5/E11 to RX and E6/E12 to RY. A linear axis gets the linear amplitude and zone
                ' with factor 1; any other axis gets the rotary ones with factor 0.1.
                Case frmTeachPendant.Jog.ExternalE1E6
                    If GlobalVariables.Robot.E1.Exists Then
                        If GlobalVariables.Robot.E1.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            LinearAmplitudeLocalFactor_Z = 1
                            LinearAmplitudeZ = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_Z_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            LinearAmplitudeLocalFactor_Z = 0.1
                            LinearAmplitudeZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_Z_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E2.Exists Then
                        If GlobalVariables.Robot.E2.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            LinearAmplitudeLocalFactor_X = 1
                            LinearAmplitudeX = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_X_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            LinearAmplitudeLocalFactor_X = 0.1
                            LinearAmplitudeX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_X_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E3.Exists Then
                        If GlobalVariables.Robot.E3.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            LinearAmplitudeLocalFactor_Y = 1
                            LinearAmplitudeY = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_y_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            LinearAmplitudeLocalFactor_Y = 0.1
                            LinearAmplitudeY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_y_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E4.Exists Then
                        If GlobalVariables.Robot.E4.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            RotaryAmplitudeLocalFactor_RZ = 1
                            RotaryAmplitudeRZ = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_rZ_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            RotaryAmplitudeLocalFactor_RZ = 0.1
                            RotaryAmplitudeRZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_rZ_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E5.Exists Then
                        If GlobalVariables.Robot.E5.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            RotaryAmplitudeLocalFactor_RX = 1
                            RotaryAmplitudeRX = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_rX_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            RotaryAmplitudeLocalFactor_RX = 0.1
                            RotaryAmplitudeRX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_rX_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E6.Exists Then
                        If GlobalVariables.Robot.E6.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            RotaryAmplitudeLocalFactor_RY = 1
                            RotaryAmplitudeRY = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_rY_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            RotaryAmplitudeLocalFactor_RY = 0.1
                            RotaryAmplitudeRY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_rY_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If

                Case frmTeachPendant.Jog.ExternalE7E12
                    If GlobalVariables.Robot.E7.Exists Then
                        If GlobalVariables.Robot.E7.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            LinearAmplitudeLocalFactor_Z = 1
                            LinearAmplitudeZ = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_Z_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            LinearAmplitudeLocalFactor_Z = 0.1
                            LinearAmplitudeZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_Z_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E8.Exists Then
                        If GlobalVariables.Robot.E8.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            LinearAmplitudeLocalFactor_X = 1
                            LinearAmplitudeX = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_X_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            LinearAmplitudeLocalFactor_X = 0.1
                            LinearAmplitudeX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_X_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E9.Exists Then
                        If GlobalVariables.Robot.E9.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            LinearAmplitudeLocalFactor_Y = 1
                            LinearAmplitudeY = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_y_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            LinearAmplitudeLocalFactor_Y = 0.1
                            LinearAmplitudeY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_y_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E10.Exists Then
                        If GlobalVariables.Robot.E10.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            RotaryAmplitudeLocalFactor_RZ = 1
                            RotaryAmplitudeRZ = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_rZ_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            RotaryAmplitudeLocalFactor_RZ = 0.1
                            RotaryAmplitudeRZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_rZ_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E11.Exists Then
                        If GlobalVariables.Robot.E11.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            RotaryAmplitudeLocalFactor_RX = 1
                            RotaryAmplitudeRX = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_rX_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            RotaryAmplitudeLocalFactor_RX = 0.1
                            RotaryAmplitudeRX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_rX_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If
                    If GlobalVariables.Robot.E12.Exists Then
                        If GlobalVariables.Robot.E12.AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                            RotaryAmplitudeLocalFactor_RY = 1
                            RotaryAmplitudeRY = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                            Axis_rY_NoMoveZone = LinearNoMoveZoneSpaceBall
                        Else
                            RotaryAmplitudeLocalFactor_RY = 0.1
                            RotaryAmplitudeRY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                            Axis_rY_NoMoveZone = RotaryNoMoveZoneSpaceBall
                        End If
                    End If

                ' TCP modes use the linear amplitude and zone for the three translations, and the
                ' rotary ones with factor 0.1 for the rotations.
                Case Else ' TCP - TCPWORLD - TCPTOOL - TCPUSER
                    LinearAmplitudeLocalFactor_X = 1
                    LinearAmplitudeLocalFactor_Y = 1
                    LinearAmplitudeLocalFactor_Z = 1
                    RotaryAmplitudeLocalFactor_RX = 0.1
                    RotaryAmplitudeLocalFactor_RY = 0.1
                    RotaryAmplitudeLocalFactor_RZ = 0.1

                    LinearAmplitudeX = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                    LinearAmplitudeY = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                    LinearAmplitudeZ = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
                    RotaryAmplitudeRX = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    RotaryAmplitudeRY = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage
                    RotaryAmplitudeRZ = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage

                    Axis_X_NoMoveZone = LinearNoMoveZoneSpaceBall
                    Axis_y_NoMoveZone = LinearNoMoveZoneSpaceBall
                    Axis_Z_NoMoveZone = LinearNoMoveZoneSpaceBall
                    Axis_rX_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_rY_NoMoveZone = RotaryNoMoveZoneSpaceBall
                    Axis_rZ_NoMoveZone = RotaryNoMoveZoneSpaceBall

            End Select

            'Compute the final true distances
            If SpaceBallSettings.Axis2Locked = False Then
                ' The zone width is removed from each unlocked input at or beyond it, keeping the
                ' sign, and the rest is scaled. E.g. X = 100, zone 40, amplitude 50, speed factor
                ' 0.5 and local factor 1 give (100 − 40) × 50 / 100 × 0.5 × 1 = 15; X = −100 gives
                ' −15, and |X| below 40 leaves 0. Inputs go to SpaceBallAxis2 (X), 3 (Y), 1 (Z), 5
                ' (RX), 6 (RY) and 4 (RZ).
                If Math.Abs(X) >= Axis_X_NoMoveZone Then 'the move is nor ZERO and she is outside of the no-move zone?
                    If X < 0 Then
                        SpaceBallAxis2 = (X + Axis_X_NoMoveZone) * LinearAmplitudeX / 100 * dblGlobalSpeedFactor * LinearAmplitudeLocalFactor_X
                    Else
                        SpaceBallAxis2 = (X - Axis_X_NoMoveZone) * LinearAmplitudeX / 100 * dblGlobalSpeedFactor * LinearAmplitudeLocalFactor_X
                    End If
                End If
            End If
            If SpaceBallSettings.Axis3Locked = False Then
                If Math.Abs(Y) >= Axis_y_NoMoveZone Then
                    If Y < 0 Then
                        SpaceBallAxis3 = (Y + Axis_y_NoMoveZone) * LinearAmplitudeY / 100 * dblGlobalSpeedFactor * LinearAmplitudeLocalFactor_Y
                    Else
                        SpaceBallAxis3 = (Y - Axis_y_NoMoveZone) * LinearAmplitudeY / 100 * dblGlobalSpeedFactor * LinearAmplitudeLocalFactor_Y
                    End If
                End If
            End If

            If SpaceBallSettings.Axis1Locked = False Then

                If Math.Abs(Z) >= Axis_Z_NoMoveZone Then
                    If Z < 0 Then
                        SpaceBallAxis1 = (Z + Axis_Z_NoMoveZone) * LinearAmplitudeZ / 100 * dblGlobalSpeedFactor * LinearAmplitudeLocalFactor_Z
                    Else
                        SpaceBallAxis1 = (Z - Axis_Z_NoMoveZone) * LinearAmplitudeZ / 100 * dblGlobalSpeedFactor * LinearAmplitudeLocalFactor_Z
                    End If
                End If
            End If


            If SpaceBallSettings.Axis5Locked = False Then
                If Math.Abs(RX) >= Axis_rX_NoMoveZone Then
                    If RX < 0 Then
                        SpaceBallAxis5 = (RX + Axis_rX_NoMoveZone) * RotaryAmplitudeRX / 100 * dblGlobalSpeedFactor * RotaryAmplitudeLocalFactor_RX
                    Else
                        SpaceBallAxis5 = (RX - Axis_rX_NoMoveZone) * RotaryAmplitudeRX / 100 * dblGlobalSpeedFactor * RotaryAmplitudeLocalFactor_RX
                    End If
                End If
            End If

            If SpaceBallSettings.Axis6Locked = False Then
                If Math.Abs(RY) >= Axis_rY_NoMoveZone Then
                    If RY < 0 Then
                        SpaceBallAxis6 = (RY + Axis_rY_NoMoveZone) * RotaryAmplitudeRY / 100 * dblGlobalSpeedFactor * RotaryAmplitudeLocalFactor_RY
                    Else
                        SpaceBallAxis6 = (RY - Axis_rY_NoMoveZone) * RotaryAmplitudeRY / 100 * dblGlobalSpeedFactor * RotaryAmplitudeLocalFactor_RY
                    End If
                End If
            End If

            If SpaceBallSettings.Axis4Locked = False Then
                If Math.Abs(RZ) >= Axis_rZ_NoMoveZone Then
                    If RZ < 0 Then
                        SpaceBallAxis4 = (RZ + Axis_rZ_NoMoveZone) * RotaryAmplitudeRZ / 100 * dblGlobalSpeedFactor * RotaryAmplitudeLocalFactor_RZ
                    Else
                        SpaceBallAxis4 = (RZ - Axis_rZ_NoMoveZone) * RotaryAmplitudeRZ / 100 * dblGlobalSpeedFactor * RotaryAmplitudeLocalFactor_RZ
                    End If
                End If
            End If

            ' CurrentPosition is assigned before any jog is sent, so for a new movement the
            ' priority changes in SpaceBallMovementStarted are in place before the first jog. An
            ' all-zero reading ends the movement, and the jog routines send nothing because each
            ' skips zero components.
            CurrentPosition = New SpaceBallPosition(SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis1, SpaceBallAxis5, SpaceBallAxis6, SpaceBallAxis4)

            ' Joint modes pass SpaceBallAxis1 to 6 in order: Z drives A1, E1 or E7, X the second
            ' axis, Y the third, RZ the fourth, RX the fifth and RY the sixth.
            Select Case GlobalVariables.oTeachPendant.JogCoordinateSystem
                Case frmTeachPendant.Jog.Robot
                    JogJointA1A6(SpaceBallAxis1, SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis4, SpaceBallAxis5, SpaceBallAxis6)
                Case frmTeachPendant.Jog.ExternalE1E6
                    JogJointE1E6(SpaceBallAxis1, SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis4, SpaceBallAxis5, SpaceBallAxis6)
                Case frmTeachPendant.Jog.ExternalE7E12
                    JogJointE7E12(SpaceBallAxis1, SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis4, SpaceBallAxis5, SpaceBallAxis6)

                ' Workplane TCP modes pass −X, Y and Z as translations, and RZ, −RX and RY as the
                ' X, Y and Z rotations. TCPTool passes X, Y and Z unchanged and −RX, RY and RZ as
                ' rotations.
                Case frmTeachPendant.Jog.TCPUser
                    JogTCPWorkplane(GlobalVariables.oTeachPendant.UserJOGWorkplane, -SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis1, SpaceBallAxis4, -SpaceBallAxis5, SpaceBallAxis6)
                Case frmTeachPendant.Jog.TCPRobot
                    JogTCPWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, -SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis1, SpaceBallAxis4, -SpaceBallAxis5, SpaceBallAxis6)
                Case frmTeachPendant.Jog.TCPWorld
                    JogTCPWorkplane("", -SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis1, SpaceBallAxis4, -SpaceBallAxis5, SpaceBallAxis6)
                Case frmTeachPendant.Jog.TCPTool
                    JogTCP(SpaceBallAxis2, SpaceBallAxis3, SpaceBallAxis1, -SpaceBallAxis5, SpaceBallAxis6, SpaceBallAxis4)
                ' Any other jog mode shows a message box for every reading it receives.
                Case Else
                    MessageBox.Show("Space mouse movement not available for this mode: " & GlobalVariables.oTeachPendant.JogCoordinateSystem.ToString)
            End Select

        End Sub

#End Region
    End Class
End Class
