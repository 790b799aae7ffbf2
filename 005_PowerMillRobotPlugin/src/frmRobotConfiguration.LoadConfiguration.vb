' Fills the robot configuration form from the shared state in GlobalVariables.Robot and
' GlobalVariables.oAppConfig, and sets up the form's tab area and keyboard handling.
' LoadConfiguration copies cell, MTD machine, workplane, calibration, simulation, home, tool and
' fixture offset settings into the controls. It enables, hides or swaps controls depending on
' whether the loaded machine is a robot, has external axes or has tool change sequences. Loading
' is not purely read-only: when no spindle calibration exists, it can rewrite the configuration's
' tool database type. SetTabControlVisibleRegion moves and clips the tab control so its headers
' stay out of view, and the two key handlers pass their event arguments to TabKeyManagement.
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic.Devices
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathTools

Partial Friend Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

#Region "Configuration loading/saving"

    ''' <summary>
    ''' Takes no arguments and reads everything from GlobalVariables, so Robot, its Configuration
    ''' and its MTDFile must already be loaded, because nearly every line dereferences them. Order
    ''' inside matters: tool rows are created before AddNewTool or ResetTool fill them, and the
    ''' fixture offset list is refreshed before its SelectedIndex is set.
    ''' </summary>
    Private Sub LoadConfiguration()

        ' Counts only workplanes whose type matches none of the named cases. The first three such
        ' entries are mapped to the User1, User2 and User3 boxes in the order they appear, and any
        ' later ones are ignored.
        Dim iWorkplaneCounter As Integer

        '''''''''''''''''''''''''''''''''''''''''''
        ''' Load cell configuration
        '''''''''''''''''''''''''''''''''''''''''''

        TxtName.Text = GlobalVariables.Robot.Configuration.RobotName
        ' An empty robot name falls back to the MTD file name without folder or extension, so a
        ' file "Cell_A.mtd" shows "Cell_A".
        If TxtName.Text = "" Then TxtName.Text = Path.GetFileNameWithoutExtension(GlobalVariables.Robot.MTDFile.MTDFilePath)
        TxtXMLPath.Text = GlobalVariables.Robot.MTDFile.MTDFilePath

        ' Robots get the manufacturer, kinematic and dimension fields. Other machines get fixed
        ' defaults, and the robot-only groups, dimension boxes and spindle calibration controls
        ' are disabled or hidden.
        If GlobalVariables.Robot.IsARobot Then
            ' The stored manufacturer is applied only when the combo already lists it, otherwise
            ' the text becomes "AUTODESK", so the box never shows a value that is missing from its
            ' list.
            If CboManufacturer.Items.Contains(GlobalVariables.Robot.Configuration.RobotManufacturer.ToString) Then
                CboManufacturer.Text = GlobalVariables.Robot.Configuration.RobotManufacturer.ToString
            Else
                CboManufacturer.Text = "AUTODESK"
            End If

            ' Head part position selects the second kinematic entry; every other position selects
            ' the first.
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                CboKinematic.SelectedIndex = 1
            Else
                CboKinematic.SelectedIndex = 0
            End If
            ' The handler is called directly with Nothing arguments because setting SelectedIndex
            ' to the value it already has raises no event, and the dependent controls must still
            ' be updated. The handler therefore cannot rely on sender or e.
            CboKinematic_SelectedIndexChanged(Nothing, Nothing)

            ' The picture depends on two things: the sign of OffsetA3 (zero, negative meaning
            ' "Up", positive meaning "Down") and whether A2's origin Z is zero, giving six images.
            ' Zero offset hides the offset box. A non-zero A2 height picks the "_AB" image and
            ' shows the base-to-A2 length box.
            If GlobalVariables.Robot.OffsetA3 = 0 Then
                TxtOffsetA3.Visible = False
                If GlobalVariables.Robot.A2.AxisOrigin.Z = 0 Then
                    PictRobot.Image = My.Resources.resPictures.RobotCentre600_1
                Else
                    PictRobot.Image = My.Resources.resPictures.RobotCentre600_AB_1
                    TxtLengthBaseA2.Visible = True
                End If
            ElseIf GlobalVariables.Robot.OffsetA3 < 0 Then
                TxtOffsetA3.Visible = True
                If GlobalVariables.Robot.A2.AxisOrigin.Z = 0 Then
                    PictRobot.Image = My.Resources.resPictures.RobotUp600_1
                Else
                    PictRobot.Image = My.Resources.resPictures.RobotUp600_AB_1
                    TxtLengthBaseA2.Visible = True
                End If
            Else
                TxtOffsetA3.Visible = True
                If GlobalVariables.Robot.A2.AxisOrigin.Z = 0 Then
                    PictRobot.Image = My.Resources.resPictures.RobotDown600_1
                Else
                    PictRobot.Image = My.Resources.resPictures.RobotDown600_AB_1
                    TxtLengthBaseA2.Visible = True
                End If
            End If
            ' Lengths and offsets are formatted with GetValueInString. The A2 origin Z value is
            ' written to its box even when that box is not made visible here.
            TxtLengthBaseA2.Text = GetValueInString(GlobalVariables.Robot.A2.AxisOrigin.Z)
            TxtLengthA2A3.Text = GetValueInString(GlobalVariables.Robot.LengthA2A3)
            TxtLengthA3A5.Text = GetValueInString(GlobalVariables.Robot.LengthA3A5)
            TxtOffsetA2X.Text = GetValueInString(GlobalVariables.Robot.OffsetA2)
            ' Only the magnitude is shown, and the sign is carried by the Up or Down picture
            ' chosen above; an offset of -150 shows "150" with the Up image.
            TxtOffsetA3.Text = GetValueInString(Math.Abs(GlobalVariables.Robot.OffsetA3))
        Else
            ' Non-robot machines always start with the "AUTODESK" manufacturer and the first
            ' kinematic entry, whatever the stored configuration holds.
            CboManufacturer.Text = "AUTODESK"
            CboKinematic.SelectedIndex = 0

            'Robot
            BoxRobot.Enabled = False

            'Picture
            PicRobotKinematic.Image = Nothing

            'Dimension
            BoxDimensions.Enabled = False
            PictRobot.Visible = False
            TxtOffsetA3.Visible = False
            TxtLengthA3A5.Visible = False
            TxtLengthA2A3.Visible = False
            TxtOffsetA2X.Visible = False

            'Tool
            RadToolsFromSpindleCalibration.Visible = False

            'Spindle Calibration (not available yet for external axes)
            GrpSpindleCalibration.Visible = False
            ' Both tool-adding buttons are disabled together with the spindle calibration group,
            ' so no tool can be created from calibration data on a non-robot machine.
            ButToolAddFromToolCalibration.Enabled = False
            ButToolAddFromWorkplaneCalculator.Enabled = False
        End If

        'MTD Machine Configuration
        TxtHeadAttachPointX.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.X)
        TxtHeadAttachPointY.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.Y)
        TxtHeadAttachPointZ.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.Z)
        TxtHeadAttachPointI.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.I)
        TxtHeadAttachPointJ.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.J)
        TxtHeadAttachPointK.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.K)
        TxtHeadAttachPointU.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.U)
        TxtHeadAttachPointV.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.V)
        TxtHeadAttachPointW.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.W)

        TxtTableAttachPointX.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.X)
        TxtTableAttachPointY.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.Y)
        TxtTableAttachPointZ.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.Z)
        TxtTableAttachPointI.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.I)
        TxtTableAttachPointJ.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.J)
        TxtTableAttachPointK.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.K)
        TxtTableAttachPointU.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.U)
        TxtTableAttachPointV.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.V)
        TxtTableAttachPointW.Text = GetValueInString(GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.W)

        ' The main axis is shown through the value's own ToString.
        TxtMainAxis.Text = GlobalVariables.Robot.MainAxis.ToString

        'Workplane
        iWorkplaneCounter = 0
        ' Each workplane fills the boxes of its own type. If two entries share a type, the later
        ' one overwrites the earlier.
        For Each Work In GlobalVariables.Robot.Configuration.Workplanes
            Select Case Work.Type
                ' RobotWorld and RobotAxis6 workplanes support automatic orientation. When it is
                ' set, the three rotation boxes are blanked and the auto check box is ticked
                ' instead of showing R1 to R3.
                Case RobotConfiguration.Workplane.enumtype.RobotWorld
                    TxtWorkplaneNameWorld.Text = Work.Name
                    TxtWorkplaneXWorld.Text = Work.Position.X.ToString
                    TxtWorkplaneYWorld.Text = Work.Position.Y.ToString
                    TxtWorkplaneZWorld.Text = Work.Position.Z.ToString
                    If Work.OrientationAuto Then
                        TxtWorkplaneR1World.Text = ""
                        TxtWorkplaneR2World.Text = ""
                        TxtWorkplaneR3World.Text = ""
                        ChkWorkplaneAutoRotWorld.Checked = True
                    Else
                        TxtWorkplaneR1World.Text = Work.Orientation.R1.ToString
                        TxtWorkplaneR2World.Text = Work.Orientation.R2.ToString
                        TxtWorkplaneR3World.Text = Work.Orientation.R3.ToString
                        ChkWorkplaneAutoRotWorld.Checked = False
                    End If
                Case RobotConfiguration.Workplane.enumtype.RobotAxis6
                    TxtWorkplaneNameAxis6.Text = Work.Name
                    TxtWorkplaneXAxis6.Text = Work.Position.X.ToString
                    TxtWorkplaneYAxis6.Text = Work.Position.Y.ToString
                    TxtWorkplaneZAxis6.Text = Work.Position.Z.ToString
                    If Work.OrientationAuto Then
                        TxtWorkplaneR1Axis6.Text = ""
                        TxtWorkplaneR2Axis6.Text = ""
                        TxtWorkplaneR3Axis6.Text = ""
                        ChkWorkplaneAutoRotAxis6.Checked = True
                    Else
                        TxtWorkplaneR1Axis6.Text = Work.Orientation.R1.ToString
                        TxtWorkplaneR2Axis6.Text = Work.Orientation.R2.ToString
                        TxtWorkplaneR3Axis6.Text = Work.Orientation.R3.ToString
                        ChkWorkplaneAutoRotAxis6.Checked = False
                    End If
                ' User workplanes always show their stored orientation; they have no automatic
                ' option here.
                Case RobotConfiguration.Workplane.enumtype.User1
                    TxtWorkplaneNameUser1.Text = Work.Name
                    TxtWorkplaneXUser1.Text = Work.Position.X.ToString
                    TxtWorkplaneYUser1.Text = Work.Position.Y.ToString
                    TxtWorkplaneZUser1.Text = Work.Position.Z.ToString
                    TxtWorkplaneR1User1.Text = Work.Orientation.R1.ToString
                    TxtWorkplaneR2User1.Text = Work.Orientation.R2.ToString
                    TxtWorkplaneR3User1.Text = Work.Orientation.R3.ToString
                Case RobotConfiguration.Workplane.enumtype.User2
                    TxtWorkplaneNameUser2.Text = Work.Name
                    TxtWorkplaneXUser2.Text = Work.Position.X.ToString
                    TxtWorkplaneYUser2.Text = Work.Position.Y.ToString
                    TxtWorkplaneZUser2.Text = Work.Position.Z.ToString
                    TxtWorkplaneR1User2.Text = Work.Orientation.R1.ToString
                    TxtWorkplaneR2User2.Text = Work.Orientation.R2.ToString
                    TxtWorkplaneR3User2.Text = Work.Orientation.R3.ToString
                Case RobotConfiguration.Workplane.enumtype.User3
                    TxtWorkplaneNameUser3.Text = Work.Name
                    TxtWorkplaneXUser3.Text = Work.Position.X.ToString
                    TxtWorkplaneYUser3.Text = Work.Position.Y.ToString
                    TxtWorkplaneZUser3.Text = Work.Position.Z.ToString
                    TxtWorkplaneR1User3.Text = Work.Orientation.R1.ToString
                    TxtWorkplaneR2User3.Text = Work.Orientation.R2.ToString
                    TxtWorkplaneR3User3.Text = Work.Orientation.R3.ToString

                ' Entries of an unrecognised type fill the user slots by position. Entries typed
                ' User1 to User3 share those same boxes, so whichever entry comes later in the
                ' list wins.
                Case Else 'Old case, when 3 workplanes : 1, 2, 3
                    iWorkplaneCounter += 1
                    ' With types [RobotWorld, other, other], the counter reaches 1 and then 2, so
                    ' the two untyped entries land in User1 and User2 and User3 keeps what it had.
                    Select Case iWorkplaneCounter
                        Case 1
                            TxtWorkplaneNameUser1.Text = Work.Name
                            TxtWorkplaneXUser1.Text = Work.Position.X.ToString
                            TxtWorkplaneYUser1.Text = Work.Position.Y.ToString
                            TxtWorkplaneZUser1.Text = Work.Position.Z.ToString
                            TxtWorkplaneR1User1.Text = Work.Orientation.R1.ToString
                            TxtWorkplaneR2User1.Text = Work.Orientation.R2.ToString
                            TxtWorkplaneR3User1.Text = Work.Orientation.R3.ToString
                        Case 2
                            TxtWorkplaneNameUser2.Text = Work.Name
                            TxtWorkplaneXUser2.Text = Work.Position.X.ToString
                            TxtWorkplaneYUser2.Text = Work.Position.Y.ToString
                            TxtWorkplaneZUser2.Text = Work.Position.Z.ToString
                            TxtWorkplaneR1User2.Text = Work.Orientation.R1.ToString
                            TxtWorkplaneR2User2.Text = Work.Orientation.R2.ToString
                            TxtWorkplaneR3User2.Text = Work.Orientation.R3.ToString
                        Case 3
                            TxtWorkplaneNameUser3.Text = Work.Name
                            TxtWorkplaneXUser3.Text = Work.Position.X.ToString
                            TxtWorkplaneYUser3.Text = Work.Position.Y.ToString
                            TxtWorkplaneZUser3.Text = Work.Position.Z.ToString
                            TxtWorkplaneR1User3.Text = Work.Orientation.R1.ToString
                            TxtWorkplaneR2User3.Text = Work.Orientation.R2.ToString
                            TxtWorkplaneR3User3.Text = Work.Orientation.R3.ToString
                    End Select
            End Select
        Next

        'Workplans calibration position
        Dim oWorkplaneCalibration = GlobalVariables.Robot.Configuration.WorkplanesCalibrationPosition
        ' In automatic mode only the check box is set, and the A1–A6 and E1–E12 boxes keep their
        ' previous text. In manual mode all eighteen joint values are written.
        If oWorkplaneCalibration.IsAutomatic Then
            ChkCalibrationUseDefault.Checked = True
        Else
            ChkCalibrationUseDefault.Checked = False
            TxtCalibrationA1.Text = oWorkplaneCalibration.A1.ToString
            TxtCalibrationA2.Text = oWorkplaneCalibration.A2.ToString
            TxtCalibrationA3.Text = oWorkplaneCalibration.A3.ToString
            TxtCalibrationA4.Text = oWorkplaneCalibration.A4.ToString
            TxtCalibrationA5.Text = oWorkplaneCalibration.A5.ToString
            TxtCalibrationA6.Text = oWorkplaneCalibration.A6.ToString

            TxtCalibrationE1.Text = oWorkplaneCalibration.E1.ToString
            TxtCalibrationE2.Text = oWorkplaneCalibration.E2.ToString
            TxtCalibrationE3.Text = oWorkplaneCalibration.E3.ToString
            TxtCalibrationE4.Text = oWorkplaneCalibration.E4.ToString
            TxtCalibrationE5.Text = oWorkplaneCalibration.E5.ToString
            TxtCalibrationE6.Text = oWorkplaneCalibration.E6.ToString
            TxtCalibrationE7.Text = oWorkplaneCalibration.E7.ToString
            TxtCalibrationE8.Text = oWorkplaneCalibration.E8.ToString
            TxtCalibrationE9.Text = oWorkplaneCalibration.E9.ToString
            TxtCalibrationE10.Text = oWorkplaneCalibration.E10.ToString
            TxtCalibrationE11.Text = oWorkplaneCalibration.E11.ToString
            TxtCalibrationE12.Text = oWorkplaneCalibration.E12.ToString
        End If

        'Simulation configuration
        ChkSimulateToolPick.Checked = GlobalVariables.Robot.Configuration.Simulation_PickToolAtStart
        ChkSimulateToolChange.Checked = GlobalVariables.Robot.Configuration.Simulation_IntermediateToolChange
        ChkSimulateToolDrop.Checked = GlobalVariables.Robot.Configuration.Simulation_DropToolAtEnd
        ' The pick, change and drop options keep their saved values but can only be edited when
        ' the MTD file defines at least one tool change sequence.
        If GlobalVariables.Robot.MTDFile.ToolChangeSequences.Count > 0 Then
            ChkSimulateToolPick.Enabled = True
            ChkSimulateToolChange.Enabled = True
            ChkSimulateToolDrop.Enabled = True
        Else
            ChkSimulateToolPick.Enabled = False
            ChkSimulateToolChange.Enabled = False
            ChkSimulateToolDrop.Enabled = False
        End If
        ChkSimulateToolChangeAtHome.Checked = GlobalVariables.Robot.Configuration.Simulation_ToolChangeAtHome
        ' The "exclude external axes" option is editable only when the machine has external axes
        ' and tool change at home is ticked. Its enabled state comes from the value assigned just
        ' above. Without external axes it is forced off and disabled.
        If GlobalVariables.Robot.HasExternalAxes Then
            If ChkSimulateToolChangeAtHome.Checked Then
                ChkSimulateToolChangeAtHomeNoExternal.Enabled = True
            Else
                ChkSimulateToolChangeAtHomeNoExternal.Enabled = False
            End If
            ChkSimulateToolChangeAtHomeNoExternal.Checked = GlobalVariables.Robot.Configuration.Simulation_ToolChangeAtHomeExcludeExternalAxes
        Else
            ChkSimulateToolChangeAtHomeNoExternal.Checked = False
            ChkSimulateToolChangeAtHomeNoExternal.Enabled = False
        End If
        ' The tool change speed is shown with plain ToString, not GetValueInString.
        TxtToolChangeSimulationSpeed.Text = GlobalVariables.Robot.Configuration.Simulation_ToolChangeSpeed.ToString

        ' The Pieper solver option is disabled when external axes exist. It can still end up
        ' checked below if the PowerMILL side reports Pieper.
        RadIKPieper.Enabled = Not GlobalVariables.Robot.HasExternalAxes

        ' The solver comes from PowerMILLFun, not from the robot configuration. An unknown value
        ' checks SimPost1 and then throws, so the modulo, home, tool and fixture settings after
        ' this point are left unloaded.
        Dim oSolver As Solver = PowerMILLFun.GetSimulationSolver
        Select Case oSolver
            Case Solver.SimPost1
                RadIKSimPost1.Checked = True
            Case Solver.SimPost2
                RadIKSimPost2.Checked = True
            Case Solver.Pieper
                RadIKPieper.Checked = True
            Case Else
                RadIKSimPost1.Checked = True
                Throw New Exception("Unknown solver: " & oSolver.ToString)
        End Select

        ' One modulo flag for each of the twelve external axes, queried by Joint value.
        ChkModuloE1.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E1)
        ChkModuloE2.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E2)
        ChkModuloE3.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E3)
        ChkModuloE4.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E4)
        ChkModuloE5.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E5)
        ChkModuloE6.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E6)
        ChkModuloE7.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E7)
        ChkModuloE8.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E8)
        ChkModuloE9.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E9)
        ChkModuloE10.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E10)
        ChkModuloE11.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E11)
        ChkModuloE12.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModulo(Joint.E12)

        ChkModulateBetweenToolpathWithSameTool.Checked = GlobalVariables.Robot.Configuration.IsSimulationExternalAxisModuloBetweenConsecutiveToolpathWithSameTool

        ' One controlled flag for each of the twelve external axes.
        ChkIsControlledAxisE1.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E1)
        ChkIsControlledAxisE2.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E2)
        ChkIsControlledAxisE3.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E3)
        ChkIsControlledAxisE4.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E4)
        ChkIsControlledAxisE5.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E5)
        ChkIsControlledAxisE6.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E6)
        ChkIsControlledAxisE7.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E7)
        ChkIsControlledAxisE8.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E8)
        ChkIsControlledAxisE9.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E9)
        ChkIsControlledAxisE10.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E10)
        ChkIsControlledAxisE11.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E11)
        ChkIsControlledAxisE12.Checked = GlobalVariables.Robot.Configuration.IsExternalAxisControlled(Joint.E12)

        ChkLinkedMotionA2A3.Checked = GlobalVariables.Robot.Configuration.LinkedMotionA2A3

        'Home
        TxtHomeA1.Text = GlobalVariables.Robot.Configuration.GlobalHome.A1.ToString
        TxtHomeA2.Text = GlobalVariables.Robot.Configuration.GlobalHome.A2.ToString
        ' A3 is read through a call with a False argument, unlike the other joints, which are read
        ' as plain values.
        TxtHomeA3.Text = GlobalVariables.Robot.Configuration.GlobalHome.A3(False).ToString
        TxtHomeA4.Text = GlobalVariables.Robot.Configuration.GlobalHome.A4.ToString
        TxtHomeA5.Text = GlobalVariables.Robot.Configuration.GlobalHome.A5.ToString
        TxtHomeA6.Text = GlobalVariables.Robot.Configuration.GlobalHome.A6.ToString
        TxtHomeE1.Text = GlobalVariables.Robot.Configuration.GlobalHome.E1.ToString
        TxtHomeE2.Text = GlobalVariables.Robot.Configuration.GlobalHome.E2.ToString
        TxtHomeE3.Text = GlobalVariables.Robot.Configuration.GlobalHome.E3.ToString
        TxtHomeE4.Text = GlobalVariables.Robot.Configuration.GlobalHome.E4.ToString
        TxtHomeE5.Text = GlobalVariables.Robot.Configuration.GlobalHome.E5.ToString
        TxtHomeE6.Text = GlobalVariables.Robot.Configuration.GlobalHome.E6.ToString
        TxtHomeE7.Text = GlobalVariables.Robot.Configuration.GlobalHome.E7.ToString
        TxtHomeE8.Text = GlobalVariables.Robot.Configuration.GlobalHome.E8.ToString
        TxtHomeE9.Text = GlobalVariables.Robot.Configuration.GlobalHome.E9.ToString
        TxtHomeE10.Text = GlobalVariables.Robot.Configuration.GlobalHome.E10.ToString
        TxtHomeE11.Text = GlobalVariables.Robot.Configuration.GlobalHome.E11.ToString
        TxtHomeE12.Text = GlobalVariables.Robot.Configuration.GlobalHome.E12.ToString
        ' The check box is the inverse of UseGlobalHome: ticked means the global home is not used.
        ChkUseHomeFromCellConfig.Checked = Not GlobalVariables.Robot.Configuration.UseGlobalHome

        'Tool
        Try
            ' Any exception while reading the post processor or tool settings falls back to
            ' controller tools, with the spindle calibration and database options disabled.
            If GlobalVariables.Robot.PostProcessor.AddToolDefinitions Then

                RadToolsFromSpindleCalibration.Enabled = True
                RadToolFromDatabase.Enabled = True

                'Set the tool option
                If GlobalVariables.Robot.Configuration.SpindleCalibrations(True).Count = 0 Then
                    If GlobalVariables.Robot.Configuration.ToolDatabaseType = RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength OrElse
                        GlobalVariables.Robot.Configuration.ToolDatabaseType = RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase Then
                        GlobalVariables.Robot.Configuration.ToolDatabaseType = RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler
                    End If
                    RadToolsFromSpindleCalibration.Enabled = False
                End If

                ' The spindle-calibration types tick both the parent option and the matching
                ' sub-option. ToolDatabase ticks the database option. Any other value, including
                ' RobotControler, ticks the controller option.
                Select Case GlobalVariables.Robot.Configuration.ToolDatabaseType
                    Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
                        RadToolsFromSpindleCalibration.Checked = True
                        RadToolsFromSpindleCalibration_Database.Checked = True
                    Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength
                        RadToolsFromSpindleCalibration.Checked = True
                        RadToolsFromSpindleCalibration_PowerMILL.Checked = True
                    Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.ToolDatabase
                        RadToolFromDatabase.Checked = True
                    Case Else
                        RadToolsFromControler.Checked = True
                End Select
            Else
                RadToolsFromSpindleCalibration.Enabled = False
                RadToolFromDatabase.Enabled = False
                RadToolsFromControler.Checked = True
            End If
        Catch ex As Exception
            RadToolsFromSpindleCalibration.Enabled = False
            RadToolFromDatabase.Enabled = False
            RadToolsFromControler.Checked = True
        End Try

        'Manage tool database display
        If GlobalVariables.oAppConfig.DisplayToolLengthAndDiameterInToolDatabase = False Then
            ' When length and diameter are not to be displayed, disposing the two column headers
            ' removes them from the list view. The rows below then carry two fewer subitems to
            ' match.
            ColLength.Dispose()
            ColDiam.Dispose()
        End If

        'Clear the ListView
        ListToolDatabase.Items.Clear()

        'Fill the ListView
        For ToolNumber = 1 To GlobalVariables.oAppConfig.NumberOfToolsInDatabase
            ' Each row starts with its tool number plus eight empty subitems, nine cells in all,
            ' or eleven when length and diameter columns are kept. AddNewTool and ResetTool then
            ' fill these cells by tool number.
            Dim ToolItem As New ListViewItem(ToolNumber.ToString)
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            ToolItem.SubItems.Add("")
            If GlobalVariables.oAppConfig.DisplayToolLengthAndDiameterInToolDatabase Then
                ToolItem.SubItems.Add("")
                ToolItem.SubItems.Add("")
            End If
            ListToolDatabase.Items.Add(ToolItem)
        Next

        'Fill the tool informations
        For ToolNumber = 1 To GlobalVariables.oAppConfig.NumberOfToolsInDatabase
            Try
                With GlobalVariables.Robot.Configuration.ToolsFromDatabase(ToolNumber - 1)
                    AddNewTool(.Name, ToolNumber, .X, .Y, .Z, .R1, .R2, .R3, .R4, .Diameter, .MeasuredLength)
                End With
            Catch ex As Exception
                ResetTool(ToolNumber)
            End Try
        Next

        ' The list must be rebuilt first so the saved index refers to current entries.
        RefreshFixtureOffsetCoordinateSystemList()

        Try
            ' The saved value is used directly as an index. If it falls outside the list, setting
            ' it throws and the first entry is chosen instead.
            CboFixtureOffsetCoordinateSystem.SelectedIndex = GlobalVariables.Robot.Configuration.FixtureOffsetCoordinateSystem
        Catch ex As Exception
            CboFixtureOffsetCoordinateSystem.SelectedIndex = 0
        End Try

        ChkOutPutFixtureOffsetValues.Checked = GlobalVariables.Robot.Configuration.FixtureOffsetOutput

        ChkAlwaysUsePartOrigin.Checked = GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane

    End Sub

    ''' <summary>
    ''' Aligns the holder panel with the options tree view, then hides the tab headers. It moves the
    ''' tab control up by header height plus top margin and grows it by the same amount, so only
    ''' page content falls inside the panel. With ItemSize.Height 20, Margin.Top 3, Margin.Bottom 3
    ''' and a parent height of 400, Top becomes -23 and Height 423.
    ''' </summary>
    Private Sub SetTabControlVisibleRegion()
        PnlTabControl.Top = TreeViewOptions.Top
        PnlTabControl.Height = TreeViewOptions.Height

        Me.TabControlMain.Left = 0
        Me.TabControlMain.Width = Me.TabControlMain.Parent.Width
        Me.TabControlMain.Top = -Me.TabControlMain.ItemSize.Height - Me.TabControlMain.Margin.Top
        Me.TabControlMain.Height = Me.TabControlMain.Parent.Height + Me.TabControlMain.ItemSize.Height + Me.TabControlMain.Margin.Bottom

        ' The Region clips drawing to the first page's rectangle extended by one header height, so
        ' nothing of the header strip is painted.
        Me.TabControlMain.Region = New Drawing.Region(New Drawing.RectangleF(Me.TabControlMain.TabPages(0).Left, Me.TabControlMain.TabPages(0).Top, Me.TabControlMain.TabPages(0).Width, Me.TabControlMain.TabPages(0).Height + Me.TabControlMain.ItemSize.Height))
    End Sub

    ''' <summary>
    ''' Form-level key handlers only see keys typed in child controls when the form's KeyPreview is
    ''' enabled. This one passes the event to TabKeyManagement.SendTabKey.
    ''' </summary>
    Private Sub frmRobotConfiguration_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    ''' <summary>
    ''' KeyPress follows KeyDown for the same key, and its arguments are passed to
    ''' TabKeyManagement.RemoveBeep.
    ''' </summary>
    Private Sub frmRobotConfiguration_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

#End Region

End Class
