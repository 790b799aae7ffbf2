' Implements the plugin's options dialog, which shows the shared oAppConfig settings and writes
' the user's changes back to it. On load, the form hides the tab strip of TabControlMain behind a
' clipped region, disables the robot cell's Options button and menu, translates every caption,
' selects the first tree node and copies each setting into its control. Accept runs
' SaveParameters, then ApplyParameters, then closes. Cancel closes without writing anything.
' Settings are either assigned to oAppConfig properties or written straight to its DirectXml
' store, and the refresh in ApplyParameters relies on the save having run first.
Imports RobotSimulationLibrary.Enums


Imports PowerMILLFun.PowerMILLFun

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces every visible caption and tooltip with the result of Translate. Tree node texts are
    ''' set by position, so TreeViewOptions must have at least eight root nodes in the order used
    ''' here, or Nodes.Item throws. Call this before LoadParameters, as frmConfiguration_Load does,
    ''' so the captions are in place before any value is shown.
    ''' </summary>
    Private Sub TranslateMe()

        ' Only "Options" is translated; the product suffix after the dash stays fixed in every
        ' language.
        Me.Text = Translate("Options") & " - " & "PowerMill Robot"
        Me.ButAccept.Text = Translate("Accept")
        Me.ButCancel.Text = Translate("Cancel")

        Me.oToolTip.SetToolTip(Me.ButHelp, Translate("Help"))
        Me.oToolTip.SetToolTip(Me.ButAbout, Translate("About..."))

        ' The eight root nodes name the settings pages: Directories, Automation, Analysis,
        ' Simulation, Singularity avoidance, Display, Virtual teach pendant and Miscellaneous, at
        ' indexes 0 to 7.
        Me.TreeViewOptions.Nodes.Item(0).Text = Translate("Directories")
        Me.TreeViewOptions.Nodes.Item(1).Text = Translate("Automation")
        Me.TreeViewOptions.Nodes.Item(2).Text = Translate("Analysis")
        Me.TreeViewOptions.Nodes.Item(3).Text = Translate("Simulation")
        Me.TreeViewOptions.Nodes.Item(4).Text = Translate("Singularity avoidance")
        Me.TreeViewOptions.Nodes.Item(5).Text = Translate("Display")
        Me.TreeViewOptions.Nodes.Item(6).Text = Translate("Virtual teach pendant")
        Me.TreeViewOptions.Nodes.Item(7).Text = Translate("Miscellaneous")

        Me.BoxLibraryDir.Text = Translate("Robot data")
        Me.RadDirProject.Text = Translate("PowerMill project")
        Me.RadDirUserLib.Text = Translate("Other directory")
        Me.ChkDisplayStandardRobotLibrary.Text = Translate("Display standard robots in library")

        Me.BoxOutPutDir.Text = Translate("Robot program output directory")
        Me.RadOutputDirProject.Text = Translate("PowerMill project")
        Me.RadOutputDirUserDefined.Text = Translate("Other directory")

        Me.BoxSingularityTol.Text = Translate("Singularity")
        Me.BoxAxisTol.Text = Translate("Axis limit")

        Me.LabWristAngleTol.Text = Translate("Wrist angle tolerance")
        Me.LabElbowAngleTol.Text = Translate("Elbow angle tolerance")
        Me.LabAlignAngleTol.Text = Translate("Alignment angle tolerance")
        Me.LabAlignAngleDist.Text = Translate("Alignment distance tolerance")
        Me.LabAxisLimitTolRotary.Text = Translate("Axis limits tolerance (rotary axis)")
        Me.LabAxisLimitTolLinear.Text = Translate("Axis limits tolerance (linear axis)")

        Me.ChkUseLimitsFromMTDFile.Text = Translate("Use limits from *.mtd file (user defined limits used if unchecked)")

        Me.BoxLoadSimuSettings.Text = Translate("Load simulation settings on activation")
        Me.RadLoadSimuSettingsAlways.Text = Translate("Always load")
        Me.RadLoadSimuSettingsNever.Text = Translate("Never load")
        Me.RadLoadSimuSettingsAsk.Text = Translate("Ask before loading")
        Me.BoxSaveSimuSettings.Text = Translate("Save simulation settings after simulation")
        Me.RadSaveSimuSettingsAlways.Text = Translate("Always save")
        Me.RadSaveSimuSettingsNever.Text = Translate("Never save")
        Me.RadSaveSimuSettingsAsk.Text = Translate("Ask before saving")
        Me.ChkSaveSimulationOnlyAfterRecording.Text = Translate("Save only after recording")
        Me.ChkAutomaticallyLoadInGraphPlugin.Text = Translate("Automatically load simulation into simulation analysis plugin")
        Me.ChkUpdateVectorConstraintOnJog.Text = Translate("Automatically update constraint vector after rotate jog command")
        Me.ChkUpdateOrientationVectorOnJog.Text = Translate("Automatically update orientation vector after jog command")
        Me.ChkLoadCellOrigin.Text = Translate("Load robot cell origin")
        Me.ChkLoadToolpathSimulation.Text = Translate("Load toolpath simulation file (if it exists)")
        Me.ChkLoadToolpathSimulationMaxFileSize.Text = Translate("Only if simulation file size is smaller than")
        Me.LabLoadToolpathSimulationMaxFileSize.Text = Translate("Kb")
        Me.GrpSaveOrientationVectors.Text = Translate("Save orientation vectors from simulation")
        Me.RadSaveOrientationVectorsAlways.Text = Translate("Always save")
        Me.RadSaveOrientationVectorsAsk.Text = Translate("Ask before saving")
        Me.RadSaveOrientationVectorsNever.Text = Translate("Never save")

        Me.BoxCollisionChecking.Text = Translate("Collision checking state (when a robot is loaded)")
        Me.RadCollisionOn.Text = Translate("Collision checking ON")
        Me.RadCollisionOFF.Text = Translate("Collision checking OFF")
        Me.RadCollisionCurrent.Text = Translate("Keep current state")

        Me.ChkTCPTrace.Text = Translate("Tool tip trace")
        Me.BoxToolTipTraceColour.Text = Translate("Colour")
        Me.BoxTraceSpace.Text = Translate("Trace space")
        'Chk_Translation_InProgress_Start
        Me.RadTraceMachine.Text = Translate("Trace relative to machine")
        Me.RadTraceModel.Text = Translate("Trace relative to model")
        Me.RadTraceAutomatic.Text = Translate("Automatic")

        Me.BoxJogSpeed.Text = Translate("Move increments")
        Me.LabSpeed.Text = Translate("Speed")
        Me.LabLinearJogSpeed.Text = Translate("Linear")
        Me.LabRotaryJogSpeed.Text = Translate("Rotary")
        Me.LabLinearisation.Text = Translate("Linearisation")
        Me.ButLoadDefaultJogSpeed.Text = Translate("Default")
        Me.LabJogHome.Text = Translate("Home")

        Me.ChkLockExternalAttachStart.Text = Translate("Lock external axes when attaching tool to start")
        Me.BoxAxisNameDisplay.Text = Translate("Axis name display")
        Me.RadAxisDisplayMTD.Text = Translate("MTD file axis address (A,B,C,D,E,F...)")
        Me.RadAxisDisplayAE.Text = Translate("A1 to A6 (robot axes) and E1 to E12 (external axes)")
        Me.RadAxisDisplayRobot.Text = Translate("Robot convention")

        Me.GrpRotaryConvention.Text = Translate("Rotary convention")
        ' The untranslated " (ZYXr)" suffix matches RotaryConvention.EulerZYXr, the value
        ' SaveParameters stores when this radio is checked.
        Me.RadRotaryEuler.Text = Translate("Euler angles") & " (ZYXr)"
        Me.RadRotaryRobot.Text = Translate("Robot convention")

        Me.ButOpenConfigDir.Text = Translate("Open configuration directory (startup macro, configuration file...)")
        Me.ChkSpaceballEnabled.Text = Translate("Enable 3D space mouse support")

        Me.LabSingularityAvoidanceAngle.Text = Translate("Singularity avoidance limit angle")
        Me.GrpSingularityAvoidance.Text = Translate("Automatic singularity avoidance")
        Me.LabSingularityAvoidanceStep.Text = Translate("Step")
        Me.LabSingularityAvoidanceMaxStep.Text = Translate("Maximum step")
        Me.LabSingularityAvoidanceDistDegree.Text = Translate("Distance per degree")

        Me.GrpDatabaseDisplay.Text = Translate("Database")
        Me.LabNumberOfToolsInDatabase.Text = Translate("Number of tools displayed")
        Me.LabNumberOfFixtureOffsetsInDatabase.Text = Translate("Number of fixture offsets displayed")
        Me.GrpLinkMoveSimulation.Text = Translate("Link moves simulation")
        Me.LabSimulationTransitionsAngularTolerance.Text = Translate("Point separation angle")
        Me.LabSimulationTransitionsLinearTolerance.Text = Translate("Point separation distance")
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Text = Translate("Display tool length and diameter in tool database")

        'Chk_Translation_InProgress_End


    End Sub

    ''' <summary>
    ''' Key handling is delegated to TabKeyManagement, which receives the raw key event. KeyPress
    ''' below pairs with it through RemoveBeep.
    ''' </summary>
    Private Sub frmOptions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'Manage Tab Key
        Call TabKeyManagement.SendTabKey(e)

    End Sub

    Private Sub frmOptions_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        'Manage Tab Key
        Call TabKeyManagement.RemoveBeep(e)

    End Sub


    ''' <summary>
    ''' Sets up the form in a fixed order: panel and tab geometry first, then the robot cell
    ''' controls are disabled, then the captions are translated, the first node is selected, and
    ''' finally the settings are loaded. Values are loaded after translation, so label text set here
    ''' is never overwritten by LoadParameters.
    ''' </summary>
    Private Sub frmConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The panel that holds the tab pages is aligned with the tree, so the tree and the current
        ' page share the same top edge and height.
        PnlTabControl.Top = TreeViewOptions.Top
        PnlTabControl.Height = TreeViewOptions.Height

        TabControlMain.Left = 0
        TabControlMain.Width = TabControlMain.Parent.Width
        ' Shifting the control up by the tab header height plus the top margin pushes the tab
        ' strip above the panel. For example, with an ItemSize.Height of 18 and a Margin.Top of 3,
        ' Top becomes -21. The height grows by the same header amount plus the bottom margin, so
        ' the page still fills the panel.
        TabControlMain.Top = -TabControlMain.ItemSize.Height - TabControlMain.Margin.Top
        TabControlMain.Height = TabControlMain.Parent.Height + TabControlMain.ItemSize.Height + TabControlMain.Margin.Bottom

        ' The region starts at page 0's own top-left, so the header row above it is clipped away.
        ' Only page content is drawn; the added ItemSize.Height makes up for the upward shift on
        ' the line above.
        TabControlMain.Region = New Region(New RectangleF(CSng(TabControlMain.TabPages(0).Left), CSng(TabControlMain.TabPages(0).Top), CSng(TabControlMain.TabPages(0).Width), TabControlMain.TabPages(0).Height + TabControlMain.ItemSize.Height))

        ' Disables both ways of opening options from the robot cell window while this dialog is
        ' being set up.
        oRobotCell.ButOption.Enabled = False
        oRobotCell.MenuOptions.Enabled = False

        ' When an About form instance already exists, the About button here is disabled.
        If oAbout IsNot Nothing Then
            ButAbout.Enabled = False
        End If

        TranslateMe()

        ' Makes Directories, node 0, the first selected page.
        TreeViewOptions.SelectedNode = TreeViewOptions.Nodes(0)

        LoadParameters()


    End Sub


    ''' <summary>
    ''' This handler belongs to ButAccept despite its name. Saving comes before applying, so the
    ''' refresh calls in ApplyParameters run after oAppConfig holds the new values. If
    ''' SaveParameters throws, for example when no home speed radio is checked, neither
    ''' ApplyParameters nor Close runs.
    ''' </summary>
    Private Sub ButClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButAccept.Click


        'Save configuration
        Call SaveParameters()

        'Apply settings to simulation
        Call ApplyParameters()

        'Close the form
        Me.Close()


    End Sub

    ''' <summary>
    ''' Closes without touching oAppConfig, so every edit made in the controls is discarded.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies each setting from oAppConfig into its control. Numbers are shown through ToString,
    ''' and each radio group is set from an enum or index. Every group has a fallback branch, except
    ''' collision state, so exactly one radio ends up checked. SaveParameters reads the same
    ''' controls back, so each control set here has a counterpart there.
    ''' </summary>
    Private Sub LoadParameters()

        Dim sDirectory As String
        Dim oError As Exception

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Directories
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'Library directory
        Try

            sDirectory = oAppConfig.RegistryLibraryPath

        Catch oError

        End Try

        'Robot Data Directory
        If oAppConfig.CurrentLibraryWorkingDirectory.ToUpper = "PROJECT" Then
            ' The comparison is made on the upper-cased value, so "Project" in any letter case
            ' selects the project radio. Any other value, such as "User", which SaveParameters
            ' writes, selects the other-directory radio. The value must not be Nothing, because
            ' ToUpper is called on it.
            RadDirProject.Checked = True
        Else
            RadDirUserLib.Checked = True
        End If

        'Other directory
        TxtDirUserLib.Text = oAppConfig.LibraryUserPath

        'Display standard robot library
        ChkDisplayStandardRobotLibrary.Checked = oAppConfig.DisplayStandardRobotLibrary

        'Wrist angle tolerance
        TxtWristAngleTol.Text = oAppConfig.SingularityWristAngleTolerance.ToString

        'Elbow angle tolerance
        TxtElbowAngleTol.Text = oAppConfig.SingularityElbowAngleTolerance.ToString

        'Align angle tolerance
        TxtAlignAngleTol.Text = oAppConfig.SingularityAlignAngleTolerance.ToString

        'Align distance tolerance
        TxtAlignAngleDist.Text = oAppConfig.SingularityAlignXDistanceTolerance.ToString

        'Axis limit tolerance (rotary axis)
        TxtAxisLimitTolRotary.Text = oAppConfig.AxesLimitsAngleTolerance.ToString
        ' Rotary and linear axis limit tolerances sit side by side. Both go back through
        ' properties in SaveParameters rather than through DirectXml.
        TxtAxisLimitTolLinear.Text = oAppConfig.AxesLimitsLinearTolerance.ToString

        'Use limits from MTD file if checked (use robot limits if unchecked)
        ChkUseLimitsFromMTDFile.Checked = oAppConfig.AxesLimitsFromMTD

        'Output program directory
        If oAppConfig.OutputProgramDirectoryType = clsApplication.enumOutputProgramDirectoryType.Project Then
            ' Only the Project enum value selects the project radio. Any other directory type
            ' shows the user-defined radio. The user path text is filled in either way.
            RadOutputDirProject.Checked = True
        Else
            RadOutputDirUserDefined.Checked = True
        End If
        TxtOutputDirUserDefined.Text = oAppConfig.OutputProgramDirectory

        'Save Orientation vectors (from simulation)
        If oAppConfig.SaveOrientationVectorsFromSimulation = enumLoadSaveSettings.Always Then
            ' Always and Never each have their own radio. Every other value, including Ask, shows
            ' Ask, and SaveParameters uses the same Ask fallback.
            RadSaveOrientationVectorsAlways.Checked = True
        ElseIf oAppConfig.SaveOrientationVectorsFromSimulation = enumLoadSaveSettings.Never Then
            RadSaveOrientationVectorsNever.Checked = True
        Else
            RadSaveOrientationVectorsAsk.Checked = True
        End If

        'Load robot cell origin
        ChkLoadCellOrigin.Checked = oAppConfig.LoadCellOrigin

        'Load toolpath simulation
        ChkLoadToolpathSimulation.Checked = oAppConfig.TransformToolpathSimulation

        'Load toolpath simulation max file size
        ChkLoadToolpathSimulationMaxFileSize.Checked = oAppConfig.LoadToolPathSimulationMaxSize

        'Load toolpath simulation max file size
        TxtLoadToolpathSimulationMaxFileSize.Text = oAppConfig.LoadToolPathSimulationFileSize.ToString

        'Automatically load simulation results into analysis plugin
        ChkAutomaticallyLoadInGraphPlugin.Checked = oAppConfig.AutomaticallyLoadInGraphPlugin

        'Automatic update of vector constraint after rotate jog command
        ChkUpdateVectorConstraintOnJog.Checked = oAppConfig.UpdateVectorConstraint

        'Automatic update of orientation vector after jog command
        ChkUpdateOrientationVectorOnJog.Checked = oAppConfig.UpdatePowerMILLOrientationVector

        'Lock ext axis when attach tool to start
        ChkLockExternalAttachStart.Checked = oAppConfig.LockExternalAxesWhenAttachToStart

        'Axis name display
        Select Case oAppConfig.AxisNameDisplayStyle
            ' Values other than RobotConvention and MTDAndRotations show the A1 to A6 / E1 to E12
            ' style. SaveParameters stores that radio as Default_AE.
            Case DisplayStyle.RobotConvention
                RadAxisDisplayRobot.Checked = True
            Case DisplayStyle.MTDAndRotations
                RadAxisDisplayMTD.Checked = True
            Case Else
                RadAxisDisplayAE.Checked = True
        End Select

        ' The tool tip trace check box is independent of the colour and trace space groups below.
        ' Those groups are filled whether or not the trace is enabled.
        ChkTCPTrace.Checked = oAppConfig.SimulationTraceEnabled

        ' The stored colour index picks the radio whose name is "RadColour" followed by that
        ' number. For example, an index of 3 matches RadColour3, compared in upper case.
        Try

            Dim iIndex As Integer

            iIndex = oAppConfig.SimulationTraceColour

            ' If no radio name matches the index, the loop ends with no colour radio changed. The
            ' Catch covers only exceptions raised while reading the index or walking the group's
            ' controls.
            For Each oRadio As RadioButton In BoxToolTipTraceColour.Controls
                If oRadio.Name.ToUpper = ("RADCOLOUR" & iIndex.ToString) Then
                    oRadio.Checked = True
                    Exit For
                End If
            Next

        Catch oErrColor As Exception

            ' Fallback when the lookup throws; SaveParameters uses the same colour 5 when no radio
            ' is found checked.
            RadColour5.Checked = True

        End Try

        ' This Select has no Case Else, so a value outside the three states leaves the collision
        ' radios as they were set at design time.
        Select Case oAppConfig.CollisionStateOnRobotLoading

            Case CollisionState.Collision_ON
                RadCollisionOn.Checked = True

            Case CollisionState.Collision_OFF
                RadCollisionOFF.Checked = True

            Case CollisionState.Collision_AsCurrent
                RadCollisionCurrent.Checked = True

        End Select

        ' Machine and Model each map to their own radio. Any other reference shows Automatic,
        ' which SaveParameters writes back for that radio.
        If oAppConfig.TraceRelative = PowerMILLFun.enumTraceReference.Machine Then
            RadTraceMachine.Checked = True
        ElseIf oAppConfig.TraceRelative = PowerMILLFun.enumTraceReference.Model Then
            RadTraceModel.Checked = True
        Else
            RadTraceAutomatic.Checked = True
        End If

        ' Five preset speeds each for linear jog, rotary jog and linearisation. The boxes show the
        ' text from ToString, and SaveParameters reads them back through each box's Value.
        TxtLin1.Text = oAppConfig.TeachPendantSpeed1Linear.ToString
        TxtLin2.Text = oAppConfig.TeachPendantSpeed2Linear.ToString
        TxtLin3.Text = oAppConfig.TeachPendantSpeed3Linear.ToString
        TxtLin4.Text = oAppConfig.TeachPendantSpeed4Linear.ToString
        TxtLin5.Text = oAppConfig.TeachPendantSpeed5Linear.ToString

        TxtRot1.Text = oAppConfig.TeachPendantSpeed1Rotary.ToString
        TxtRot2.Text = oAppConfig.TeachPendantSpeed2Rotary.ToString
        TxtRot3.Text = oAppConfig.TeachPendantSpeed3Rotary.ToString
        TxtRot4.Text = oAppConfig.TeachPendantSpeed4Rotary.ToString
        TxtRot5.Text = oAppConfig.TeachPendantSpeed5Rotary.ToString

        TxtSmoothLin1.Text = oAppConfig.TeachPendantSpeed1Linearisation.ToString
        TxtSmoothLin2.Text = oAppConfig.TeachPendantSpeed2Linearisation.ToString
        TxtSmoothLin3.Text = oAppConfig.TeachPendantSpeed3Linearisation.ToString
        TxtSmoothLin4.Text = oAppConfig.TeachPendantSpeed4Linearisation.ToString
        TxtSmoothLin5.Text = oAppConfig.TeachPendantSpeed5Linearisation.ToString

        ' Only indexes 1 to 5 have a radio. Any other stored index shows speed 3, so one home
        ' radio is always checked after loading. That matters because SaveParameters throws when
        ' none is checked.
        Select Case oAppConfig.HomeLinearisationSpeedIndex
            Case 1
                RadJogHomeSpeed1.Checked = True
            Case 2
                RadJogHomeSpeed2.Checked = True
            Case 3
                RadJogHomeSpeed3.Checked = True
            Case 4
                RadJogHomeSpeed4.Checked = True
            Case 5
                RadJogHomeSpeed5.Checked = True
            Case Else
                RadJogHomeSpeed3.Checked = True
        End Select

        ' The space mouse check box mirrors the stored flag.
        ChkSpaceballEnabled.Checked = oAppConfig.SpaceBallEnabled
        oAppConfig.SpaceBallEnabled = ChkSpaceballEnabled.Checked

        ' Shows the avoidance values as stored. SaveParameters stores their absolute values, so a
        ' negative entry such as -2 comes back as 2 the next time the dialog opens.
        TxtSingularityAvoidanceAngle.Text = oAppConfig.SingularityAvoidanceAngle.ToString
        TxtSingularityAvoidanceStep.Text = oAppConfig.SingularityAvoidanceStep.ToString
        TxtSingularityAvoidanceMaxStep.Text = oAppConfig.SingularityAvoidanceMaxStep.ToString
        TxtSingularityAvoidanceDistDegree.Text = oAppConfig.SingularityAvoidanceDistPerDegree.ToString

        ' Only the Robot convention checks the robot radio. Every other value, including
        ' EulerZYXr, shows the Euler radio.
        If oAppConfig.TeachPendantRotaryConvention = RotaryConvention.Robot Then
            RadRotaryRobot.Checked = True
        Else
            RadRotaryEuler.Checked = True
        End If

        TxtSimulationTransitionsAngularTolerance.Text = oAppConfig.SimulationTransitionsAngularTolerance.ToString
        TxtSimulationTransitionsLinearTolerance.Text = oAppConfig.SimulationTransitionsLinearTolerance.ToString

        ChkDisplayToolLengthAndDiameterInToolDatabase.Checked = oAppConfig.DisplayToolLengthAndDiameterInToolDatabase

        ' Database display counts are stored as whole numbers and converted back with CInt in
        ' SaveParameters.
        TxtNumberOfToolsInDatabase.Text = oAppConfig.NumberOfToolsInDatabase.ToString
        TxtNumberOfFixtureOffsetsInDatabase.Text = oAppConfig.NumberOfFixtureOffsetsInDatabase.ToString

    End Sub

    ''' <summary>
    ''' Runs after SaveParameters and pushes the new axis name style to the displays. The form's own
    ''' DisplayAxisNameUsingPreferences runs first, then the teach pendant's.
    ''' </summary>
    Private Sub ApplyParameters()

        'Refresh Axis name display
        Call DisplayAxisNameUsingPreferences()

        ' The teach pendant refresh is skipped when oTeachPendant has not been created.
        If Not oTeachPendant Is Nothing Then
            'Refresh teach pendant axis name display
            Call oTeachPendant.DisplayAxisNameUsingPreferences()
        End If


    End Sub


    ''' <summary>
    ''' Writes each control back to the configuration in two ways. The library directory, the
    ''' singularity tolerances and the MTD limits flag go straight to DirectXml.WriteAttribute as
    ''' section, attribute, value and Nothing. Everything else is assigned to an oAppConfig
    ''' property. Radio groups are turned back into enum values with the same fallbacks
    ''' LoadParameters uses. The method throws if no home speed radio is checked, and it applies the
    ''' trace reference to the simulation before it returns.
    ''' </summary>
    Private Sub SaveParameters()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Directories
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'Robot Data Directory
        If RadDirProject.Checked Then
            ' Writes "Project" or "User". LoadParameters compares the upper-cased working
            ' directory with "PROJECT", so "User" brings back the other-directory choice. If
            ' neither radio is checked, no attribute is written.
            oAppConfig.DirectXml.WriteAttribute("Directories", "WorkingDirectory", "Project", Nothing)
        ElseIf RadDirUserLib.Checked Then
            oAppConfig.DirectXml.WriteAttribute("Directories", "WorkingDirectory", "User", Nothing)
        End If

        'Other directory
        oAppConfig.DirectXml.WriteAttribute("Directories", "Path", TxtDirUserLib.Text, Nothing)

        'Display standard robot library 
        oAppConfig.DisplayStandardRobotLibrary = ChkDisplayStandardRobotLibrary.Checked

        'Wrist angle tolerance
        oAppConfig.DirectXml.WriteAttribute("SingularityAnalysis", "WristAngleTol", TxtWristAngleTol.Value, Nothing)

        'Elbow angle tolerance
        oAppConfig.DirectXml.WriteAttribute("SingularityAnalysis", "ElbowAngleTol", TxtElbowAngleTol.Value, Nothing)

        'Align angle tolerance
        oAppConfig.DirectXml.WriteAttribute("SingularityAnalysis", "AlignAngleTol", TxtAlignAngleTol.Value, Nothing)

        'Align distance tolerance
        oAppConfig.DirectXml.WriteAttribute("SingularityAnalysis", "AlignXDistTol", TxtAlignAngleDist.Value, Nothing)

        'Axis limit tolerance (rotary axis)
        oAppConfig.AxesLimitsAngleTolerance = TxtAxisLimitTolRotary.Value

        'Axis limit tolerance (linear axis)
        oAppConfig.AxesLimitsLinearTolerance = TxtAxisLimitTolLinear.Value

        'Use limits from the MTD file if checked. Otherwise use robot defined limits
        oAppConfig.DirectXml.WriteAttribute("AxesLimitsAnalysis", "MTDFileLimits", ChkUseLimitsFromMTDFile.Checked.ToString, Nothing)

        'Output program directory
        If RadOutputDirProject.Checked Then
            oAppConfig.OutputProgramDirectoryType = clsApplication.enumOutputProgramDirectoryType.Project
        Else
            oAppConfig.OutputProgramDirectoryType = clsApplication.enumOutputProgramDirectoryType.User
        End If

        ' The user-defined path is stored even when the project directory is chosen, so the typed
        ' path is still there when the user switches back.
        oAppConfig.OutputProgramDirectory = TxtOutputDirUserDefined.Text


        'Automatically load simulation results into analysis plugin
        oAppConfig.AutomaticallyLoadInGraphPlugin = ChkAutomaticallyLoadInGraphPlugin.Checked

        'Load toolpath simulation
        oAppConfig.TransformToolpathSimulation = ChkLoadToolpathSimulation.Checked

        'Load toolpath simulation max file size
        oAppConfig.LoadToolPathSimulationMaxSize = ChkLoadToolpathSimulationMaxFileSize.Checked

        'Load toolpath simulation max file size
        oAppConfig.LoadToolPathSimulationFileSize = TxtLoadToolpathSimulationMaxFileSize.Value

        'Load robot cell origin
        oAppConfig.LoadCellOrigin = ChkLoadCellOrigin.Checked

        'Save Orientation vectors
        If RadSaveOrientationVectorsAlways.Checked Then
            oAppConfig.SaveOrientationVectorsFromSimulation = enumLoadSaveSettings.Always
        ElseIf RadSaveOrientationVectorsNever.Checked Then
            oAppConfig.SaveOrientationVectorsFromSimulation = enumLoadSaveSettings.Never
        Else
            oAppConfig.SaveOrientationVectorsFromSimulation = enumLoadSaveSettings.Ask
        End If

        'Automatic update of vector constraint after rotate jog command
        oAppConfig.UpdateVectorConstraint = ChkUpdateVectorConstraintOnJog.Checked

        'Automatic update of orientation vector after rotate jog command
        oAppConfig.UpdatePowerMILLOrientationVector = ChkUpdateOrientationVectorOnJog.Checked

        'Lock ext axis when attach tool to start
        oAppConfig.LockExternalAxesWhenAttachToStart = ChkLockExternalAttachStart.Checked

        'Axis name display
        If RadAxisDisplayMTD.Checked Then
            ' Any state other than the MTD or Robot radio, meaning the A1 to E12 radio, is stored
            ' as Default_AE. LoadParameters reads that back into the same radio.
            oAppConfig.AxisNameDisplayStyle = DisplayStyle.MTDAndRotations
        ElseIf RadAxisDisplayRobot.Checked Then
            oAppConfig.AxisNameDisplayStyle = DisplayStyle.RobotConvention
        Else
            oAppConfig.AxisNameDisplayStyle = DisplayStyle.Default_AE
        End If

        oAppConfig.SimulationTraceEnabled = ChkTCPTrace.Checked

        ' Scans the colour group for the checked radio and stores the number that follows
        ' "RadColour" in its name.
        For Each oRadio As RadioButton In BoxToolTipTraceColour.Controls
            If oRadio.Checked Then
                ' For example, RadColour7 upper-cases to "RADCOLOUR7", which leaves "7" after the
                ' replacement and is stored as 7. The parse uses the _nfi format provider.
                Dim iIndex As Integer = Convert.ToInt32(oRadio.Name.ToUpper.Replace("RADCOLOUR", ""), _nfi)
                oAppConfig.SimulationTraceColour = iIndex
                Exit For
            Else
                ' Every unchecked radio visited before the checked one writes 5. The checked radio
                ' then overwrites it and the loop exits, so 5 remains only when no radio in the
                ' group is checked.
                oAppConfig.SimulationTraceColour = 5
            End If
        Next

        ' As in LoadParameters, the last state, Collision_AsCurrent, is the fallback when neither
        ' the ON nor the OFF radio is checked.
        If RadCollisionOn.Checked Then
            oAppConfig.CollisionStateOnRobotLoading = CollisionState.Collision_ON
        ElseIf RadCollisionOFF.Checked Then
            oAppConfig.CollisionStateOnRobotLoading = CollisionState.Collision_OFF
        Else
            oAppConfig.CollisionStateOnRobotLoading = CollisionState.Collision_AsCurrent
        End If

        ' This must be set before the SimulateTraceRelativeTo call further down, which reads
        ' TraceRelative.
        If RadTraceMachine.Checked Then
            oAppConfig.TraceRelative = PowerMILLFun.enumTraceReference.Machine
        ElseIf RadTraceModel.Checked Then
            oAppConfig.TraceRelative = PowerMILLFun.enumTraceReference.Model
        Else
            oAppConfig.TraceRelative = PowerMILLFun.enumTraceReference.Automatic
        End If

        ' Each speed box's Value goes to the matching slot. Index n in each of the three rows
        ' belongs to the same preset n.
        oAppConfig.TeachPendantSpeed1Linear = TxtLin1.Value
        oAppConfig.TeachPendantSpeed2Linear = TxtLin2.Value
        oAppConfig.TeachPendantSpeed3Linear = TxtLin3.Value
        oAppConfig.TeachPendantSpeed4Linear = TxtLin4.Value
        oAppConfig.TeachPendantSpeed5Linear = TxtLin5.Value

        oAppConfig.TeachPendantSpeed1Rotary = TxtRot1.Value
        oAppConfig.TeachPendantSpeed2Rotary = TxtRot2.Value
        oAppConfig.TeachPendantSpeed3Rotary = TxtRot3.Value
        oAppConfig.TeachPendantSpeed4Rotary = TxtRot4.Value
        oAppConfig.TeachPendantSpeed5Rotary = TxtRot5.Value

        oAppConfig.TeachPendantSpeed1Linearisation = TxtSmoothLin1.Value
        oAppConfig.TeachPendantSpeed2Linearisation = TxtSmoothLin2.Value
        oAppConfig.TeachPendantSpeed3Linearisation = TxtSmoothLin3.Value
        oAppConfig.TeachPendantSpeed4Linearisation = TxtSmoothLin4.Value
        oAppConfig.TeachPendantSpeed5Linearisation = TxtSmoothLin5.Value

        ' Stores which of the five presets the home move uses, numbered 1 to 5 as in
        ' LoadParameters.
        If RadJogHomeSpeed1.Checked Then
            oAppConfig.HomeLinearisationSpeedIndex = 1
        ElseIf RadJogHomeSpeed2.Checked Then
            oAppConfig.HomeLinearisationSpeedIndex = 2
        ElseIf RadJogHomeSpeed3.Checked Then
            oAppConfig.HomeLinearisationSpeedIndex = 3
        ElseIf RadJogHomeSpeed4.Checked Then
            oAppConfig.HomeLinearisationSpeedIndex = 4
        ElseIf RadJogHomeSpeed5.Checked Then
            oAppConfig.HomeLinearisationSpeedIndex = 5
        Else
            ' Reached only when no home radio is checked. The exception leaves the method, so
            ' every setting after this point is left unsaved.
            Throw New Exception("SaveParameters -> 'HomeLinearisationSpeedIndex' is undefined!")
        End If

        ' The Euler radio stores EulerZYXr. Every other state stores the Robot convention, which
        ' LoadParameters maps back to the robot radio.
        If RadRotaryEuler.Checked Then
            oAppConfig.TeachPendantRotaryConvention = RotaryConvention.EulerZYXr
        Else
            oAppConfig.TeachPendantRotaryConvention = RotaryConvention.Robot
        End If

        oAppConfig.SpaceBallEnabled = ChkSpaceballEnabled.Checked

        ' Math.Abs drops the sign of each avoidance value. For example, a step of -0.5 is stored
        ' as 0.5.
        oAppConfig.SingularityAvoidanceAngle = System.Math.Abs(TxtSingularityAvoidanceAngle.Value)
        oAppConfig.SingularityAvoidanceStep = System.Math.Abs(TxtSingularityAvoidanceStep.Value)
        oAppConfig.SingularityAvoidanceMaxStep = System.Math.Abs(TxtSingularityAvoidanceMaxStep.Value)
        oAppConfig.SingularityAvoidanceDistPerDegree = System.Math.Abs(TxtSingularityAvoidanceDistDegree.Value)

        ' Passes the just-stored trace reference, converted by Functions.GetRelativeTraceSpace, to
        ' PowerMILLFun.SimulateTraceRelativeTo. The new trace space therefore takes effect when
        ' the dialog is accepted, not only the next time it is loaded.
        PowerMILLFun.SimulateTraceRelativeTo(Functions.GetRelativeTraceSpace(oAppConfig.TraceRelative))

        oAppConfig.SimulationTransitionsAngularTolerance = TxtSimulationTransitionsAngularTolerance.Value
        oAppConfig.SimulationTransitionsLinearTolerance = TxtSimulationTransitionsLinearTolerance.Value

        oAppConfig.DisplayToolLengthAndDiameterInToolDatabase = ChkDisplayToolLengthAndDiameterInToolDatabase.Checked

        ' CInt rounds any fraction in the box values, sending halves to the even neighbour. For
        ' example, 12.5 becomes 12 and 13.5 becomes 14.
        oAppConfig.NumberOfToolsInDatabase = CInt(TxtNumberOfToolsInDatabase.Value)
        oAppConfig.NumberOfFixtureOffsetsInDatabase = CInt(TxtNumberOfFixtureOffsetsInDatabase.Value)

    End Sub

    ''' <summary>
    ''' Opens a folder picker that starts at the current library path. Only an OK result changes the
    ''' text box, and nothing reaches oAppConfig until Accept runs SaveParameters, which writes this
    ''' text as the "Path" attribute of "Directories".
    ''' </summary>
    Private Sub ButDirUserLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDirUserLib.Click

        Dim oDlg As FolderBrowserDialog = New FolderBrowserDialog

        oDlg.SelectedPath = oAppConfig.CurrentLibraryPath

        If oDlg.ShowDialog = DialogResult.OK Then
            TxtDirUserLib.Text = oDlg.SelectedPath
        End If

    End Sub


End Class
