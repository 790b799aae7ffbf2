' SaveConfiguration copies the form's controls into the shared GlobalVariables.Robot.Configuration
' object. It returns False on the two handled failures and True otherwise. It first records
' whether the manufacturer or part position is changing, and it must do so before those values are
' overwritten. Then it writes the general settings, workplanes with the calibration position, tool
' change options, solver, external axis flags, home position, tool database and post processor
' settings. Finally it reloads the post processor and refreshes the robot display, but only when
' the shared RobotConfigurationChangeNeedsRobotReloading flag stayed False.
Option Explicit On
Option Infer Off

Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.RobotConfiguration
Imports RobotSimulationLibrary.Enumerators

Partial Friend Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each setting is assigned straight into the live configuration, so values written before a
    ''' failure stay there and nothing is rolled back. False comes back only when setting
    ''' FileVersion fails or when a tool database row cannot be parsed. The unknown solver exception
    ''' is not caught here and reaches the caller.
    ''' </summary>
    Private Function SaveConfiguration() As Boolean
        Try
            ' This is the first write, inside its own Try, so if the setter throws, the user sees
            ' the message and no other setting has been touched yet.
            GlobalVariables.Robot.Configuration.FileVersion = 4
        Catch ex As Exception
            ' The exception's own message is shown as an error before the early return of False.
            System.Windows.Forms.MessageBox.Show(ex.Message, "PowerMill Robot", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try

        'Part Position
        Dim eCurrentPartPosition As Enumerators.PartPosition = Nothing
        ' Only index 0 maps to Table. Every other index, including -1 when nothing is selected,
        ' maps to Head.
        If CboKinematic.SelectedIndex = 0 Then
            eCurrentPartPosition = Enumerators.PartPosition.Table
        Else
            eCurrentPartPosition = Enumerators.PartPosition.Head
        End If

        'Check if the robot configuration has changed in a way that requires reloading the robot
        GlobalVariables.RobotConfigurationChangeNeedsRobotReloading = False
        ' The manufacturer comparison has to run before the assignment further down. If it ran
        ' afterwards, both sides would always match and the reload flag would never be set.
        If GlobalVariables.Robot.Configuration.RobotManufacturer <> RobotSimulation.GetRobotManufacturerFromName(CboManufacturer.Text) Then
            GlobalVariables.RobotConfigurationChangeNeedsRobotReloading = True
        End If
        ' This comparison runs before PartPosition is assigned for the same reason, so switching
        ' between table and head kinematics also forces a robot reload.
        If eCurrentPartPosition <> GlobalVariables.Robot.Configuration.PartPosition Then
            GlobalVariables.RobotConfigurationChangeNeedsRobotReloading = True
        End If

        'Save General Configuration
        GlobalVariables.Robot.Configuration.RobotName = TxtName.Text
        ' The manufacturer is resolved from the combo box text again here, the same way as in the
        ' comparison above.
        GlobalVariables.Robot.Configuration.RobotManufacturer = RobotSimulation.GetRobotManufacturerFromName(CboManufacturer.Text)
        GlobalVariables.Robot.Configuration.PartPosition = eCurrentPartPosition

        'Save Workplanes
        Dim oWorkplanes As New Collections.Generic.List(Of Workplane)
        ' A workplane is saved only when its trimmed name is non-blank. A whitespace-only name
        ' drops the workplane even if coordinates were typed, while a valid name is stored
        ' untrimmed.
        If Not TxtWorkplaneNameWorld.Text.Trim() = "" Then
            Dim oWPPosition As New Point(TxtWorkplaneXWorld.Value, TxtWorkplaneYWorld.Value, TxtWorkplaneZWorld.Value)
            Dim oWP As Workplane
            ' With auto rotation checked, the constructor without an orientation is used, so the
            ' R1 to R3 fields are ignored. Only the World and Axis6 workplanes offer this choice.
            If ChkWorkplaneAutoRotWorld.Checked Then
                oWP = New Workplane(TxtWorkplaneNameWorld.Text, oWPPosition, Workplane.enumtype.RobotWorld)
            Else
                Dim oWPOrientation As New EulerAngle(TxtWorkplaneR1World.Value, TxtWorkplaneR2World.Value, TxtWorkplaneR3World.Value)
                oWP = New Workplane(TxtWorkplaneNameWorld.Text, oWPPosition, oWPOrientation, Workplane.enumtype.RobotWorld)
            End If
            ' The list keeps the fixed order World, Axis6, User1, User2, User3 and skips blank
            ' ones. For example, naming only World and User2 gives a two-element list in that
            ' order.
            oWorkplanes.Add(oWP)
        End If
        If Not TxtWorkplaneNameAxis6.Text.Trim() = "" Then
            Dim oWPPosition As New Point(TxtWorkplaneXAxis6.Value, TxtWorkplaneYAxis6.Value, TxtWorkplaneZAxis6.Value)
            Dim oWP As Workplane
            If ChkWorkplaneAutoRotAxis6.Checked Then
                oWP = New Workplane(TxtWorkplaneNameAxis6.Text, oWPPosition, Workplane.enumtype.RobotAxis6)
            Else
                Dim oWPOrientation As New EulerAngle(TxtWorkplaneR1Axis6.Value, TxtWorkplaneR2Axis6.Value, TxtWorkplaneR3Axis6.Value)
                oWP = New Workplane(TxtWorkplaneNameAxis6.Text, oWPPosition, oWPOrientation, Workplane.enumtype.RobotAxis6)
            End If
            oWorkplanes.Add(oWP)
        End If
        ' The three user workplanes always take their orientation from the R1 to R3 Euler angle
        ' fields, because they have no auto rotation option.
        If Not TxtWorkplaneNameUser1.Text.Trim() = "" Then
            Dim oWPPosition As New Point(TxtWorkplaneXUser1.Value, TxtWorkplaneYUser1.Value, TxtWorkplaneZUser1.Value)
            Dim oWPOrientation As New EulerAngle(TxtWorkplaneR1User1.Value, TxtWorkplaneR2User1.Value, TxtWorkplaneR3User1.Value)
            Dim oWP As New Workplane(TxtWorkplaneNameUser1.Text, oWPPosition, oWPOrientation, Workplane.enumtype.User1)
            oWorkplanes.Add(oWP)
        End If
        If Not TxtWorkplaneNameUser2.Text.Trim() = "" Then
            Dim oWPPosition As New Point(TxtWorkplaneXUser2.Value, TxtWorkplaneYUser2.Value, TxtWorkplaneZUser2.Value)
            Dim oWPOrientation As New EulerAngle(TxtWorkplaneR1User2.Value, TxtWorkplaneR2User2.Value, TxtWorkplaneR3User2.Value)
            Dim oWP As New Workplane(TxtWorkplaneNameUser2.Text, oWPPosition, oWPOrientation, Workplane.enumtype.User2)
            oWorkplanes.Add(oWP)
        End If
        If Not TxtWorkplaneNameUser3.Text.Trim() = "" Then
            Dim oWPPosition As New Point(TxtWorkplaneXUser3.Value, TxtWorkplaneYUser3.Value, TxtWorkplaneZUser3.Value)
            Dim oWPOrientation As New EulerAngle(TxtWorkplaneR1User3.Value, TxtWorkplaneR2User3.Value, TxtWorkplaneR3User3.Value)
            Dim oWP As New Workplane(TxtWorkplaneNameUser3.Text, oWPPosition, oWPOrientation, Workplane.enumtype.User3)
            oWorkplanes.Add(oWP)
        End If

        Dim oCalibrationPosition As RobotCalibrationPosition
        ' The default check box selects the parameterless constructor. Otherwise all eighteen
        ' values are passed: the six robot axes A1 to A6, then the twelve external axes E1 to E12.
        If ChkCalibrationUseDefault.Checked Then
            oCalibrationPosition = New RobotCalibrationPosition()
        Else
            oCalibrationPosition = New RobotCalibrationPosition(TxtCalibrationA1.Value, TxtCalibrationA2.Value, TxtCalibrationA3.Value, TxtCalibrationA4.Value, TxtCalibrationA5.Value, TxtCalibrationA6.Value, TxtCalibrationE1.Value, TxtCalibrationE2.Value, TxtCalibrationE3.Value, TxtCalibrationE4.Value, TxtCalibrationE5.Value, TxtCalibrationE6.Value, TxtCalibrationE7.Value, TxtCalibrationE8.Value, TxtCalibrationE9.Value, TxtCalibrationE10.Value, TxtCalibrationE11.Value, TxtCalibrationE12.Value)
        End If

        ' Workplanes and calibration position are handed over together in one call, so the
        ' calibration values are saved even when the workplane list is empty.
        GlobalVariables.Robot.Configuration.SaveWorkplanes(oCalibrationPosition, oWorkplanes)

        'Save Tool Change Options
        GlobalVariables.Robot.Configuration.Simulation_PickToolAtStart = ChkSimulateToolPick.Checked
        GlobalVariables.Robot.Configuration.Simulation_IntermediateToolChange = ChkSimulateToolChange.Checked
        GlobalVariables.Robot.Configuration.Simulation_DropToolAtEnd = ChkSimulateToolDrop.Checked
        GlobalVariables.Robot.Configuration.Simulation_ToolChangeAtHome = ChkSimulateToolChangeAtHome.Checked
        GlobalVariables.Robot.Configuration.Simulation_ToolChangeAtHomeExcludeExternalAxes = ChkSimulateToolChangeAtHomeNoExternal.Checked
        ' CInt rounds to the nearest integer and sends halves to the even value, so 2.5 becomes 2
        ' and 3.5 becomes 4.
        GlobalVariables.Robot.Configuration.Simulation_ToolChangeSpeed = CInt(TxtToolChangeSimulationSpeed.Value)

        'Save Solver
        If RadIKSimPost1.Checked Then
            GlobalVariables.Robot.Configuration.Solver = Enumerators.Solver.SimPost1
        ElseIf RadIKSimPost2.Checked Then
            GlobalVariables.Robot.Configuration.Solver = Enumerators.Solver.SimPost2
        ElseIf RadIKPieper.Checked Then
            ' Pieper is stored only for robots without external axes. With external axes, the
            ' Pieper choice is replaced by SimPost1 without telling the user.
            If GlobalVariables.Robot.HasExternalAxes Then
                GlobalVariables.Robot.Configuration.Solver = Enumerators.Solver.SimPost1
            Else
                GlobalVariables.Robot.Configuration.Solver = Enumerators.Solver.Pieper
            End If
        Else
            'No solver selected, block everything and display error
            GlobalVariables.Robot.Configuration.Solver = Enumerators.Solver.SimPost1
            ' When no solver option is checked, Solver is set to SimPost1 and the exception leaves
            ' the function. Everything after this point is then not saved, while the settings
            ' already written above stay in place.
            Throw New Exception("Unknown solver!")
        End If

        'Enable or disable options depending on solver
        GlobalVariables.oRemote.EnableDisableSolverFunctionalities()

        'Save SimulationOptions
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E1) = ChkModuloE1.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E2) = ChkModuloE2.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E3) = ChkModuloE3.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E4) = ChkModuloE4.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E5) = ChkModuloE5.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E6) = ChkModuloE6.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E7) = ChkModuloE7.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E8) = ChkModuloE8.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E9) = ChkModuloE9.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E10) = ChkModuloE10.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E11) = ChkModuloE11.Checked
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E12) = ChkModuloE12.Checked
        ' This single flag sits next to the twelve per-joint modulo flags set from the ChkModulo
        ' boxes above.
        GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModuloBetweenConsecutiveToolpathWithSameTool = ChkModulateBetweenToolpathWithSameTool.Checked

        'Save ControledAxesOptions
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E1) = ChkIsControlledAxisE1.Checked
        ' Each external joint E1 to E12 takes its controlled flag from its own check box, with E1
        ' set on the line above. This is separate from the modulo flags.
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E2) = ChkIsControlledAxisE2.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E3) = ChkIsControlledAxisE3.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E4) = ChkIsControlledAxisE4.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E5) = ChkIsControlledAxisE5.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E6) = ChkIsControlledAxisE6.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E7) = ChkIsControlledAxisE7.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E8) = ChkIsControlledAxisE8.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E9) = ChkIsControlledAxisE9.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E10) = ChkIsControlledAxisE10.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E11) = ChkIsControlledAxisE11.Checked
        GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E12) = ChkIsControlledAxisE12.Checked

        'Save Joint Coupling
        GlobalVariables.Robot.Configuration.LinkedMotionA2A3 = ChkLinkedMotionA2A3.Checked

        'Save Home Position
        Dim oPowerMillRobotHomePosition As New AxisSet(TxtHomeA1.Value, TxtHomeA2.Value, TxtHomeA3.Value, TxtHomeA4.Value, TxtHomeA5.Value, TxtHomeA6.Value, TxtHomeE1.Value, TxtHomeE2.Value, TxtHomeE3.Value, TxtHomeE4.Value, TxtHomeE5.Value, TxtHomeE6.Value, TxtHomeE7.Value, TxtHomeE8.Value, TxtHomeE9.Value, TxtHomeE10.Value, TxtHomeE11.Value, TxtHomeE12.Value)
        ' UseGlobalHome is the inverse of the cell configuration check box. GlobalHome is still
        ' stored either way, so the typed home values are kept for later even when the cell
        ' configuration home is active.
        GlobalVariables.Robot.Configuration.UseGlobalHome = Not ChkUseHomeFromCellConfig.Checked
        GlobalVariables.Robot.Configuration.GlobalHome = oPowerMillRobotHomePosition
        ' CurrentHome takes effect immediately: it is either the home from the current cell
        ' configuration or the typed axis set.
        If ChkUseHomeFromCellConfig.Checked Then
            GlobalVariables.Robot.CurrentHome = GlobalVariables.Robot.HomeFromCurrentCellConfiguration
        Else
            GlobalVariables.Robot.CurrentHome = oPowerMillRobotHomePosition
        End If

        'Save Toolholder Database
        If RadToolsFromControler.Checked Then
            GlobalVariables.Robot.Configuration.ToolDatabaseType = Enumerators.ToolDatabaseType.RobotControler
        ElseIf RadToolsFromSpindleCalibration.Checked Then
            ' The spindle calibration source splits into two database types, chosen by its
            ' sub-option. If none of the three source options is checked, ToolDatabaseType keeps
            ' its earlier value.
            If (RadToolsFromSpindleCalibration_Database.Checked) Then
                GlobalVariables.Robot.Configuration.ToolDatabaseType = Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
            Else
                GlobalVariables.Robot.Configuration.ToolDatabaseType = Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength
            End If
        ElseIf RadToolFromDatabase.Checked Then
            GlobalVariables.Robot.Configuration.ToolDatabaseType = Enumerators.ToolDatabaseType.ToolDatabase
        End If

        'Save Tool Database
        Try
            ' The whole tool list is parsed before anything is saved. A bad cell in any row aborts
            ' before SaveDatabaseTools, so the stored tools stay as they were, a warning is shown
            ' and False is returned.
            Dim oTools As New Collections.Generic.List(Of Tool)
            For Each oItem As System.Windows.Forms.ListViewItem In ListToolDatabase.Items
                ' Column 0 holds the tool ID, and CType throws when its text is not an integer,
                ' which ends up in the Catch below.
                Dim nToolID As Integer = CType(oItem.Text, Integer)
                Dim sName As String = oItem.SubItems(1).Text
                ' Commas are replaced by periods before parsing with the shared
                ' GlobalVariables._nfi format, so a typed 12,5 and 12.5 both reach the parser as
                ' 12.5.
                Dim dLength As Double = Convert.ToDouble(oItem.SubItems(2).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dDiameter As Double = Convert.ToDouble(oItem.SubItems(3).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dOffsetX As Double = Convert.ToDouble(oItem.SubItems(4).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dOffsetY As Double = Convert.ToDouble(oItem.SubItems(5).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dOffsetZ As Double = Convert.ToDouble(oItem.SubItems(6).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dOffsetA As Double = Convert.ToDouble(oItem.SubItems(7).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dOffsetB As Double = Convert.ToDouble(oItem.SubItems(8).Text.Replace(",", "."), GlobalVariables._nfi)
                Dim dWorkplaneAngle As Double = 0
                Dim dAdditionalAngle As Double = 0
                ' Columns 9 and 10 are optional and default to 0. A row with exactly ten subitems
                ' gets a workplane angle but an additional angle of 0.
                If oItem.SubItems.Count > 9 Then
                    dWorkplaneAngle = Convert.ToDouble(oItem.SubItems(9).Text.Replace(",", "."), GlobalVariables._nfi)
                End If
                If oItem.SubItems.Count > 10 Then
                    dAdditionalAngle = Convert.ToDouble(oItem.SubItems(10).Text.Replace(",", "."), GlobalVariables._nfi)
                End If
                ' The constructor takes the name before the ID, the reverse of their column order.
                Dim oTool As New Tool(sName, nToolID, dLength, dDiameter, dOffsetX, dOffsetY, dOffsetZ, dOffsetA, dOffsetB, dWorkplaneAngle, dAdditionalAngle)
                oTools.Add(oTool)
            Next
            ' The tool list replaces the saved tools in one call, and only after every row has
            ' parsed.
            GlobalVariables.Robot.Configuration.SaveDatabaseTools(oTools)
        Catch ex As Exception
            MessageBox.Show(Translations.Translate("Error while saving tool database. Verify settings"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        'Save Postprocessor
        GlobalVariables.Robot.Configuration.PostProcessorName = CboPostprocessor.Text

        ' The combo index maps in order to RobotWorld, RobotAxis6, User1, User2 and User3. Any
        ' other index, such as -1, leaves FixtureOffsetCoordinateSystem unchanged.
        Select Case CboFixtureOffsetCoordinateSystem.SelectedIndex
            Case 0
                GlobalVariables.Robot.Configuration.FixtureOffsetCoordinateSystem = Workplane.enumtype.RobotWorld
            Case 1
                GlobalVariables.Robot.Configuration.FixtureOffsetCoordinateSystem = Workplane.enumtype.RobotAxis6
            Case 2
                GlobalVariables.Robot.Configuration.FixtureOffsetCoordinateSystem = Workplane.enumtype.User1
            Case 3
                GlobalVariables.Robot.Configuration.FixtureOffsetCoordinateSystem = Workplane.enumtype.User2
            Case 4
                GlobalVariables.Robot.Configuration.FixtureOffsetCoordinateSystem = Workplane.enumtype.User3
        End Select

        GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = ChkAlwaysUsePartOrigin.Checked
        GlobalVariables.Robot.Configuration.FixtureOffsetOutput = ChkOutPutFixtureOffsetValues.Checked
        GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = ChkAlwaysUsePartOrigin.Checked

        Dim oMessage As String = ""
        ' The post processor is reloaded only after all settings are written, including
        ' PostProcessorName. On failure, the text left in oMessage is shown as a warning; on
        ' success, any earlier warning is cleared.
        If GlobalVariables.oPRIPost.LoadPostProcessor(oMessage) Then
            GlobalVariables.oPRIPost.DisplayWarning(False, "")
        Else
            GlobalVariables.oPRIPost.DisplayWarning(True, oMessage)
        End If

        ' When the manufacturer or part position changed, the current robot configuration is not
        ' redisplayed here. The shared flag stays True after this function returns.
        If Not GlobalVariables.RobotConfigurationChangeNeedsRobotReloading Then
            GlobalVariables.oRemote.DisplayCurrentRobotConfig(PowerMILLProject.CurrentRobotPosition(False))
        End If

        ' True is returned even when the post processor failed to load, since that failure is
        ' reported only through the warning.
        Return True
    End Function

End Class
