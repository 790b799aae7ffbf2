' Validates the NC program laid out in the NC panel, builds a list of NC objects from it and has
' the robot postprocessor write the program files into an output folder. The click handler works
' in three phases. First it runs its checks, prepares the output directory, loads the
' postprocessor and refreshes every simulation file, clearing WritingPossible rather than exiting
' so that later checks still run. Second it turns each panel entity into a toolpath, transition,
' home or user-action object, getting tools from GetToolDefinition with the source chosen once by
' GetToolDefinitionTypeToAdd. Third it adds user parameters and calls WriteProgram. Library event
' handlers are attached around the second and third phases and removed afterwards, and the write
' button stays disabled while the handler runs.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.NcProgram.NcObjects
Imports System.Threading.Thread
Imports RobotSimulationLibrary.NcProgram
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.FixtureOffsets
Imports System.IO

Partial Friend Class usrPRIPost
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Runs the whole write. The first three checks return at once, before the button is disabled
    ''' or the robot is moved. Later checks only clear WritingPossible, so the button is re-enabled
    ''' by the shared code at the end of the method, except when the early exit in the workplane
    ''' selection is taken.
    ''' </summary>
    Private Sub ButNCProgramWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButNCProgramWrite.Click


        '---------------------------------------------------------------
        'Check program name
        '---------------------------------------------------------------
        If Not Functions.IsValidFileName(TxtName.Text) Then
            ' Leaving here changes nothing, because the button has not been disabled yet.
            MessageBox.Show(Translate("The name contains some invalid characters"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' For XML output, user commands are rejected outright. The whole panel is scanned, and the
        ' first custom action found is enough.
        Dim CustomActionFound As Boolean = False
        For Each oControl As Control In FlowLayoutPanelNC.Controls
            ' Every control in FlowLayoutPanelNC is cast to ncEntityContainer, so the panel must
            ' hold only such containers or the cast throws.
            If CType(oControl, ncEntityContainer).NcEntityType = ncEntityContainer.enumNcEntityType.CustomAction Then
                CustomActionFound = True
                Exit For
            End If
        Next
        If CustomActionFound And (GlobalVariables.Robot.PostProcessor.OutputType = RobotSimulationLibrary.Enumerators.OutputType.XML) Then
            ' Switches to the NC program tab so the user sees the entities that must be removed.
            TabNC.SelectedTab = TabNcProgram
            MessageBox.Show(Translate("User commands are not supported with this postprocessor.\nRemove user commands from NC program and try again."), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Stops at the first Home entity either way: it accepts when the postprocessor allows
        ' homes, and otherwise warns and returns. A panel with no Home entity passes this check.
        For Each oControl As Control In FlowLayoutPanelNC.Controls
            If CType(oControl, ncEntityContainer).NcEntityType = ncEntityContainer.enumNcEntityType.Home Then
                If GlobalVariables.Robot.PostProcessor.HomeEnabled Then
                    Exit For
                Else
                    MessageBox.Show(Translate("Home positions are not supported with this postprocessor.\nRemove home positions from NC program and try again."), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
        Next


        ' Refresh repaints the disabled button at once, because the long work that follows runs on
        ' the UI thread and would otherwise delay the repaint.
        ButNCProgramWrite.Enabled = False
        ButNCProgramWrite.Refresh()
        ' Moves the robot display to its current home joint position before anything is written.
        PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.CurrentHome)
        Dim OutputLibrary As String = GlobalVariables.oAppConfig.LibraryOfOutputFiles
        If ChkCreateProgramInSubFolder.Checked Then
            ' Spaces in the program name become underscores for the folder name. For example,
            ' "Part A 1" gives the subfolder "Part_A_1" under LibraryOfOutputFiles.
            OutputLibrary = System.IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfOutputFiles, TxtName.Text.Replace(" ", "_"))
        End If

        ' From here on, failed checks only clear this flag. This lets every remaining check run
        ' and show its own message before writing is skipped.
        Dim WritingPossible As Boolean = True

        '-----------------------------------------------------------------
        'Check filename
        '-----------------------------------------------------------------
        If TxtName.Text.Trim = "" OrElse TxtName.Font Is FontDisabled Then
            ' A name drawn in FontDisabled is treated as empty, as is a name made only of blanks.
            MessageBox.Show(Translate("The program name is empty"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            WritingPossible = False
        End If

        'search corresponding object
        For I As Integer = 0 To PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count - 1
            ' The names are compared trimmed and upper-cased with the invariant culture, so "
            ' path1 " matches "PATH1". Only the first clash is reported.
            If PowerMILLProject.PRI_ActiveNCProgramToolPathList(I).RobSimFileName.Trim.ToUpper(GlobalVariables._InvariantCulture) = TxtName.Text.Trim.ToUpper(GlobalVariables._InvariantCulture) Then
                MessageBox.Show(Translate("The program name must be different to toolpath or transition name"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WritingPossible = False
                Exit For
            End If
        Next

        'Check user defined command are not empty
        For Each oControl As Control In FlowLayoutPanelNC.Controls
            If CType(oControl, ncEntityContainer).NcEntityType = ncEntityContainer.enumNcEntityType.CustomAction Then
                ' The container is cast again as ncCustomAction to read its command text. A
                ' command made only of whitespace counts as empty.
                If CType(oControl, ncCustomAction).TxtAction.Text.Trim = "" Then
                    MessageBox.Show(Translate("User defined commands cannot be empty"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    WritingPossible = False
                    Exit For
                End If
            End If
        Next

        ' Collects the simulation names whose simulation strategy reports issues. The user is
        ' asked about these once, all together.
        Dim ToolpathWithIssuesList As New List(Of String)

        For Each oNcToolpath As ncToolpath In PowerMILLProject.PRI_ActiveNCProgramToolPathList
            If oNcToolpath.NcEntityType = ncEntityContainer.enumNcEntityType.Toolpath Then
                ' The strategy is looked up by parent toolpath name and simulation file name. When
                ' no strategy is found, the toolpath is simply not listed.
                Dim TPSimStrategy As SimulationStrategy = GlobalVariables.oPRIProject.ToolpathSimulationMap.GetToolpathSimulationStrategy(oNcToolpath.ParentToolpathName, oNcToolpath.RobSimFileName)
                If TPSimStrategy IsNot Nothing Then
                    If TPSimStrategy.IssueState = True Then
                        ToolpathWithIssuesList.Add(oNcToolpath.RobSimFileName)
                    End If
                End If
            End If
        Next
        ' With two flagged simulations A and B, the dialog shows "  -> A" and "  -> B" on separate
        ' lines between the warning and the question. Answering No cancels writing.
        If ToolpathWithIssuesList.Count > 0 Then
            Dim AllToolpath As String = ""
            For Each Str As String In ToolpathWithIssuesList
                AllToolpath &= "  -> " & Str & Environment.NewLine
            Next
            If MessageBox.Show(Translate("WARNING: Issues have been detected during simulation!") & Environment.NewLine & Environment.NewLine &
                               AllToolpath & Environment.NewLine &
                               Translate("Do you want to continue?"),
                               "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                WritingPossible = False
            End If
        End If

        'Delete directory before writing
        If ChkCreateProgramInSubFolder.Checked AndAlso ChkDeleteOutputDirBeforeWriting.Checked Then
            ' The delete happens only when the program goes to its own subfolder and the user
            ' asked for the cleanup, so the shared output library is never deleted as a whole.
            LabProgress.Text = Translate("Deleting existing data") & "..."
            LabProgress.Refresh()
            If Directory.Exists(OutputLibrary) Then
                ' Loops until the delete succeeds or the user cancels. Any exception asks whether to
                ' retry; Retry waits 100 ms and tries again, Cancel stops writing.
                Do
                    Try
                        ' DeleteAllContents removes the folder together with everything inside it.
                        My.Computer.FileSystem.DeleteDirectory(OutputLibrary, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Catch ex As Exception
                        If MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                            WritingPossible = False
                            Exit Do
                        End If
                        Sleep(100)
                        Continue Do
                    End Try
                    Exit Do
                Loop
            End If
        End If

        ' The output folder is created whether or not WritingPossible is still set.
        If Not Directory.Exists(OutputLibrary) Then
            Directory.CreateDirectory(OutputLibrary)
        End If

        '-----------------------------------------------------------------
        'Check Postprocessor
        '-----------------------------------------------------------------
        Dim Message As String = ""
        ' LoadPostProcessor reports its failure reason through Message. Success clears the warning
        ' display, and failure shows the reason and blocks writing.
        If GlobalVariables.oPRIPost.LoadPostProcessor(Message) Then
            GlobalVariables.oPRIPost.DisplayWarning(False, "")
        Else
            GlobalVariables.oPRIPost.DisplayWarning(True, Message)
            WritingPossible = False
        End If

        '-----------------------------------------------------------------
        'Select output workplane type
        '-----------------------------------------------------------------
        If GlobalVariables.Robot.PostProcessor.MultiaxisCoordinateTransform.IsEnabled Then
            ' An enabled multiaxis coordinate transform forces the part origin as the output
            ' workplane. It also locks the origin combo and the fixture offset database button,
            ' and copies the robot cell origin name into CboOrigin. These settings remain after
            ' the method returns.
            GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = True
            GlobalVariables.oPRIPost.CboOrigin.Enabled = False
            GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase.Enabled = False
            GlobalVariables.oPRIPost.CboOrigin.Text = GlobalVariables.oRobotCell.CboRobotOrigin.Text
        End If

        For I As Integer = 0 To PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count - 1
            LabProgress.Text = Translate("Loading simulation files") & "... " & PowerMILLProject.PRI_ActiveNCProgramToolPathList(I).RobSimFileName
            LabProgress.Refresh()
            ' Each simulation in the active list is reloaded. The first one that fails to
            ' initialise is reported, and the loop stops there.
            If Not PowerMILLProject.PRI_ActiveNCProgramToolPathList(I).RefreshSimulationFile(False, False) Then
                MessageBox.Show("Cannot initialize " & PowerMILLProject.PRI_ActiveNCProgramToolPathList(I).RobSimFileName, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WritingPossible = False
                Exit For
            End If
        Next

        '-----------------------------------------------------------------
        'NCProgram Initialisation
        '-----------------------------------------------------------------
        If WritingPossible Then

            ' Each AddHandler adds another delegate, so every one must be matched by a
            ' RemoveHandler. Otherwise the progress display would fire more than once on the next
            ' write. The matching removals are at the early exit below and after the build loop.
            AddHandler RobotSimulationLibrary.Events.PostProcessingInitialisationStarted, AddressOf EventsActions.DisplayPostprocessingInitialisationStarted
            AddHandler RobotSimulationLibrary.Events.PostProcessingInitialisationInProgress, AddressOf EventsActions.DisplayPostprocessingInitialisationInProgress
            AddHandler RobotSimulationLibrary.Events.PostProcessingInitialisationFinished, AddressOf EventsActions.DisplayPostprocessingInitialisationFinished

            LabProgress.Text = Translate("Initialisation") & "..."
            LabProgress.Refresh()
            ' Graphics are locked while the objects are built. They are unlocked in the Finally
            ' block or on the early exit below.
            PowerMILLFun.LockGraphics(True)


            ' The fixture offset coordinate system matrix is computed once and shared by every
            ' entity's fixture offset.
            Dim ofixtureOffsetMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = GetFixtureOffsetCSWorkplaneMatrix()

            '-----------------------------------------------------------------
            'Definitions
            '-----------------------------------------------------------------
            Dim OutputWorkplaneMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix 'Workplane of robot ouput file
            ' The output workplane is the workplane named in CboOrigin for the part origin and
            ' workplane types. For a single fixture offset, it is that offset's workplane. Combo
            ' index i maps to fixture offset i + 1, so the second entry (index 1) selects fixture
            ' offset 2.
            If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = True Then
                'Use the output workplane defined by the part coordinate system designed by the workplane selected by the user in PowerMILL
                OutputWorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboOrigin.Text)
            Else
                If GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.PowerMILLWorkplane Then
                    'Use the output workplane defined by the part coordinate system designed by the workplane selected by the user in PowerMILL
                    OutputWorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboOrigin.Text)
                ElseIf GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.SingleFixtureOffset Then
                    'Use the workplane referring to the fixture offset selected by the user in PowerMILL (the fixture offset is the one in the user list +1)   
                    OutputWorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(CboOrigin.SelectedIndex + 1).Workplane)
                Else
                    ' GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.MultipleFixtureOffset 
                    'don't know how to select 3 part coordinate systems
                    MessageBox.Show("PRIPost2.ButNCProgramWrite_Click -> MultipleFixtureOffset not implemented", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' This exit undoes the graphics lock, the initialisation handlers, the label
                    ' and the disabled button in the same way as the normal path, because it skips
                    ' the shared clean-up.
                    PowerMILLFun.LockGraphics(False)
                    RemoveHandler RobotSimulationLibrary.Events.PostProcessingInitialisationStarted, AddressOf EventsActions.DisplayPostprocessingInitialisationStarted
                    RemoveHandler RobotSimulationLibrary.Events.PostProcessingInitialisationInProgress, AddressOf EventsActions.DisplayPostprocessingInitialisationInProgress
                    RemoveHandler RobotSimulationLibrary.Events.PostProcessingInitialisationFinished, AddressOf EventsActions.DisplayPostprocessingInitialisationFinished
                    LabProgress.Text = "..."
                    ButNCProgramWrite.Enabled = True
                    Exit Sub
                End If
            End If

            'Get tool type to insert
            Dim ToolToInsert As RobotSimulationLibrary.Enumerators.ToolDatabaseType = GetToolDefinitionTypeToAdd()

            '-----------------------------------------------------------------
            'Create output file           
            '-----------------------------------------------------------------

            'Create NC object list to be written
            Dim NcObjects As New List(Of Object)
            ' Any exception while building the list is shown and cancels writing. The handler swap
            ' below still runs, and Finally always unlocks the graphics.
            Try
                For Each oControl As Control In FlowLayoutPanelNC.Controls

                    ' Objects are added in the order of the panel controls, so the panel order is
                    ' the order of the written program.
                    Select Case CType(oControl, ncEntityContainer).NcEntityType
                        Case ncEntityContainer.enumNcEntityType.Toolpath, ncEntityContainer.enumNcEntityType.Transition, ncEntityContainer.enumNcEntityType.Home
                            Dim oNcToolpath As ncToolpath = CType(oControl, ncToolpath)

                            LabProgress.Text = Translate("Initialisation") & "... " & oNcToolpath.RobSimFileName
                            LabProgress.Refresh()
                            ' DoEvents lets the label repaint and other queued UI messages run.
                            ' The write button is disabled, so a second click cannot start another
                            ' write.
                            System.Windows.Forms.Application.DoEvents()

                            Dim NcProgramToolpath As RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath
                            ' A toolpath uses its own tool. Transitions and homes use the tool of
                            ' their ParentNCToolpath instead.
                            If CType(oControl, ncEntityContainer).NcEntityType = ncEntityContainer.enumNcEntityType.Toolpath Then
                                Dim MyTool As NCTool = GetToolDefinition(ToolToInsert, oNcToolpath)
                                NcProgramToolpath = New RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath(oNcToolpath.RobSimFileName, oNcToolpath.RobSimFilePath, OutputWorkplaneMatrix, MyTool, RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath)
                            Else
                                Dim MyTransitionTool As NCTool = GetToolDefinition(ToolToInsert, oNcToolpath.ParentNCToolpath)
                                If CType(oControl, ncEntityContainer).NcEntityType = ncEntityContainer.enumNcEntityType.Transition Then
                                    ' A transition is built from its simulation file path, while a
                                    ' home below is built from its stored point list.
                                    NcProgramToolpath = New RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath(oNcToolpath.RobSimFileName, oNcToolpath.RobSimFilePath, OutputWorkplaneMatrix, MyTransitionTool, RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath.enumFileType.Transition)
                                ElseIf CType(oControl, ncEntityContainer).NcEntityType = ncEntityContainer.enumNcEntityType.Home Then
                                    'Take the tool of the parent toolpath as Home is not linked to a toolpath
                                    'Not clear should we add or not a tool definition...
                                    'Current rule is: as for home we take the tool of the parent toolpath, we do the opposite of the transitions: 
                                    '  -> Add the tool definition if workplane has not been generated using a tool, as robot Tool data is expressed in the robot $MNUTOOL reference system							
                                    '  -> Do not add the tool definition if workplane has been generated using a tool, as robot Tool data is expressed in the $BASE reference system which is not known in the plugin 
                                    NcProgramToolpath = New RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath(oNcToolpath.RobSimFileName, oNcToolpath.PowerMILLPointList, OutputWorkplaneMatrix, MyTransitionTool, RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath.enumFileType.Home)
                                Else
                                    Throw New Exception("ButNCProgramWrite_Click -> unsupported case: " & CType(oControl, ncEntityContainer).NcEntityType.ToString)
                                End If
                            End If

                            'Define fixture offset for current toolpath
                            If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = True Then
                                '  Add fixturenaffect = 1
                                NcProgramToolpath.FixtureOffset = GetFixtureOffset(CboOrigin.Text, 1, ofixtureOffsetMatrix, OutputWorkplaneMatrix)
                            Else
                                ' The branches mirror the output workplane choice above, and use
                                ' the same SelectedIndex + 1 mapping for a single fixture offset.
                                If GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.PowerMILLWorkplane Then
                                    '  Add fixturenaffect = 1
                                    NcProgramToolpath.FixtureOffset = GetFixtureOffset(CboOrigin.Text, 1, ofixtureOffsetMatrix, OutputWorkplaneMatrix)
                                ElseIf GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.SingleFixtureOffset Then
                                    '  Add fixturenaffect = fixture number
                                    Dim FO As FixtureOffsets.FixtureOffset = GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(CboOrigin.SelectedIndex + 1)
                                    ' A listed fixture offset whose own Type is Automatic
                                    ' gets its entry built from its workplane and number through
                                    ' GetFixtureOffset; a Manual one from its own values.
                                    If FO.Type = Enums.ManualAutoType.Automatic Then
                                        'Add a fixture offset with no values
                                        NcProgramToolpath.FixtureOffset = GetFixtureOffset(FO.Workplane, FO.Number, ofixtureOffsetMatrix, OutputWorkplaneMatrix)
                                    Else
                                        ' For a manual offset, the rotation matrix is built from
                                        ' R1 to R4 using the current robot convention. It is
                                        ' stored with the offset values and the application's
                                        ' three-point offset.
                                        Dim RotationMatrixFor3PointsCalculation As Matrix3x3 = Functions.GetMatrix3x3UsingCurrentRobotConvention(FO.R1, FO.R2, FO.R3, FO.R4)
                                        NcProgramToolpath.FixtureOffset = New NCFixtureOffset(
                                                  FO.Workplane,
                                                  FO.Number,
                                                  FO.X,
                                                  FO.Y,
                                                  FO.Z,
                                                  FO.R1,
                                                  FO.R2,
                                                  FO.R3,
                                                  FO.R4,
                                                  RotationMatrixFor3PointsCalculation,
                                                  GlobalVariables.oAppConfig.WorkplaneBy3PointsOffset)
                                    End If
                                Else
                                    ' GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.MultipleFixtureOffset
                                    Throw New Exception("PRIPost2.ButNCProgramWrite_Click -> MultipleFixtureOffset not implemented")
                                End If
                            End If

                            ' The spindle speed is copied from the panel entity before
                            ' UpdateFeedAndSpeed works on the new object.
                            NcProgramToolpath.SpindleSpeed = oNcToolpath.SpindleSpeed

                            UpdateFeedAndSpeed(NcProgramToolpath)

                            NcObjects.Add(NcProgramToolpath)

                        ' A user command becomes an NCUserAction that carries the control's Name
                        ' and the command text as typed.
                        Case ncEntityContainer.enumNcEntityType.CustomAction
                            Dim oCustomAction As ncCustomAction = CType(oControl, ncCustomAction)
                            Dim oCustomActionDefinition As New NCUserAction(oCustomAction.Name, oCustomAction.TxtAction.Text)
                            NcObjects.Add(oCustomActionDefinition)

                        Case Else
                            ' Any other entity type aborts the whole list through the Catch block.
                            Throw New Exception("PRIPost2.ButNCProgramWrite_Click -> Control not supported!" & vbNewLine & CType(oControl, ncEntityContainer).NcEntityType.ToString)
                    End Select

                Next
            Catch ex As Exception
                ' The button is re-enabled here as well as at the end, and WritingPossible now
                ' skips the write phase.
                MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WritingPossible = False
                ButNCProgramWrite.Enabled = True
            Finally
                PowerMILLFun.LockGraphics(False)
            End Try


            ' Swaps the initialisation progress handlers for the postprocessing ones. Those are
            ' removed again after the write, whether or not it ran.
            RemoveHandler RobotSimulationLibrary.Events.PostProcessingInitialisationStarted, AddressOf EventsActions.DisplayPostprocessingInitialisationStarted
            RemoveHandler RobotSimulationLibrary.Events.PostProcessingInitialisationInProgress, AddressOf EventsActions.DisplayPostprocessingInitialisationInProgress
            RemoveHandler RobotSimulationLibrary.Events.PostProcessingInitialisationFinished, AddressOf EventsActions.DisplayPostprocessingInitialisationFinished

            AddHandler RobotSimulationLibrary.Events.PostProcessingStarted, AddressOf EventsActions.DisplayPostprocessingStarted
            AddHandler RobotSimulationLibrary.Events.PostProcessingInProgress, AddressOf EventsActions.DisplayPostprocessingProgress
            AddHandler RobotSimulationLibrary.Events.PostProcessingFinished, AddressOf EventsActions.DisplayPostprocessingFinished

            '-----------------------------------------------------------------
            'Writing
            '-----------------------------------------------------------------
            If WritingPossible Then

                ' Add user parameters coming from the NcProgramInfos.xml file
                For Each oItem As ListViewItem In GlobalVariables.oPRIPost.ListParameters.Items
                    ' Each row of ListParameters sets the user parameter named by its first column
                    ' to the text of its second column.
                    GlobalVariables.Robot.PostProcessor.UserDefineParameters.Value(oItem.Text) = oItem.SubItems(1).Text
                Next

                ' Add User Parameters coming from PowerMILL informations
                Dim MyUserParamProj As New UserParameter("PowerMILL project name", "", False, "PowerMILL.ProjectName", GlobalVariables.Pmill.GetPowerMILLProjectName(), Nothing, "", "")
                ' Each host value is added under a key such as "PowerMILL.ProjectName". The second
                ' group below repeats the values under "PowerMill.*" keys, so either spelling can
                ' be used.
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamProj)
                Dim MyUserParamPath As New UserParameter("PowerMILL project path", "", False, "PowerMILL.ProjectPath", GlobalVariables.Pmill.GetPowerMILLProjectPath, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamPath)
                Dim MyUserParamVersion As New UserParameter("PowerMILL Version", "", False, "PowerMILL.Version", GlobalVariables.Pmill.VersionStr, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamVersion)
                Dim MyUserParamCodebase As New UserParameter("PowerMILL Codebase", "", False, "PowerMILL.Codebase", GlobalVariables.Pmill.Codebase.ToString, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamCodebase)

                ' Same but with a different name
                Dim MyUserParamProj2 As New UserParameter("PowerMill project name", "", False, "PowerMill.ProjectName", GlobalVariables.Pmill.GetPowerMILLProjectName(), Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamProj2)
                Dim MyUserParamPath2 As New UserParameter("PowerMill project path", "", False, "PowerMill.ProjectPath", GlobalVariables.Pmill.GetPowerMILLProjectPath, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamPath2)
                Dim MyUserParamVersion2 As New UserParameter("PowerMill Version", "", False, "PowerMill.Version", GlobalVariables.Pmill.VersionStr, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamVersion2)
                Dim MyUserParamCodebase2 As New UserParameter("PowerMill Codebase", "", False, "PowerMill.Codebase", GlobalVariables.Pmill.Codebase.ToString, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamCodebase2)

                ' Add User Parameters coming from the Robot Config
                Dim MyUserParamRobotCell As New UserParameter("Robot Cell configuration name", "", False, "Cell.Configuration.Name", GlobalVariables.oRobotCell.CboRobotSetup.Text, Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamRobotCell)
                ' The NoSpace variant replaces spaces with underscores, so "Cell A" gives
                ' "Cell_A".
                Dim MyUserParamRobotCellNoSpace As New UserParameter("Robot Cell configuration name", "", False, "Cell.Configuration.Name.NoSpace", GlobalVariables.oRobotCell.CboRobotSetup.Text.Replace(" ", "_"), Nothing, "", "")
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamRobotCellNoSpace)
                Dim MyUserParamOrig As UserParameter
                Dim MyUserParamOrigNoSpace As UserParameter
                ' Index 0 of the robot origin combo gives an empty origin name in both the plain
                ' and the NoSpace parameters. Any other index uses the combo text.
                If GlobalVariables.oRobotCell.CboRobotOrigin.SelectedIndex = 0 Then
                    MyUserParamOrig = New UserParameter("Robot Cell origin workplane name", "", False, "Cell.Origin.Name", "", Nothing, "", "")
                    MyUserParamOrigNoSpace = New UserParameter("Robot Cell origin workplane name", "", False, "Cell.Origin.Name.NoSpace", "", Nothing, "", "")
                Else
                    MyUserParamOrig = New UserParameter("Robot Cell origin workplane name", "", False, "Cell.Origin.Name", GlobalVariables.oRobotCell.CboRobotOrigin.Text, Nothing, "", "")
                    MyUserParamOrigNoSpace = New UserParameter("Robot Cell origin workplane name", "", False, "Cell.Origin.Name.NoSpace", GlobalVariables.oRobotCell.CboRobotOrigin.Text.Replace(" ", "_"), Nothing, "", "")
                End If
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamOrig)
                GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters.Add(MyUserParamOrigNoSpace)

                'Write program
                Dim oPostSettings As New RobotSimulationLibrary.PRIPostProcessor.Settings(TxtName.Text)
                ' The settings carry the folder, the ordered object list, the A2/A3 linked-motion
                ' flag and the plugin services and token that the postprocessor uses to reach the
                ' host.
                oPostSettings.Directory = OutputLibrary
                oPostSettings.NcObjectList = NcObjects
                oPostSettings.LinkedMotionA2A3 = GlobalVariables.Robot.Configuration.LinkedMotionA2A3
                oPostSettings.PowerMILLPluginServices = PowerMILLPlugIn.opServices
                oPostSettings.PowerMILLPluginToken = PowerMILLPlugIn.Token


                ' After a successful write, the output folder is opened through the shell. A
                ' failure to open it is ignored, because the files have already been written.
                If GlobalVariables.Robot.PostProcessor.WriteProgram(oPostSettings) Then

                    'Open folder
                    If Directory.Exists(OutputLibrary) Then
                        Try
                            Process.Start(OutputLibrary)
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' After a failed write, the progress label is reset.
                    LabProgress.Text = "..."
                End If
            End If

            'Events
            RemoveHandler RobotSimulationLibrary.Events.PostProcessingStarted, AddressOf EventsActions.DisplayPostprocessingStarted
            RemoveHandler RobotSimulationLibrary.Events.PostProcessingInProgress, AddressOf EventsActions.DisplayPostprocessingProgress
            RemoveHandler RobotSimulationLibrary.Events.PostProcessingFinished, AddressOf EventsActions.DisplayPostprocessingFinished


        Else
            ' When the checks failed, no handlers were attached, so only the label is reset.
            LabProgress.Text = "..."
            LabProgress.Refresh()
        End If

        ' Every path that reaches the end of the method re-enables the button, whether the write
        ' succeeded, failed or was cancelled.
        ButNCProgramWrite.Enabled = True

    End Sub


    ''' <summary>
    ''' Builds the NCTool for one entity from the source chosen by GetToolDefinitionTypeToAdd. It
    ''' throws when no tool can be obtained, and the caller's Catch block turns that into a message
    ''' and cancels the write. Otherwise it fills in the three-point calibration fields before
    ''' returning the tool.
    ''' </summary>
    Private Function GetToolDefinition(ByVal DatabaseType As RobotSimulationLibrary.Enumerators.ToolDatabaseType,
                                       ByVal NcToolpath As ncToolpath) As NCTool

        Dim NewTool As NCTool = Nothing

        Select Case DatabaseType
            ' The calibration tool length lookup is keyed by the entity's tool number.
            Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
                'Available only if a Tool Chanege Database file is provided.
                'In this case, let's look in the file.
                NewTool = GetNcToolFromCalibration_ToolLengthDatabase(NcToolpath.ToolNumber)

            Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength
                'Take the tool set using a Spindle calibration that represents the tool gauge length
                'The tool number will be 0
                'The tool name will be the toolpath name. So if the toolpath is a transition, the tool name will be the transition name.
                'This is needed when the spindle is calibrate using a different tool gauge length for each toolpath.
                NewTool = GetNcToolFromCalibration_ToolGaugeLength(NcToolpath)

            ' The tool database lookup is also keyed by the entity's tool number.
            Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.ToolDatabase
                'Get the tool in the PowerMILL tool database
                NewTool = GetNcToolFromToolDatabase(NcToolpath.ToolNumber)
            ' Only the tool number is taken from the entity. All other values are fixed, and they
            ' differ in a single argument when the tool data convention is OpalV0.
            Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler
                'The Tool Datas are not defined, therefore the transformation does not include the tool length
                If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.OpalV0 Then
                    'With this case, the tool data are defined in the reference system that is identical to 25 degrees BC (used with Opal with a milling spindle version 0)
                    NewTool = New NCTool("", NcToolpath.ToolNumber, 0, 0, 0, 1, 0, 0, 0, 0, 0)
                Else
                    NewTool = New NCTool("", NcToolpath.ToolNumber, 0, 0, 0, 0, 0, 0, 0, 0, 0)
                End If
            Case Else
                ' An unhandled database type gives no tool and ends in the generic exception
                ' below.
                NewTool = Nothing
        End Select

        If NewTool Is Nothing Then
            ' A missing gauge-length tool gets its own message naming the simulation. Other
            ' sources report the tool number instead.
            If DatabaseType = RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength Then
                Throw New Exception(Translate("Impossible to extract the PowerMill tool length to use with the spindle calibration. \nNo parent toolpath has been found for the simulation") & " '" & NcToolpath.RobSimFileName & "'")
            Else
                Throw New Exception("GetToolDefinition -> " & Translate("Tool definition cannot be calculated") & Environment.NewLine &
                                    Translate("Tool") & " " & CStr(NcToolpath.ToolNumber) & Environment.NewLine &
                                    Translate("Ensure tool lengths and numbers are correctly set in database"))
            End If
        End If


        ' Fixture offset and Fixture offset teach 
        NewTool.OffsetFor3PointsCalculation = GlobalVariables.oAppConfig.WorkplaneBy3PointsOffset
        ' The rotation matrix comes from the tool's own R1 to R4 under the current robot
        ' convention, together with the application-wide three-point offset.
        NewTool.RotationMatrixFor3PointsCalculation = Functions.GetMatrix3x3UsingCurrentRobotConvention(NewTool.R1, NewTool.R2, NewTool.R3, NewTool.R4)

        Return NewTool

    End Function

    ''' <summary>
    ''' Chooses the source of tool definitions, once per write. When the postprocessor does not add
    ''' tool definitions, RobotControler is returned. Either spindle calibration source falls back
    ''' to RobotControler, with a message, when no spindle calibration exists.
    ''' </summary>
    Private Function GetToolDefinitionTypeToAdd() As RobotSimulationLibrary.Enumerators.ToolDatabaseType

        If GlobalVariables.Robot.PostProcessor.AddToolDefinitions Then
            'Check the Database in use has values to provide.
            Select Case GlobalVariables.Robot.Configuration.ToolDatabaseType

                Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler
                    Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler

                Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
                    'The Tool Length database has no values
                    If GlobalVariables.Robot.Configuration.SpindleCalibrations(False).Count < 1 Then
                        MessageBox.Show(Translate("No Spindle calibration has been defined so tool definitions cannot be automatically calculated. Perform a spindle calibration and try again"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler
                    Else
                        Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
                    End If

                Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength
                    'The Tool Length database has no values
                    If GlobalVariables.Robot.Configuration.SpindleCalibrations(False).Count < 1 Then
                        MessageBox.Show(Translate("No Spindle calibration has been defined so tool definitions cannot be automatically calculated. Perform a spindle calibration and try again"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler
                    Else
                        Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength
                    End If

                Case RobotSimulationLibrary.Enumerators.ToolDatabaseType.ToolDatabase
                    Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.ToolDatabase
            End Select
        Else
            Return RobotSimulationLibrary.Enumerators.ToolDatabaseType.RobotControler
        End If

    End Function

    ''' <summary>
    ''' Keeps the workplane that is active in the host in step with the chosen origin, and marks a
    ''' non-empty NC program as changed. Nothing happens while the plugin is loading or when the
    ''' part origin is used as the output workplane.
    ''' </summary>
    Private Sub CboConvertPmillWkp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboOrigin.SelectedIndexChanged

        If GlobalVariables.IsPluginloading Then Exit Sub

        If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = False Then
            ' Without a project, the combo text is taken directly as a workplane name.
            If GlobalVariables.oPRIProject Is Nothing Then
                PowerMILLFun.ActivateWorkplane(CboOrigin.Text, False)
            Else
                If GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.PowerMILLWorkplane Then
                    PowerMILLFun.ActivateWorkplane(CboOrigin.Text, False)
                ElseIf GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.SingleFixtureOffset Then
                    ' For a single fixture offset, the combo index maps to fixture offset index +
                    ' 1, and that offset's workplane is activated.
                    PowerMILLFun.ActivateWorkplane(GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(CboOrigin.SelectedIndex + 1).Workplane, False)
                End If
            End If


            ' The program is only marked as changed when the panel holds at least one entity.
            If FlowLayoutPanelNC.Controls.Count > 0 Then
                PowerMILLProject.NcProgramHasChanged = True
            End If
        End If

    End Sub


End Class
