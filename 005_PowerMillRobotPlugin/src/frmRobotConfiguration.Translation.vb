' Sets the visible text of the robot configuration form from English phrases passed through
' Translate. The phrases cover the window title, the option tree nodes, group boxes, labels, check
' boxes, radio buttons, list columns and button tooltips. TranslateMe is one flat series of
' assignments, grouped by settings page, and each assignment overwrites whatever caption the
' control held before. Because every control, every keyed tree node and oToolTip is used without a
' check for Nothing, all of them must already exist when the method runs.
Partial Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each caption becomes whatever Translate returns for its English phrase, so editing a phrase
    ''' here changes what Translate receives for every language.
    ''' </summary>
    Private Sub TranslateMe()
        'Translate form
        Me.Text = Translate("Configuration")
        Me.ButCancel.Text = Translate("Cancel")
        Me.ButSave.Text = Translate("Save")
        ' Nodes(key) on a TreeNodeCollection searches only the root nodes by their Name. If no
        ' root node has that key, it returns Nothing and setting Text throws. Renaming one of
        ' these nodes, or moving it under another node, therefore requires updating its key here.
        Me.TreeViewOptions.Nodes("NodeGeneral").Text = Translate("Robot")
        Me.TreeViewOptions.Nodes("NodeDimensions").Text = Translate("Dimensions")
        Me.TreeViewOptions.Nodes("NodeMTDInformations").Text = Translate("MTD information")
        Me.TreeViewOptions.Nodes("NodeWorkplanes").Text = Translate("Workplanes")
        Me.TreeViewOptions.Nodes("NodeHome").Text = Translate("Home position")
        Me.TreeViewOptions.Nodes("NodeSimulation").Text = Translate("Simulation")
        Me.TreeViewOptions.Nodes("NodeToolDatabase").Text = Translate("Tool database")
        Me.TreeViewOptions.Nodes("NodeFixtureOffsets").Text = Translate("Fixture offsets")
        Me.TreeViewOptions.Nodes("NodePostprocessor").Text = Translate("Postprocessor")

        'General
        Me.LabReboot.Text = "* " & Translate("Changes made here require a robot reload. Please ensure you have the necessary licenses to use the selected robot")
        Me.LabRobotName.Text = Translate("Robot name")
        Me.BoxRobot.Text = Translate("Robot")
        ' The " *" is appended after translation, so these two labels keep the marker that points
        ' to the reload note in LabReboot whatever the translated text is.
        Me.LabRobotManufacturer.Text = Translate("Robot manufacturer") & " *"
        Me.LabRobotKinematic.Text = Translate("Robot kinematic") & " *"
        Me.BoxDimensions.Text = Translate("Dimensions")
        Me.BoxHeadAttachPoint.Text = Translate("Head attach point")
        Me.BoxTableAttachPoint.Text = Translate("Table attach point")
        Me.GrpMisc.Text = Translate("Miscellaneous")
        Me.LabMainAxis.Text = Translate("Main axis")
        Me.BoxCalibration.Text = Translate("Robot calibration position")
        Me.ChkCalibrationUseDefault.Text = Translate("Use default position")

        'Workplanes
        Me.BoxWorldWorkplane.Text = Translate("Robot world workplane")
        Me.LabWorkplaneNameWorld.Text = Translate("Name")
        Me.ChkWorkplaneAutoRotWorld.Text = Translate("Use robot manufacturer's default orientation")
        Me.Box6axisWorkplane.Text = Translate("Robot 6th axis workplane (flange)")
        Me.LabWorkplaneNameAxis6.Text = Translate("Name")
        Me.ChkWorkplaneAutoRotAxis6.Text = Translate("Use robot manufacturer's default orientation")
        Me.BoxUserWorkplane.Text = Translate("User defined workplanes")
        Me.LabWorkplaneNameUser.Text = Translate("Name")
        ' The single oToolTip instance serves all of these buttons. SetToolTip stores the text per
        ' control and replaces any text already set on that control, so the five check buttons can
        ' share one phrase.
        oToolTip.SetToolTip(ButCheckWkpWorld, Translate("Check the workplane location"))
        oToolTip.SetToolTip(ButCheckWkpAxis6, Translate("Check the workplane location"))
        oToolTip.SetToolTip(ButCheckWkpUser1, Translate("Check the workplane location"))
        oToolTip.SetToolTip(ButCheckWkpUser2, Translate("Check the workplane location"))
        oToolTip.SetToolTip(ButCheckWkpUser3, Translate("Check the workplane location"))

        'Home position
        Me.GrpHomePosition.Text = Translate("Home position")
        Me.GrpHomeRobot.Text = Translate("Robot axes")
        Me.GrpHomeExternal.Text = Translate("External axes")
        Me.ChkUseHomeFromCellConfig.Text = Translate("Use HOME position defined in active robot cell configuration")
        oToolTip.SetToolTip(ButLoadCurrentPositionAsHome, Translate("Load current position as HOME"))
        oToolTip.SetToolTip(ButLoadHomeFromMTD, Translate("Load HOME from *.mtd file"))
        oToolTip.SetToolTip(ButLoadHomeFromCurrentCellConfig, Translate("Load HOME from current cell configuration"))

        'IK solver
        Me.BoxIKSolver.Text = Translate("Inverse kinematic solver")
        Me.LabIKSimpostInfo.Text = Translate("For robots with or without external axes")
        Me.LabIKPieperInfo.Text = Translate("Compatible with 6 axis industrial robots only (no external axes)")
        Me.LabIKGenericInfo.Text = Translate("For robots with or without external axes")

        'Simulation
        Me.BoxToolChange.Text = Translate("Tool change")
        Me.ChkSimulateToolPick.Text = Translate("Pick tool to start")
        Me.ChkSimulateToolChange.Text = Translate("Intermediate tool change")
        Me.ChkSimulateToolDrop.Text = Translate("Drop tool at end")
        Me.ChkSimulateToolChangeAtHome.Text = Translate("Change tool at home point")
        Me.ChkSimulateToolChangeAtHomeNoExternal.Text = Translate("Do not move external axes")
        Me.LabToolChangeSimulationSpeed.Text = Translate("Simulation speed")
        ' Visual Basic does not process escape sequences, so "\n" reaches Translate as a literal
        ' backslash followed by n. The & joins both pieces into one phrase before the call, so a
        ' translation must match the whole joined text.
        Me.LabToolChangeInfo.Text = Translate("Tool change points need to be defined in *.mtd file." & _
                            "\nSee 'PowerMill > Help > Documentation > MTD User Guide' for more information.")
        Me.BoxToolChangeSequence.Text = Translate("Tool change sequence")
        Me.BoxExternalAxes.Text = Translate("External axes")
        Me.GrpModulo.Text = Translate("Modulo")
        Me.ChkModulateBetweenToolpathWithSameTool.Text = Translate("Modulate between toolpath when using same tool")
        Me.GrpManualExternalAxis.Text = Translate("Controlled axis")
        oToolTip.SetToolTip(ButToolChangeSequenceLoad, Translate("Load a simulation file"))
        oToolTip.SetToolTip(ButToolChangeSequenceDelete, Translate("Clear the list"))
        Me.ChkLinkedMotionA2A3.Text = Translate("Simulate linked motion between robot axes 2 and 3")

        'Tool database
        Me.GrpToolDatabaseInfo.Text = Translate("Use tool information from")
        Me.RadToolsFromControler.Text = Translate("Robot controller")
        Me.RadToolsFromSpindleCalibration.Text = Translate("Spindle calibration")
        Me.RadToolsFromSpindleCalibration_Database.Text = Translate("Tool length database")
        ' The tooltip of ButToolBataBase uses the same phrase as the radio button above it, so
        ' both show the same wording in any language.
        oToolTip.SetToolTip(ButToolBataBase, Translate("Tool length database"))
        Me.RadToolsFromSpindleCalibration_PowerMILL.Text = Translate("PowerMill tool length")
        Me.RadToolFromDatabase.Text = Translate("Tool database")
        Me.GrpToolDatabase.Text = Translate("Tool database")
        oToolTip.SetToolTip(ButToolAdd, Translate("Add a new tool"))
        oToolTip.SetToolTip(ButToolAddFromToolCalibration, Translate("Add a new tool from the tool calibration"))
        oToolTip.SetToolTip(ButToolAddFromWorkplaneCalculator, Translate("Add a new tool from workplane calculator"))
        oToolTip.SetToolTip(ButToolDelete, Translate("Delete selected tool"))
        Me.ColNumber.Text = Translate("Tool number")
        Me.ColName.Text = Translate("Name")
        Me.ColDiam.Text = Translate("Diameter")
        Me.ColLength.Text = Translate("Length")
        ' The axis column headers are assigned directly, without Translate, so X, Y and Z read the
        ' same in every language.
        Me.ColX.Text = "X"
        Me.ColY.Text = "Y"
        Me.ColZ.Text = "Z"

        'Fixture offset
        Me.ChkAlwaysUsePartOrigin.Text = Translate("Use cell origin workplane as output workplane")
        Me.LabFixtureOffsetDatabase.Text = Translate("Fixture offset database")
        ' This second fixture offset group receives the same three phrases as GrpFixtureOffset at
        ' the end of the method, so both groups show identical captions.
        Me.GrpFixtureOffset2.Text = Translate("Fixture offset")
        Me.LabFixtureOffsetCoordinateSystem2.Text = Translate("Fixture offset coordinate system")
        Me.ChkOutPutFixtureOffsetValues2.Text = Translate("Write fixture offset data into the robot program")
        oToolTip.SetToolTip(ButDisplayFixtureOffsetDatabase, Translate("Open fixture offset database"))

        'Post processor
        Me.BoxPostProcessor.Text = Translate("Postprocessor")
        Me.LabDefaultPostpro.Text = Translate("Postprocessor")
        Me.LabNotes.Text = Translate("Notes")
        Me.LabPPLocation.Text = Translate("Location")
        oToolTip.SetToolTip(ButEditPostprocessor, Translate("Edit the postprocessor"))
        oToolTip.SetToolTip(ButOpenPPFolder, Translate("Open the folder containing the postprocessor"))


        ' These captions mirror the GrpFixtureOffset2 block above. A change to one group's wording
        ' must also be made in the other if both are to stay the same.
        Me.GrpFixtureOffset.Text = Translate("Fixture offset")
        Me.LabFixtureOffsetCoordinateSystem.Text = Translate("Fixture offset coordinate system")
        Me.ChkOutPutFixtureOffsetValues.Text = Translate("Write fixture offset data into the robot program")
    End Sub
End Class
