''' <summary>
''' Applies localized text to the labels, tab titles, menu items, check boxes, buttons and tooltips
''' of six shared plugin objects (oLibrary, oRobotCell, oRemote, oPRIPost, oReplayToolBarTP and
''' oReplayToolBarNC). LoadLanguages passes every English string through Translate and assigns the
''' result directly to a control property or to that object's own oToolTip. Translate sends the
''' English text as the lookup key to PowerMILLPlugIn.opServices only when the host reports
''' translation support; otherwise it returns the text unchanged. The six objects and opServices
''' must already exist before LoadLanguages runs, because the With blocks dereference them without
''' any checks.
''' </summary>
Friend Class Translations

    ''' <summary>
    ''' Translate labels in Toolbars
    ''' </summary>
    Public Shared Sub LoadLanguages()

        ' Library toolbar. Each tooltip is registered on the oToolTip owned by the same object as
        ' the button, so every object's controls need their own SetToolTip calls. The same English
        ' key can therefore appear on several objects, as the display and hide robot button does
        ' here and in oRobotCell.
        With oLibrary
            .oToolTip.SetToolTip(.ButDrawMachineTool, Translate("Display/hide the robot"))
            .oToolTip.SetToolTip(.ButRemoveRobot, Translate("Remove robot from library"))
            .oToolTip.SetToolTip(.ButAddRobot, Translate("Add a robot to library"))
            .oToolTip.SetToolTip(.ButRefreshListOfRobots, Translate("Reload robot list (this will unload current robot)"))
            .oToolTip.SetToolTip(.ButUnloadCurrentRobot, Translate("Unload current robot"))
            .oToolTip.SetToolTip(.ButLibraryOpen, Translate("Open robot library"))


            ' Menu entries take their text through the Text property directly rather than through
            ' a tooltip, so the translated string becomes the visible caption.
            .MenuOpenDefaultLibraryDirectory.Text = Translate("Open default robot library directory")
            .MenuOpenUserDefinedLibraryFile.Text = Translate("Open user defined robot library file")
            .MenuOpenCurrentRobotDirectory.Text = Translate("Open current robot directory")
        End With


        ' Robot cell panel. Several keys here ("Help", "Options...", "Robot configuration") are
        ' reused verbatim elsewhere, so an edit to one wording only changes the lookup key at that
        ' call and can leave the others translated differently.
        With oRobotCell
            .LabRobotConfiguration.Text = Translate("Robot configuration")
            .LabCellConfig.Text = Translate("Cell configuration")
            .LabOriRobot.Text = Translate("Cell origin (part position)")
            .LabCollisionChecking.Text = Translate("Collision checking")
            .LabToolWorkplaneDisplay.Text = Translate("Display tool workplane")
            .LabStopOnSingularity.Text = Translate("Stop simulation on singularity")
            .LabStopOnSingularityAngle.Text = Translate("Angle")
            .LabSimulationSafetySettings.Text = Translate("Simulation safety")

            ' The English wording is the key sent to the host, so changing punctuation or case,
            ' even just the trailing "...", produces a different lookup.
            .oToolTip.SetToolTip(.ButUnitConverter, Translate("Speed unit converter"))
            .oToolTip.SetToolTip(.ButTeachPendant, Translate("Virtual teach pendant"))
            .oToolTip.SetToolTip(.ButOpenRobotCellConfig, Translate("Robot cell configuration editor..."))
            .oToolTip.SetToolTip(.ButPartPositionning, Translate("Part positioning"))
            .oToolTip.SetToolTip(.ButDrawMachineTool, Translate("Display/hide the robot"))
            .oToolTip.SetToolTip(.ButRobotConfiguration, Translate("Robot configuration"))
            .oToolTip.SetToolTip(.ButCSVExport, Translate("Export to *.csv file..."))
            .oToolTip.SetToolTip(.ButToolCalibration, Translate("Spindle and tool calibration"))
            .oToolTip.SetToolTip(.ButRotaryTableCalibration, Translate("Rotary table calibration"))
            .oToolTip.SetToolTip(.ButWorkplaneSetting, Translate("Robot workplane calculator"))
            .oToolTip.SetToolTip(.ButTransformationConverter, Translate("Transformation converter"))
            .oToolTip.SetToolTip(.ButDisplayCartesianPositioner, Translate("Cartesian positioner"))
            .oToolTip.SetToolTip(.ButDisplaySimulationInformation, Translate("Simulation information"))
            .oToolTip.SetToolTip(.ButCreateToolWorkplane, Translate("Create a workplane aligned with robot tool workplane"))
            .oToolTip.SetToolTip(.ButOption, Translate("Options..."))
            .oToolTip.SetToolTip(.ButSimulationSafety, Translate("Simulation safety settings"))
            .oToolTip.SetToolTip(.ButHelp, Translate("Help"))


            .MenuToolsHelp.Text = Translate("Help")
            .MenuLicenseCheck.Text = Translate("Check licenses...")
            .MenuOptions.Text = Translate("Options...")
            .MenuAbout.Text = Translate("About...")

        End With

        ' The remote panel is the largest block, covering configuration labels, tool control tabs,
        ' jog buttons and the tools tab; only CboToolpathMachineSpace needs more than a plain
        ' assignment.
        With oRemote

            'Configuration
            .LabGraphicsLock.Text = Translate("Enable graphics")
            ' "Trace axis limits" labels the option, and ButTraceLimitsReset further down resets
            ' the traced values.
            .LabTraceAxisLimits.Text = Translate("Trace axis limits")

            .oToolTip.SetToolTip(.ButSimulationAttach, Translate("Attach tool to start and record simulation"))
            .oToolTip.SetToolTip(.ButRecordPreviousMoves, Translate("Save previous moves to a RobSim file..."))
            .oToolTip.SetToolTip(.ButPlay, Translate("Start simulation"))
            .oToolTip.SetToolTip(.ButPlayFast, Translate("Start simulation in fast speed mode"))
            .oToolTip.SetToolTip(.ButGoToHomeRobot, Translate("Go to HOME position / reset robot simulation"))
            .oToolTip.SetToolTip(.ButBackToPreviousStart, Translate("Move to simulation start position"))
            .oToolTip.SetToolTip(.ButSimulationSafety, Translate("Simulation safety settings"))
            .oToolTip.SetToolTip(.ButOpenAndPlaySimulation, Translate("Load a simulation file..."))

            ' utilisation des noms en anglais universel. On perd les contexts 
            .TabPageToolControl.Text = Translate("Tool control")
            ' The axis suffix is appended after translation, so " [X]" and " [Z]" stay the same in
            ' every language and are never part of the key.
            .TabPageXAxis.Text = Translate("Orientation vector") + " [X]"
            .TabPageZAxis.Text = Translate("Tool axis") + " [Z]"
            .LabCtrlToolWpVect.Text = Translate("Vector")
            .LabToolWpAngle.Text = Translate("Angle")
            .TSMGetVectorInformationFromCurrentRobotPosition.Text = Translate("Load vector from current robot position")

            ' Items.Clear drops the current selection, so the index is saved first and restored
            ' after refilling. For example, if "Toolpath space" was selected, nbSel is 1, and
            ' after the two Adds index 1 is again "Toolpath space". This only works while the
            ' items are added in the same order; a value of -1 leaves the combo with no selection.
            Dim nbSel As Integer = .CboToolpathMachineSpace.SelectedIndex
            .CboToolpathMachineSpace.Items.Clear()
            .CboToolpathMachineSpace.Items.Add(Translate("Machine tool space"))
            .CboToolpathMachineSpace.Items.Add(Translate("Toolpath space"))
            ' Assigning SelectedIndex can raise the combo's SelectedIndexChanged event, so any
            ' handler attached to it runs during the language load as well.
            .CboToolpathMachineSpace.SelectedIndex = nbSel

            .oToolTip.SetToolTip(.ButToolWpFree, Translate("Set tool control: Free"))
            .oToolTip.SetToolTip(.ButToolWpFollow, Translate("Set tool control: Follow"))
            .oToolTip.SetToolTip(.ButToolWpVector, Translate("Set tool control: Vector"))
            .oToolTip.SetToolTip(.ButToolWpOrientationVector, Translate("Set tool control: Orientation Vector"))
            .oToolTip.SetToolTip(.ButToolAxisFree, Translate("Set tool axis control: Free"))
            .oToolTip.SetToolTip(.ButToolAxisPlane, Translate("Set tool axis control: Plane"))
            .oToolTip.SetToolTip(.ButToolAxisVector, Translate("Set tool axis control: Vector"))

            .LabCtrlToolAxisPlane.Text = Translate("Plane")
            .LabCtrlToolAxisVect.Text = Translate("Vector")
            .RadOther.Text = Translate("Other")

            .LabTolerance.Text = Translate("Tolerance")

            .ChkAutomaticSingularityAvoidance.Text = Translate("Automatic singularity avoidance")
            .ChkWristSingularityAvoidance.Text = Translate("Wrist singularity avoidance")

            ' moves
            .TabPageJog.Text = Translate("Moves")
            ' The same "Increment" and "Lock external axes" keys are resolved on each call;
            ' nothing is cached between calls.
            .LabJogIncrement.Text = Translate("Increment")
            .ChkJogLockExternalAxes.Text = Translate("Lock external axes")

            ' TOOLTIPS
            .oToolTip.SetToolTip(.ButJogXPos, Translate("Move tool workplane along X+"))
            ' The jog tooltips differ only in the axis and sign, but each full sentence is a
            ' separate key, so each one needs its own translation entry.
            .oToolTip.SetToolTip(.ButJogXNeg, Translate("Move tool workplane along X-"))
            .oToolTip.SetToolTip(.ButJogYPos, Translate("Move tool workplane along Y+"))
            .oToolTip.SetToolTip(.ButJogYNeg, Translate("Move tool workplane along Y-"))
            .oToolTip.SetToolTip(.ButJogZPos, Translate("Move tool workplane along Z+"))
            .oToolTip.SetToolTip(.ButJogZNeg, Translate("Move tool workplane along Z-"))
            .oToolTip.SetToolTip(.ButJogRZPos, Translate("Rotate tool workplane around Z+"))
            .oToolTip.SetToolTip(.ButJogRZNeg, Translate("Rotate tool workplane around Z-"))
            .oToolTip.SetToolTip(.ButFlipWrist, Translate("Reverse robot wrist configuration"))
            .oToolTip.SetToolTip(.ButTeachPendant, Translate("Virtual teach pendant"))

            'tool

            .TabPageTools.Text = Translate("Tools")

            ' These tooltips belong to the tools tab, whose title was set just above.
            .oToolTip.SetToolTip(.ButEditOrientationVectors, Translate("Edit toolpath orientation vectors"))
            .oToolTip.SetToolTip(.ButNCFileImport, Translate("NC file import"))
            .oToolTip.SetToolTip(.ButUnitConverter, Translate("Speed unit converter"))
            .oToolTip.SetToolTip(.ButTeachLearn, Translate("Teach and learn"))
            .oToolTip.SetToolTip(.ButTraceLimitsReset, Translate("Reset axes limits value (trace)"))
            .oToolTip.SetToolTip(.ButEditToolpathNumPoints, Translate("Display number of points in active toolpath"))
            .oToolTip.SetToolTip(.ButSaveCurrentPosition, Translate("Save current position"))
            .oToolTip.SetToolTip(.ButOpenExistingPosition, Translate("Load a position"))
            .oToolTip.SetToolTip(.ButBatchSimulate, Translate("Simulate multiple toolpath"))

        End With

        ' Post processor panel. The column headers are set through their Text property, so the
        ' grid header captions change as soon as this runs.
        With oPRIPost
            .LabOutputWorkplane.Text = Translate("Output workplane")
            .TabNcProgram.Text = Translate("NC program")
            .LabRightClickInfo.Text = Translate("Right click in area below to add an entity")
            .TabParameters.Text = Translate("Parameters")
            .ColumnParameter.Text = Translate("Parameter")
            .ColumnValue.Text = Translate("Value")
            .ColumnUnit.Text = Translate("Unit")
            .ChkCreateProgramInSubFolder.Text = Translate("Create in a sub folder")
            .ChkDeleteOutputDirBeforeWriting.Text = Translate("Delete existing sub folder")
            ' The button caption takes the translated text directly, so a longer translation may
            ' not fit the fixed button size.
            .ButNCProgramWrite.Text = Translate("Write robot NC program")

            .oToolTip.SetToolTip(.ButNcProgramNew, Translate("Create new NC program"))
            .oToolTip.SetToolTip(.ButNcProgramOpen, Translate("Open existing NC program"))
            .oToolTip.SetToolTip(.ButNcProgramSave, Translate("Save current NC program"))
            .oToolTip.SetToolTip(.ButDisplayFixtureOffsetDatabase, Translate("Open fixture offset database"))

            .MenuAddNCToolpath.Text = Translate("Add a toolpath")
            .MenuActiveToolpathSimulation.Text = Translate("Active toolpath simulation")
            .MenuAllSimulationFiles.Text = Translate("All simulations")
            .MenuAddAllSimulations.Text = Translate("Add all simulations")
            .MenuAddNCTransition.Text = Translate("Add a transition")
            .MenuOpenTeachPendantTransition.Text = Translate("Virtual teach pendant...")
            .MenuAddNewNCTransition.Text = Translate("New transition...")
            .MenuAddNCCommand.Text = Translate("Add a user command")
            .MenuAddNCHome.Text = Translate("Add home position")



            ' The reload button is given the generic "Retry" key rather than a sentence naming the
            ' postprocessor.
            .ButReloadPostprocessor.Text = Translate("Retry")
        End With

        ' The replay toolbar for the teach pendant and the NC replay toolbar below share most of
        ' their keys ("Play", "Pause", the singularity labels). Both blocks must be kept in step
        ' when a caption changes, so that the two toolbars show the same wording.
        With oReplayToolBarTP

            .TSOpenAndPlaySimulation.Text = Translate("Load a simulation file...")
            .MenuLoadFileSelector.Text = Translate("Load a simulation file...")
            .TSSimulationPlay.Text = Translate("Play")
            .TSSimulationStart.Text = Translate("Go to beginning")
            .TSSimulationStop.Text = Translate("Pause")

            .LabStatus.Text = Translate("Simulation status")
            .LabAlignmentSingularity.Text = Translate("Alignment singularity")
            .LabElbowSingularity.Text = Translate("Elbow singularity")
            .LabWristSingularity.Text = Translate("Wrist singularity")
            .LabAxisLimits.Text = Translate("Axis limit reached")
            .LabCollisions.Text = Translate("Collision")
            .ChkLoop.Text = Translate("Loop")
        End With

        ' The NC replay toolbar adds previous and next key point navigation and the "Links" trace
        ' toggle, and has no load file entries.
        With oReplayToolBarNC

            .TSSimulationPrev.Text = Translate("Go to previous key point")
            .TSSimulationNext.Text = Translate("Go to next key point")
            .TSSimulationPlay.Text = Translate("Play")
            .TSSimulationStart.Text = Translate("Go to beginning")
            .TSSimulationStop.Text = Translate("Pause")
            .TSTrace.Text = Translate("Links")

            .LabStatus.Text = Translate("Simulation status")
            .LabAlignmentSingularity.Text = Translate("Alignment singularity")
            .LabElbowSingularity.Text = Translate("Elbow singularity")
            .LabWristSingularity.Text = Translate("Wrist singularity")
            .LabAxisLimits.Text = Translate("Axis limit reached")
            .LabCollisions.Text = Translate("Collision")
            .ChkLoop.Text = Translate("Loop")
        End With

    End Sub

    ''' <summary>
    ''' Returns the host's translation of Key when the host reports a non-empty
    ''' "SupportsTranslation" value. Otherwise, or when any call throws, it returns Key itself, so
    ''' an untranslated UI simply shows English. A Nothing Key ends up returned as Nothing, either
    ''' directly or through the caught exception from Replace.
    ''' </summary>
    Public Shared Function Translate(Key As String) As String
        Try
            ' Checks for support of Translate
            If Not String.IsNullOrEmpty(PowerMILLPlugIn.opServices.RequestInformation("SupportsTranslation")) Then
                ' VB string literals have no escape sequences, so a key written with "\n" contains
                ' a backslash and the letter n. This converts them to a real line feed before
                ' lookup: "Line1\nLine2" becomes "Line1", LF, "Line2". The conversion happens only
                ' on the supported path, so the unsupported fallback returns the literal
                ' backslash-n text.
                Key = Key.Replace("\n", vbLf)

                ' Doubled percent signs in the returned text are collapsed, so a translation
                ' reading "50%%" is shown as "50%". Only the host result is processed this way;
                ' Key itself is never scanned for "%%".
                Return PowerMILLPlugIn.opServices.Translate(Key).Replace("%%", "%")
            End If
        Catch ex As Exception
            'do nothing
        End Try

        ' Reached when translation is unsupported or an exception was caught. If the exception
        ' came from opServices.Translate, Key already carries its "\n" replacements.
        Return Key
    End Function
End Class
