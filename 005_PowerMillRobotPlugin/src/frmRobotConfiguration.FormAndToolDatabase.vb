' Drives the robot configuration dialog. On load it labels the tool database's rotation columns
' from the robot's tool data convention, enables axis controls only for joints the robot has,
' fills the kinematic and manufacturer lists, then calls LoadConfiguration and reloads the
' postprocessor list. Saving validates the fields and calls SaveConfiguration; only if that
' succeeds does it close the form and push the result to the PRI post form, either by reimporting
' the machine tool or by updating the NC program. The tool database is a ListView of fixed
' numbered slots edited in place through TxtOverlay, with selCol recording the edited column and
' SetColor graying empty slots. Load disables the robot cell's configuration button, and
' FormClosed enables it again and clears GlobalVariables.oRobotConfiguration.
Imports RobotSimulationLibrary

Partial Friend Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. The postprocessor list is loaded last, after IsFormLoading is
    ''' cleared, from whatever manufacturer and kinematic values the combos hold at that point.
    ''' </summary>
    Private Sub frmRobotConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set before any control is filled; it is cleared only after LoadConfiguration, near the
        ' end of this method.
        IsFormLoading = True


        SetTabControlVisibleRegion()

        TranslateMe()


        ' The column headers follow the robot's tool data convention. HeadHead names three
        ' rotations and hides ColR4 by giving it width 0, HeadHeadHead shows all four, and any
        ' other convention falls back to R1, R2 and R3 with ColR4 hidden. ResetTool uses the same
        ' HeadHeadHead test to pick the default for column 5.
        If GlobalVariables.Robot.ToolDataConventionType = Enumerators.RotaryConventionType.HeadHead Then

            ColR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.R1)
            ColR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.A21)
            ColR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.A22)
            'When the tool data convention is fixed at (A1, A21 and A22 or A1,A2 and A3) in the machine file, column for R4 should not be visible in the databases
            ColR4.Text = Translations.Translate("Not used")
            ColR4.Width = 0  'colR4 column not visible

        ElseIf GlobalVariables.Robot.ToolDataConventionType = Enumerators.RotaryConventionType.HeadHeadHead Then

            ' Four rotations are used here, so ColR4 keeps its designer width.
            ColR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.A31)
            ColR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.A21)
            ColR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.A12)
            ColR4.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.A11)

        Else
            'undefined
            ColR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.R1)
            ColR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.R2)
            ColR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Enumerators.Rotations.R3)
            ColR4.Text = Translations.Translate("Not used")
            ColR4.Width = 0  'colR4 column not visible

        End If

        ' Selecting the node raises TreeViewOptions.AfterSelect, which switches TabControlMain to
        ' the tab with the same index, so the General tab is shown first.
        TreeViewOptions.SelectedNode = TreeViewOptions.Nodes("NodeGeneral")

        'Deactivate robot configuration dialog box
        GlobalVariables.oRobotCell.ButRobotConfiguration.Enabled = False

        ' Each external axis checkbox and home field is enabled only when the robot reports that
        ' joint as existing, so fields for joints the robot lacks stay disabled.
        If Not GlobalVariables.Robot Is Nothing Then

            'Modulo
            ChkModuloE1.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E1).Exists
            ChkModuloE2.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E2).Exists
            ChkModuloE3.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E3).Exists
            ChkModuloE4.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E4).Exists
            ChkModuloE5.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E5).Exists
            ChkModuloE6.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E6).Exists

            ChkModuloE7.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E7).Exists
            ChkModuloE8.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E8).Exists
            ChkModuloE9.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E9).Exists
            ChkModuloE10.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E10).Exists
            ChkModuloE11.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E11).Exists
            ChkModuloE12.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E12).Exists


            'Modulate between toolpath with same tool
            ChkModulateBetweenToolpathWithSameTool.Enabled = GlobalVariables.Robot.HasExternalAxes

            'ControlledAxis
            ChkIsControlledAxisE1.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E1).Exists
            ChkIsControlledAxisE2.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E2).Exists
            ChkIsControlledAxisE3.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E3).Exists
            ChkIsControlledAxisE4.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E4).Exists
            ChkIsControlledAxisE5.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E5).Exists
            ChkIsControlledAxisE6.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E6).Exists

            ChkIsControlledAxisE7.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E7).Exists
            ChkIsControlledAxisE8.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E8).Exists
            ChkIsControlledAxisE9.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E9).Exists
            ChkIsControlledAxisE10.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E10).Exists
            ChkIsControlledAxisE11.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E11).Exists
            ChkIsControlledAxisE12.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E12).Exists

            ' Home fields cover the main joints A1 to A6 as well as E1 to E12, each gated by the
            ' same Exists test.
            TxtHomeA1.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.A1).Exists
            TxtHomeA2.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.A2).Exists
            TxtHomeA3.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.A3).Exists
            TxtHomeA4.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.A4).Exists
            TxtHomeA5.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.A5).Exists
            TxtHomeA6.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.A6).Exists

            TxtHomeE1.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E1).Exists
            TxtHomeE2.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E2).Exists
            TxtHomeE3.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E3).Exists
            TxtHomeE4.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E4).Exists
            TxtHomeE5.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E5).Exists
            TxtHomeE6.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E6).Exists
            TxtHomeE7.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E7).Exists
            TxtHomeE8.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E8).Exists
            TxtHomeE9.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E9).Exists
            TxtHomeE10.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E10).Exists
            TxtHomeE11.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E11).Exists
            TxtHomeE12.Enabled = GlobalVariables.Robot.Axis(Enumerators.Joint.E12).Exists

        End If

        ' While GlobalVariables.oFixtureOffsetDatabase is set, the button for displaying it from
        ' this form stays disabled.
        If GlobalVariables.oFixtureOffsetDatabase IsNot Nothing Then
            ButDisplayFixtureOffsetDatabase.Enabled = False
        End If

        ' Control the visibility of the tool change frame indication
        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
            ' When the robot holds the part, the tool change box is disabled.
            BoxToolChange.Enabled = False
        End If

        'Load items in the kinematic selector in the robot configuration form (part on table or part on robot)
        CboKinematic.Items.Clear()
        ' Item order matters. Index 0 means the part is on the table and index 1 means the part is
        ' on the robot, and every SelectedIndex test in this form maps 0 to PartPosition.Table and
        ' anything else to PartPosition.Head.
        CboKinematic.Items.Add(Translations.Translate("The robot holds the end effector") & " | " & Translations.Translate("The part is on the table"))
        CboKinematic.Items.Add(Translations.Translate("The robot holds the part") & " | " & Translations.Translate("The end effector is on the table"))

        '  Load available robot manufacturer list in the robot configuration 
        CboManufacturer.Items.Clear()
        ' Enum member names are added as plain text and later turned back into a manufacturer by
        ' GetRobotManufacturerFromName(CboManufacturer.Text). PANASONIC and REIS appear only when
        ' their preview flags are True; every other member is listed unconditionally.
        For Each strName In System.Enum.GetNames(GetType(RobotSimulation.emunRobotManufacturer))
            Select Case strName
                Case "PANASONIC"
                    '" Hide Panasonic robots in the preview release"
                    If GlobalVariables.oPrewiew_PANASONIC_ROBOT = True Then
                        CboManufacturer.Items.Add(strName)
                    End If

                Case "REIS"
                    If GlobalVariables.oPrewiew_REIS_ROBOT = True Then
                        CboManufacturer.Items.Add(strName)
                    End If

                Case Else
                    CboManufacturer.Items.Add(strName)

            End Select
        Next

        'Tool database tab
        If GlobalVariables.oToolCalibration Is Nothing Then
            'Enable "Add tool from tool calibration button"
            If GlobalVariables.Robot.Configuration.SpindleCalibrations(False).Count > 0 Then
                ' The button is enabled only when no tool calibration form is open and the
                ' configuration has at least one spindle calibration; with an open form it stays
                ' disabled whatever the count.
                ButToolAddFromToolCalibration.Enabled = True
            Else
                ButToolAddFromToolCalibration.Enabled = False
            End If
        Else
            ButToolAddFromToolCalibration.Enabled = False
        End If

        ' LoadConfiguration runs while IsFormLoading is still True.
        LoadConfiguration()

        IsFormLoading = False

        ' The postprocessor list depends on manufacturer, kinematic choice, external axis count
        ' and controlled external axis count. The same block is repeated in the CboKinematic and
        ' CboManufacturer change handlers, so the list is rebuilt whenever either combo changes.
        Dim oRobotManufacturer = RobotSimulationLibrary.RobotSimulation.GetRobotManufacturerFromName(CboManufacturer.Text)
        If CboKinematic.SelectedIndex = 0 Then
            LoadAvailabelListOfPostProcessors(oRobotManufacturer, Enumerators.PartPosition.Table, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        Else
            LoadAvailabelListOfPostProcessors(oRobotManufacturer, Enumerators.PartPosition.Head, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        End If

    End Sub

    ''' <summary>
    ''' Fields are validated before SaveConfiguration is called. If SaveConfiguration returns False
    ''' the form stays open and none of the follow-up steps run; the steps after Close read only
    ''' global objects, not this form's controls.
    ''' </summary>
    Private Sub ButSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSave.Click

        Functions.ValidateAllEvaluatedFields(Me)

        'Save changes
        If SaveConfiguration() Then
            ' Close the form
            Me.Close()

            ' Enable the button "fixture offset definition
            If GlobalVariables.oFixtureOffsetDatabase IsNot Nothing Then
                ' Passes the postprocessor's AddFixtureOffsetDefinitions setting on to the open
                ' fixture offset database.
                GlobalVariables.oFixtureOffsetDatabase.EnableFixtureOffsetDefinitions(GlobalVariables.Robot.PostProcessor.AddFixtureOffsetDefinitions)
            End If

            'Update output workplane list
            GlobalVariables.oPRIPost.RefreshOutputWorkplaneList()

            'Enable origin of the project
            If GlobalVariables.Robot.PostProcessor.MultiaxisCoordinateTransform.IsEnabled Then
                ' With the multiaxis coordinate transform enabled, the part origin is forced as
                ' the output workplane. The PRI post form's origin combo and fixture offset button
                ' are locked, and its origin text is copied from the robot cell's robot origin
                ' combo.
                GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = True
                GlobalVariables.oPRIPost.CboOrigin.Enabled = False
                GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase.Enabled = False
                'Output workplane must be in a robot frame
                GlobalVariables.oPRIPost.CboOrigin.Text = GlobalVariables.oRobotCell.CboRobotOrigin.Text
            End If

            ' Refresh the PRI and current trace position
            Functions.RefreshPRIwithCurrentPosition(PowerMILLProject.CurrentRobotPosition(False))

            ' A change that needs the robot reloaded reimports the machine tool from the current
            ' MTD file path with an empty machine tool name; otherwise only the NC program is
            ' updated. The simulation solver is set afterwards in both cases.
            If GlobalVariables.RobotConfigurationChangeNeedsRobotReloading Then
                Dim sMTDFilePath As String = GlobalVariables.Robot.MTDFile.MTDFilePath
                'Reimport machine tool
                Dim sMachineToolName = "" 'Import without specifiying the machine tool
                PowerMILLFun.ImportMachineTool(sMTDFilePath, sMachineToolName)
            Else
                GlobalVariables.oPRIPost.UpdateNCProgram(True, True)
            End If

            PowerMILLFun.SetSimulationSolver(GlobalVariables.Robot.Configuration.Solver)

        End If

    End Sub

    ''' <summary>
    ''' Undoes the load-time disabling of the robot cell's configuration button and drops the global
    ''' reference. This runs for both Save and Cancel, since both end in Close.
    ''' </summary>
    Private Sub frmRobotConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Reactivate robot configuration dialog box
        GlobalVariables.oRobotCell.ButRobotConfiguration.Enabled = True

        GlobalVariables.oRobotConfiguration = Nothing

    End Sub

    ''' <summary>
    ''' Uses the same node-to-tab mapping as AfterSelect, for callers outside this form;
    ''' TreeViewOptions must have a selected node.
    ''' </summary>
    Friend Sub Do_DisplaySelectedNodeIndex()
        TabControlMain.SelectedIndex = TreeViewOptions.SelectedNode.Index
    End Sub

    ''' <summary>
    ''' Tab pages must stay in the same order as the tree's sibling nodes, because the node's Index
    ''' is used directly as the tab index.
    ''' </summary>
    Private Sub TreeViewOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewOptions.AfterSelect
        TabControlMain.SelectedIndex = e.Node.Index
    End Sub

    ''' <summary>
    ''' Automatic rotation disables the three manual world rotation fields; unchecking enables them
    ''' again.
    ''' </summary>
    Private Sub ChkWorkplaneAutoRotWorld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkWorkplaneAutoRotWorld.CheckedChanged

        TxtWorkplaneR1World.Enabled = Not ChkWorkplaneAutoRotWorld.Checked
        TxtWorkplaneR2World.Enabled = Not ChkWorkplaneAutoRotWorld.Checked
        TxtWorkplaneR3World.Enabled = Not ChkWorkplaneAutoRotWorld.Checked

    End Sub

    ''' <summary>
    ''' Same rule for the axis 6 rotation fields.
    ''' </summary>
    Private Sub ChkWorkplaneAutoRotAxis6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkWorkplaneAutoRotAxis6.CheckedChanged

        TxtWorkplaneR1Axis6.Enabled = Not ChkWorkplaneAutoRotAxis6.Checked
        TxtWorkplaneR2Axis6.Enabled = Not ChkWorkplaneAutoRotAxis6.Checked
        TxtWorkplaneR3Axis6.Enabled = Not ChkWorkplaneAutoRotAxis6.Checked

    End Sub

    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCancel.Click

        'Cancel changes
        Me.Close()

    End Sub

    ''' <summary>
    ''' Using the default calibration disables all eighteen calibration fields, A1 to A6 and E1 to
    ''' E12, and unchecking enables them again.
    ''' </summary>
    Private Sub ChkCalibrationUseDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCalibrationUseDefault.CheckedChanged

        TxtCalibrationA1.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationA2.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationA3.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationA4.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationA5.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationA6.Enabled = Not ChkCalibrationUseDefault.Checked

        TxtCalibrationE1.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE2.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE3.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE4.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE5.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE6.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE7.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE8.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE9.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE10.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE11.Enabled = Not ChkCalibrationUseDefault.Checked
        TxtCalibrationE12.Enabled = Not ChkCalibrationUseDefault.Checked

    End Sub

    Private Sub TabPageGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPageGeneral.Click

    End Sub

    ''' <summary>
    ''' The picture and the postprocessor list both follow the kinematic choice. Index 0 shows the
    ''' part-on-table picture and loads postprocessors for PartPosition.Table; any other index uses
    ''' the part-on-robot picture and Head.
    ''' </summary>
    Private Sub CboKinematic_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboKinematic.SelectedIndexChanged

        'Display the kinematic picture 
        If CboKinematic.SelectedIndex = 0 Then
            PicRobotKinematic.Image = My.Resources.resPictures.PartOnTable
        Else
            PicRobotKinematic.Image = My.Resources.resPictures.PartOnRobot
        End If


        Dim oRobotManufacturer = RobotSimulationLibrary.RobotSimulation.GetRobotManufacturerFromName(CboManufacturer.Text)
        If CboKinematic.SelectedIndex = 0 Then
            LoadAvailabelListOfPostProcessors(oRobotManufacturer, Enumerators.PartPosition.Table, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        Else
            LoadAvailabelListOfPostProcessors(oRobotManufacturer, Enumerators.PartPosition.Head, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the whole sequence with the chosen .RobSim file from the transitions library. Lines
    ''' whose trimmed text starts with "(" are skipped. Every other line is parsed into a
    ''' PowerMILLSimuPoint, and only its JointPositions text is kept in the list;
    ''' ListToolChangeSequence_SelectedIndexChanged parses that text back into a point.
    ''' </summary>
    Private Sub ButToolChangeSequenceLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolChangeSequenceLoad.Click

        Dim frmdlg As New frmGetFileOpen(GlobalVariables.oAppConfig.LibraryOfTransitions, "*.RobSim", False, Nothing)
        If frmdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The list is cleared only after the dialog returns OK, so cancelling keeps the
            ' current sequence.
            Me.ListToolChangeSequence.Items.Clear()
            Dim strProjectsFullPath As String = frmdlg.FileName
            Using objFileReader As New System.IO.StreamReader(strProjectsFullPath)
            Dim strReadLine As String = ""
            Do While objFileReader.Peek() <> -1
                strReadLine = objFileReader.ReadLine
                If Not strReadLine.Trim.StartsWith("(") Then    'Do not load commented lines
                    Dim oRobotPosition As New RobotSimulationLibrary.PowerMILLSimuPoint(strReadLine, Nothing, Nothing, False)
                    Me.ListToolChangeSequence.Items.Add(oRobotPosition.JointPositions())
                End If
            Loop
            objFileReader.Close()
            End Using
        End If

    End Sub

    Private Sub ButToolChangeSequenceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolChangeSequenceDelete.Click

        ' Nothing is asked when the list is already empty. The confirmation defaults to No through
        ' Button2.
        If ListToolChangeSequence.Items.Count >= 1 Then
            If MessageBox.Show(Translations.Translate("This action will delete the tool change sequence") & vbNewLine & vbNewLine & Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                ListToolChangeSequence.Items.Clear()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Selecting a single entry jogs the robot to that joint position in joint mode, rebuilding the
    ''' point from the item's text; a multiple selection does nothing.
    ''' </summary>
    Private Sub ListToolChangeSequence_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolChangeSequence.SelectedIndexChanged

        If ListToolChangeSequence.SelectedItems.Count = 1 Then
            Dim oData As New RobotSimulationLibrary.PowerMILLSimuPoint(ListToolChangeSequence.SelectedItem.ToString, Nothing, Nothing, False)
            PowerMILLFun.GoToPowerMILLPoint(oData, Enumerators.JogType.Joint)
        End If

    End Sub

    ''' <summary>
    ''' Opens TxtOverlay over the double-clicked cell of the selected tool row. The loop finds the
    ''' column under the pointer and its width. Sub-item 0's Bounds spans the whole row in a
    ''' ListView, so for column 0 the test uses the left edge of column 1 instead. Example: column 1
    ''' spans x 120 to 200 and the click is at x 150. X 0 fails because 150 &gt; 120, and X 1 passes
    ''' because 120 &lt;= 150 &lt;= 200, giving X = 1 and Width = 80.
    ''' </summary>
    Private Sub ListToolDatabase_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListToolDatabase.MouseDoubleClick

        If ListToolDatabase.SelectedItems.Count = 1 Then
            Dim oListViewItem As ListViewHitTestInfo = ListToolDatabase.HitTest(e.X, e.Y)
            Dim X As Integer
            Dim Width As Integer

            For X = 0 To oListViewItem.Item.SubItems.Count - 1
                If oListViewItem.Item.SubItems(X).Bounds.Left <= e.X Then
                    If X = 0 And oListViewItem.Item.SubItems.Count > 1 Then
                        If e.X <= oListViewItem.Item.SubItems(1).Bounds.Left Then
                            Width = oListViewItem.Item.SubItems(1).Bounds.Left
                            Exit For
                        End If
                    Else
                        If e.X <= oListViewItem.Item.SubItems(X).Bounds.Right Then
                            Width = oListViewItem.Item.SubItems(X).Bounds.Width
                            Exit For
                        End If
                    End If
                End If
            Next

            ' Column 0, the tool number, is never edited, and X equal to the sub-item count means
            ' the loop found no column.
            If X <> 0 AndAlso X < oListViewItem.Item.SubItems.Count Then
                ' selCol is the column that ValidateEditedField writes back to.
                selCol = X
                selItem = oListViewItem.Item

                ' The overlay is positioned in the form's coordinates, so the ListView's own
                ' position is added to the hit sub-item's bounds; the extra 3 pixels shift it
                ' right.
                TxtOverlay.Left = ListToolDatabase.Left + oListViewItem.SubItem.Bounds.Left + 3
                TxtOverlay.Top = ListToolDatabase.Top + oListViewItem.SubItem.Bounds.Top
                TxtOverlay.Width = Width
                TxtOverlay.Text = oListViewItem.SubItem.Text
                TxtOverlay.Visible = True

                ' Column 1 holds the tool name, so free text with spaces is allowed; the other
                ' columns accept numbers only.
                If X = 1 Then
                    TxtOverlay.IsNumericalOnly = False
                    TxtOverlay.AllowSpace = True
                Else
                    TxtOverlay.IsNumericalOnly = True
                    TxtOverlay.AllowSpace = False
                End If

                TxtOverlay.Focus()
                TxtOverlay.SelectAll()
            End If
        End If

    End Sub

    Private Sub ListToolDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolDatabase.SelectedIndexChanged

        ' Deleting needs exactly one selected row. Changing the selection also hides the overlay,
        ' discarding an edit that was not confirmed with Enter.
        If ListToolDatabase.SelectedItems.Count = 1 Then
            ButToolDelete.Enabled = True
        Else
            ButToolDelete.Enabled = False
        End If
        TxtOverlay.Visible = False

    End Sub

    Private Sub TextBoxOverlay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOverlay.KeyDown

        ' Enter commits the overlay text to the cell; Escape hides it and leaves the cell
        ' unchanged.
        If e.KeyCode = Keys.Return Then 'Enter
            ValidateEditedField()
        ElseIf e.KeyCode = Keys.Escape Then 'Esc
            TxtOverlay.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the overlay text into column selCol of the selected row. SetColor runs first and
    ''' turns the row's value cells black, so the edited cell can then be set red to mark it as
    ''' changed. In the reverse order, the red would be overwritten for columns 2 to 10.
    ''' </summary>
    Private Sub ValidateEditedField()

        If ListToolDatabase.SelectedItems.Count = 1 Then
            SetColor(Enums.EnableState.Enabled, ListToolDatabase.SelectedItems.Item(0).Index)

            ListToolDatabase.SelectedItems.Item(0).SubItems(selCol).Text = TxtOverlay.Text
            ListToolDatabase.SelectedItems.Item(0).SubItems(selCol).ForeColor = Drawing.Color.Red

            TxtOverlay.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Tool rows are fixed slots, so deleting resets the selected slot instead of removing it.
    ''' ResetTool takes a 1-based tool number, hence Index + 1.
    ''' ListToolDatabase_SelectedIndexChanged enables this button only when exactly one row is
    ''' selected.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolDelete.Click

        'Confirmation message to delete the tool
        If MessageBox.Show(Translations.Translate("This action will reset the tool") & " " & ListToolDatabase.SelectedItems.Item(0).Text & vbNewLine & vbNewLine & Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ResetTool(ListToolDatabase.SelectedItems.Item(0).Index + 1)
        End If

    End Sub

    Private Sub ButToolAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolAdd.Click
        'Add a new tool

        If ListToolDatabase.SelectedItems.Count = 0 Then Exit Sub
        ' Fills the selected slot with a default name and zero values. Because the name is not
        ' blank, AddNewTool colors the value cells black, and the item's own ForeColor is then set
        ' red.
        Dim newTool = AddNewTool(Translations.Translate("New tool"), ListToolDatabase.SelectedItems.Item(0).Index + 1, 0, 0, 0, 0, 0, 0, 0, 0, 0)
        newTool.ForeColor = Drawing.Color.Red

    End Sub

    ''' <summary>
    ''' Clears the slot for the 1-based ToolNumber, so tool 1 is row 0. The name becomes empty,
    ''' every value becomes 0 (column 5 may become 1 as below), and the row is grayed.
    ''' </summary>
    Public Sub ResetTool(ByVal ToolNumber As Integer)

        Dim oItem As System.Windows.Forms.ListViewItem

        oItem = ListToolDatabase.Items(ToolNumber - 1)
        oItem.SubItems(1).Text = ""
        oItem.SubItems(2).Text = "0"
        oItem.SubItems(3).Text = "0"
        oItem.SubItems(4).Text = "0"
        If GlobalVariables.Robot.ToolDataConventionType = Enumerators.RotaryConventionType.HeadHeadHead Then
            oItem.SubItems(5).Text = "1"                            'A1 = 1 for a tool defined with head convention.
        Else
            oItem.SubItems(5).Text = "0"
        End If

        oItem.SubItems(6).Text = "0"
        oItem.SubItems(7).Text = "0"
        oItem.SubItems(8).Text = "0"

        'Length 
        If oItem.SubItems.Count > 9 Then
            ' Length and diameter are written only when the row has those columns, so rows with
            ' nine sub-items are also handled.
            oItem.SubItems(9).Text = "0"
        End If

        'Diameter 
        If oItem.SubItems.Count > 10 Then
            oItem.SubItems(10).Text = "0"
        End If


        ' An empty slot is shown in light gray.
        SetColor(Enums.EnableState.Disabled, oItem.Index)

    End Sub
    ' ToolNumber starts at 1 (excluding 0)
    Public Function AddNewTool(ByVal Name As String, _
    ByVal ToolNumber As Integer, _
    ByVal X As Double, _
    ByVal Y As Double, _
    ByVal Z As Double, _
    ByVal R1 As Double, _
    ByVal R2 As Double, _
    ByVal R3 As Double, _
    ByVal R4 As Double, _
    ByVal Diameter As Double, _
    ByVal Length As Double) As System.Windows.Forms.ListViewItem

        ' Overwrites the row at ToolNumber - 1, so ToolNumber must be between 1 and the row count.
        ' Diameter comes before Length in the parameter list, but Length goes to column 9 and
        ' Diameter to column 10. For example, AddNewTool("T", 3, ..., Diameter:=10, Length:=50)
        ' writes "50" then "10" into the third row.
        Dim oItem As System.Windows.Forms.ListViewItem

        oItem = ListToolDatabase.Items(ToolNumber - 1)
        oItem.SubItems(1).Text = Name
        ' Values are formatted with Double.ToString, which uses the current culture's decimal
        ' separator.
        oItem.SubItems(2).Text = X.ToString()
        oItem.SubItems(3).Text = Y.ToString()
        oItem.SubItems(4).Text = Z.ToString()
        oItem.SubItems(5).Text = R1.ToString()
        oItem.SubItems(6).Text = R2.ToString()
        oItem.SubItems(7).Text = R3.ToString()
        oItem.SubItems(8).Text = R4.ToString()

        'Length
        If oItem.SubItems.Count > 9 Then
            oItem.SubItems(9).Text = Length.ToString
        End If

        'Diameter
        If oItem.SubItems.Count > 10 Then
            oItem.SubItems(10).Text = Diameter.ToString
        End If


        ' A blank or whitespace-only name marks the slot as empty and grays it; any other name
        ' shows the values in black.
        If Name.Trim = "" Then
            SetColor(Enums.EnableState.Disabled, oItem.Index)
        Else
            SetColor(Enums.EnableState.Enabled, oItem.Index)
        End If

        Return oItem

    End Function

    ''' <summary>
    ''' Colors value columns 2 to 8, plus 9 and 10 when present, black for Enabled or light gray for
    ''' Disabled; columns 0 and 1 keep their colors. ItemIndex is 0-based, unlike the ToolNumber
    ''' used by ResetTool and AddNewTool.
    ''' </summary>
    Private Sub SetColor(ByVal Type As Enums.EnableState, ByVal ItemIndex As Integer)

        ' With this left on, the ListView draws every sub-item in the item's style, and the
        ' per-cell colors set below would not show.
        ListToolDatabase.Items(ItemIndex).UseItemStyleForSubItems = False

        Select Case Type

            Case Enums.EnableState.Enabled
                ListToolDatabase.Items(ItemIndex).SubItems(2).ForeColor = Drawing.Color.Black
                ListToolDatabase.Items(ItemIndex).SubItems(3).ForeColor = Drawing.Color.Black
                ListToolDatabase.Items(ItemIndex).SubItems(4).ForeColor = Drawing.Color.Black
                ListToolDatabase.Items(ItemIndex).SubItems(5).ForeColor = Drawing.Color.Black
                ListToolDatabase.Items(ItemIndex).SubItems(6).ForeColor = Drawing.Color.Black
                ListToolDatabase.Items(ItemIndex).SubItems(7).ForeColor = Drawing.Color.Black
                ListToolDatabase.Items(ItemIndex).SubItems(8).ForeColor = Drawing.Color.Black

                'Length 
                If ListToolDatabase.Items(ItemIndex).SubItems.Count > 9 Then
                    ListToolDatabase.Items(ItemIndex).SubItems(9).ForeColor = Drawing.Color.Black
                End If

                'Diameter 
                If ListToolDatabase.Items(ItemIndex).SubItems.Count > 10 Then
                    ListToolDatabase.Items(ItemIndex).SubItems(10).ForeColor = Drawing.Color.Black
                End If

            Case Enums.EnableState.Disabled
                ListToolDatabase.Items(ItemIndex).SubItems(2).ForeColor = Drawing.Color.LightGray
                ListToolDatabase.Items(ItemIndex).SubItems(3).ForeColor = Drawing.Color.LightGray
                ListToolDatabase.Items(ItemIndex).SubItems(4).ForeColor = Drawing.Color.LightGray
                ListToolDatabase.Items(ItemIndex).SubItems(5).ForeColor = Drawing.Color.LightGray
                ListToolDatabase.Items(ItemIndex).SubItems(6).ForeColor = Drawing.Color.LightGray
                ListToolDatabase.Items(ItemIndex).SubItems(7).ForeColor = Drawing.Color.LightGray
                ListToolDatabase.Items(ItemIndex).SubItems(8).ForeColor = Drawing.Color.LightGray

                'Length 
                If ListToolDatabase.Items(ItemIndex).SubItems.Count > 9 Then
                    ListToolDatabase.Items(ItemIndex).SubItems(9).ForeColor = Drawing.Color.LightGray
                End If

                'Diameter 
                If ListToolDatabase.Items(ItemIndex).SubItems.Count > 10 Then
                    ListToolDatabase.Items(ItemIndex).SubItems(10).ForeColor = Drawing.Color.LightGray
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Resize and ResizeEnd both run the same region update, so the tab control follows the form
    ''' during and after a resize.
    ''' </summary>
    Private Sub frmRobotConfiguration_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        SetTabControlVisibleRegion()

    End Sub

    Private Sub frmRobotConfiguration_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        SetTabControlVisibleRegion()

    End Sub

    Private Sub RadToolFromDatabase_CheckedChanged(sender As Object, e As EventArgs) Handles RadToolFromDatabase.CheckedChanged

        ' The tool database group is usable only while the database option is chosen.
        GrpToolDatabase.Enabled = RadToolFromDatabase.Checked

    End Sub

    Private Sub ButToolAddFromToolcalibration_Click(sender As Object, e As EventArgs) Handles ButToolAddFromToolCalibration.Click

        ' Opens the tool calibration form in its ToolDatabase mode.
        PublicFunctions.DisplayToolCalibrationForm(frmToolCalibration.enumType.ToolDatabase)

    End Sub

    Private Sub ButToolAddFromWorkplaneCalculator_Click(sender As Object, e As EventArgs) Handles ButToolAddFromWorkplaneCalculator.Click

        ' Opens the workplane calculator in its ToolDatabase mode.
        PublicFunctions.DisplayRobotWorkplaneCalculator(frmWorkplaneCalculation.enumType.ToolDatabase)

    End Sub


    ''' <summary>
    ''' The manufacturer's postprocessor compatibility decides the kinematic choice. A table-only or
    ''' robot-only manufacturer forces index 0 or 1 and locks the combo, while one supporting both
    ''' unlocks it and keeps the current index. Any other compatibility value leaves the combo as it
    ''' is.
    ''' </summary>
    Private Sub CboManufacturer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboManufacturer.SelectedIndexChanged

        Dim oRobotManufacturer = RobotSimulation.GetRobotManufacturerFromName(CboManufacturer.Text)

        Select Case GlobalVariables.Robot.PostprocessorCompatibility(oRobotManufacturer)

            Case RobotSimulationLibrary.Enumerators.ConfigurationCompatibility.PartOnTable_Only
                CboKinematic.SelectedIndex = 0
                CboKinematic.Enabled = False

            Case RobotSimulationLibrary.Enumerators.ConfigurationCompatibility.PartOnRobot_Only
                CboKinematic.SelectedIndex = 1
                CboKinematic.Enabled = False

            Case RobotSimulationLibrary.Enumerators.ConfigurationCompatibility.PartOnRobotAndOnTable
                CboKinematic.Enabled = True

        End Select

        'No events occure on a combo when change SelectedItem. SelectedIndexChanged should be put here to evaluate trigger the graphic update when combos changes
        If CboKinematic.SelectedIndex = 0 Then
            LoadAvailabelListOfPostProcessors(oRobotManufacturer, Enumerators.PartPosition.Table, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        Else
            LoadAvailabelListOfPostProcessors(oRobotManufacturer, Enumerators.PartPosition.Head, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        End If


    End Sub

End Class
