' Lets the robot configuration form choose a postprocessor, show its notes, open it or make an
' editable copy, and set up fixture-offset coordinate systems, test workplanes and home positions.
' The postprocessor list is the union of two dictionaries from PRIPostProcessorLibrary: one built
' for the robot's full external-axis count and one for the controlled-axis count.
' GetPostProcessorPathFromPostprocessorName turns the combo text back into a file path through the
' same two lookups, and every action that needs the file goes through it. Selecting an entry loads
' the file and enables or disables the fixture-offset controls, and each of those has a twin
' control (name ending in 2) that mirror handlers keep in step. The workplane test buttons send a
' joint position to PowerMILL and then create the workplane.
Imports System.IO
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.RobotSimulation

Partial Friend Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

#Region "Postprocessor Selection"

    ''' <summary>
    ''' Rebuilds the postprocessor combo for a maker and part position, then selects an entry. Both
    ''' axis counts are passed in so the caller decides them; OpenPostprocessor passes the robot's
    ''' global settings.
    ''' </summary>
    Private Sub LoadAvailabelListOfPostProcessors(ByVal RobotManufacturer As emunRobotManufacturer, ByVal PartPosition As RobotSimulationLibrary.Enumerators.PartPosition, ByVal NumberOfExternalAxis As Integer, ByVal NumberOfExternalAxisControlled As Integer)

        ' While the form is loading the combo is left untouched, so this must be called again once
        ' loading ends for the list to fill.
        If IsFormLoading = True Then Return

        ' Stays disabled unless an entry ends up selected below, so the button is only live when
        ' there is something to open.
        Me.ButEditPostprocessor.Enabled = False

        Dim RobotPostprocessors As Dictionary(Of String, String)
        Dim ControlledPostprocessors As Dictionary(Of String, String)
        Dim CurPostProcessor As String

        RobotPostprocessors = New Dictionary(Of String, String)
        ControlledPostprocessors = New Dictionary(Of String, String)

        'Clear the combo box
        CboPostprocessor.Items.Clear()
        RobotPostprocessors.Clear()

        'Fill the list with robot postprocessors
        RobotPostprocessors = PRIPostProcessorLibrary.GetPostProcessorDictionary(RobotManufacturer, PartPosition, NumberOfExternalAxis)

        'Fill the list with controlled robot postprocessors
        ControlledPostprocessors = PRIPostProcessorLibrary.GetPostProcessorDictionary(RobotManufacturer, PartPosition, NumberOfExternalAxisControlled)

        ' Entries for the full axis count come first, in dictionary order.
        For Each CurPostProcessor In RobotPostprocessors.Keys
            CboPostprocessor.Items.Add(CurPostProcessor)
        Next

        ' Controlled-axis entries are appended only when the name is not already listed. For
        ' example, full {A, B} and controlled {B, C} give A, B, C.
        For Each CurPostProcessor In ControlledPostprocessors.Keys
            If (CboPostprocessor.Items.Contains(CurPostProcessor) = False) Then
                CboPostprocessor.Items.Add(CurPostProcessor)
            End If
        Next

        'Select the configured postprocessor or the first item
        If CboPostprocessor.Items.Contains(GlobalVariables.Robot.Configuration.PostProcessorName) Then
            CboPostprocessor.Text = GlobalVariables.Robot.Configuration.PostProcessorName
            Me.ButEditPostprocessor.Enabled = True
        Else
            If (CboPostprocessor.Items.Count > 0) Then
                CboPostprocessor.SelectedIndex = 0
                Me.ButEditPostprocessor.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns "" when the file is missing, the translated placeholder when the "Notes" value is
    ''' blank or whitespace, and the note text otherwise.
    ''' </summary>
    Private Function GetPostprocessorNote(ByVal PostprocessorPath As String) As String
        If File.Exists(PostprocessorPath) = False Then
            Return ""
        End If

        Dim TmpNote As String
        TmpNote = New XmlDOM(PostprocessorPath).Read("Notes")

        If TmpNote.Trim = "" Then
            Return Translations.Translate("Nothing to display...")
        Else
            Return TmpNote
        End If

    End Function

    ''' <summary>
    ''' This matches against the combo box text. The dictionary built for the robot's full
    ''' external-axis count is searched first, then the one built for the controlled-axis count,
    ''' both for the maker and kinematic chosen in the form, as the list itself is built.
    ''' </summary>
    Private Function GetPostProcessorPathFromPostprocessorName(ByVal Name As String) As String

        Dim PostProcessors As Dictionary(Of String, String)
        PostProcessors = New Dictionary(Of String, String)

        ' Maker and kinematic come from the combos, not from the stored configuration. Kinematic
        ' index 0 means Table and any other index means Head, the same mapping OpenPostprocessor
        ' uses when it reloads the list.
        Dim RobotManufacturer = RobotSimulationLibrary.RobotSimulation.GetRobotManufacturerFromName(CboManufacturer.Text)
        Dim PartPosition = If(CboKinematic.SelectedIndex = 0, Enumerators.PartPosition.Table, Enumerators.PartPosition.Head)
        PostProcessors = PRIPostProcessorLibrary.GetPostProcessorDictionary(RobotManufacturer, PartPosition, GlobalVariables.Robot.NumberOfExternalAxes)

        Dim CurPostProcessor As String
        For Each CurPostProcessor In PostProcessors.Keys
            If (CboPostprocessor.Text = CurPostProcessor) Then
                Return PostProcessors(CurPostProcessor)
            End If
        Next
        ' Only reached when the full-axis dictionary had no match. An empty string is returned
        ' when neither dictionary has the name, and callers pass that to File.Exists, which fails.
        PostProcessors = PRIPostProcessorLibrary.GetPostProcessorDictionary(RobotManufacturer, PartPosition, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
        If PostProcessors.ContainsKey(CboPostprocessor.Text) Then Return PostProcessors(CboPostprocessor.Text)
        Return ""

    End Function

    ''' <summary>
    ''' Runs on every change of selection. It fills the path and notes boxes and decides, from the
    ''' postprocessor file itself, whether fixture offsets can be configured.
    ''' </summary>
    Private Sub CboPostprocessor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboPostprocessor.SelectedIndexChanged

        Dim TmpString As String
        TmpString = GetPostProcessorPathFromPostprocessorName(CboPostprocessor.Text)

        ' Cleared first so notes from the previous selection never stay on screen when the file is
        ' missing.
        Me.TxtPostprocessorInfo.Text = ""

        If (File.Exists(TmpString)) Then
            TxtPPPath.Text = TmpString

            ' Compares the file's folder with the folder of the application postprocessor path,
            ' ignoring case. A match disables the open-folder button for that entry.
            If (Path.GetDirectoryName(TmpString).ToUpper = Path.GetDirectoryName(GlobalVariables.oAppConfig.ApplicationPostProcessorPath).ToUpper) = True Then
                Me.ButOpenPPFolder.Enabled = False
            Else
                Me.ButOpenPPFolder.Enabled = True
            End If

            Me.TxtPostprocessorInfo.Text = GetPostprocessorNote(TmpString)

            ' Reading the file can throw. The catch disables the fixture-offset group and shows
            ' the exception text in place of the notes.
            Try
                Dim oPPRI As New RobotSimulationLibrary.PRIPostProcessor(TmpString)

                ' Changing this also drives GrpFixtureOffset2 through
                ' GrpFixtureOffset_EnabledChanged.
                GrpFixtureOffset.Enabled = oPPRI.AddFixtureOffsetDefinitions

                ' The output checkbox is enabled only when the file has a non-blank fixture-offset
                ' definition. Its twin follows through
                ' ChkOutPutFixtureOffsetValues_EnabledChanged.
                If (oPPRI.FixtureOffsetDefinition.Trim = "") Then
                    ChkOutPutFixtureOffsetValues.Enabled = False
                Else
                    ChkOutPutFixtureOffsetValues.Enabled = True
                End If

            Catch ex As Exception
                GrpFixtureOffset.Enabled = False
                TxtPostprocessorInfo.Text = Translations.Translate("Error") & Environment.NewLine & Environment.NewLine & ex.Message
            End Try

        Else
            ' The path box shows the error and the path that was tried. The fixture-offset
            ' controls keep whatever state the last readable file left them in.
            TxtPPPath.Text = Translations.Translate("File not found!") & Environment.NewLine & Environment.NewLine & TmpString
        End If

    End Sub

    ''' <summary>
    ''' Opens the selected postprocessor file with the shell. A file in the application
    ''' postprocessor folder is never opened directly: the user must agree to copy it next to the
    ''' MTD file, and the copy is opened instead.
    ''' </summary>
    Private Sub OpenPostprocessor()

        Dim tmpPPPath As String
        tmpPPPath = GetPostProcessorPathFromPostprocessorName(CboPostprocessor.Text)

        If (File.Exists(tmpPPPath) = False) Then
            MessageBox.Show(Translations.Translate("File not found!") & Environment.NewLine & Environment.NewLine & tmpPPPath, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (Path.GetDirectoryName(tmpPPPath).ToUpper = Path.GetDirectoryName(GlobalVariables.oAppConfig.ApplicationPostProcessorPath).ToUpper) = True Then
            ' Answering No ends the method through the Else branch below, and nothing is opened.
            If (MessageBox.Show(Translations.Translate("This is a standard postprocessor from the library \nThis file cannot be edited \n\nDo you want to create an editable copy? \n\nPress YES to create a copy of this postprocessor and continue \nPress NO to abort"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then

                Dim tmpAdd As String = Translations.Translate("Copy")

                Dim frm1 As New frmGetName(CboPostprocessor.Text & " - " & tmpAdd, Translations.Translate("Postprocessor name"))
                ' Cancelling the name dialog stops here, before anything is copied.
                If (frm1.ShowDialog() <> Windows.Forms.DialogResult.OK) Then Exit Sub

                Dim FName As String = frm1.FileName
                ' A blank name falls back to the suggested "<current name> - Copy" text.
                If (FName.Trim = "") Then FName = CboPostprocessor.Text & " - " & tmpAdd

                Dim NewFPath As String = Path.Combine(Path.GetDirectoryName(GlobalVariables.Robot.MTDFile.MTDFilePath), FName & ".PRIPost")

                ' Finds a free file name. Counter is raised before each check, so the plain name
                ' is tried first, then _1, _2 and so on. For example, if "P - Copy.PRIPost" and "P
                ' - Copy_1.PRIPost" both exist, the result is "P - Copy_2.PRIPost".
                Dim Counter As Integer = 0
                Do
                    Counter = Counter + 1
                    If File.Exists(NewFPath) = False Then Exit Do

                    NewFPath = Path.Combine(Path.GetDirectoryName(GlobalVariables.Robot.MTDFile.MTDFilePath), FName & "_" & Counter & ".PRIPost")
                Loop

                Try
                    ' Overwrite is False, so a file that appears between the check and the copy
                    ' raises an error, which is reported before leaving.
                    File.Copy(tmpPPPath, NewFPath, False)
                    ' From here on the copy, not the library file, is what gets opened.
                    tmpPPPath = NewFPath
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                'Refresh the list
                If (Me.CboKinematic.SelectedIndex = 0) Then
                    LoadAvailabelListOfPostProcessors(GlobalVariables.Robot.Configuration.RobotManufacturer, Enumerators.PartPosition.Table, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
                Else
                    LoadAvailabelListOfPostProcessors(GlobalVariables.Robot.Configuration.RobotManufacturer, Enumerators.PartPosition.Head, GlobalVariables.Robot.NumberOfExternalAxes, GlobalVariables.Robot.Configuration.NumberOfExternalAxesControlled)
                End If

                ' The copy is looked up by its file name without extension. If that name is not in
                ' the reloaded list, the user gets an error and the copy is not opened, although
                ' the file remains on disk.
                If CboPostprocessor.Items.Contains(Path.GetFileNameWithoutExtension(NewFPath)) Then
                    CboPostprocessor.Text = Path.GetFileNameWithoutExtension(NewFPath)
                    Me.CboPostprocessor.Refresh()
                    Me.CboPostprocessor.Focus()
                Else
                    MessageBox.Show(Translations.Translate("File not found!") & Environment.NewLine & Environment.NewLine & Path.GetFileNameWithoutExtension(NewFPath), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

            Else
                Exit Sub
            End If

        End If

        'Start the post file
        Try
            ' Opens the file with its associated program. If that fails, the containing folder is
            ' opened instead.
            Process.Start(tmpPPPath)
        Catch ex As Exception
            Process.Start(Path.GetDirectoryName(tmpPPPath))
        End Try

    End Sub

    ''' <summary>
    ''' Passes the resolved path to the editor. An unresolved name gives it an empty string.
    ''' </summary>
    Private Sub EditPostprocessor()

        PublicFunctions.DisplayPostProcessorEditor(GetPostProcessorPathFromPostprocessorName(CboPostprocessor.Text))

    End Sub

    Private Sub ButEditPostprocessor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEditPostprocessor.Click
        ' The edit button goes through OpenPostprocessor, so library files get the copy prompt
        ' before anything opens.
        OpenPostprocessor()
    End Sub

    Private Sub ButOpenPPFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpenPPFolder.Click

        Dim tmpPPPath As String
        tmpPPPath = GetPostProcessorPathFromPostprocessorName(CboPostprocessor.Text)

        Try
            ' Failures, for example an invalid or empty resolved path, are shown in a message box
            ' rather than thrown.
            Process.Start(Path.GetDirectoryName(tmpPPPath))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub RadToolsFromSpindleCalibration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadToolsFromSpindleCalibration.CheckedChanged
        Me.GrpSpindleCalibration.Enabled = RadToolsFromSpindleCalibration.Checked
    End Sub

    Private Sub ButToolBataBase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolBataBase.Click

        PublicFunctions.DisplayToolDatabase()

    End Sub

    Private Sub TxtWorkplaneName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtWorkplaneNameUser1.LostFocus, TxtWorkplaneNameUser2.LostFocus, TxtWorkplaneNameUser3.LostFocus, TxtWorkplaneNameAxis6.LostFocus, TxtWorkplaneNameWorld.LostFocus
        ' Each workplane name box rebuilds the coordinate-system lists when it loses focus, so
        ' renamed or cleared user workplanes show up at once.
        RefreshFixtureOffsetCoordinateSystemList()
    End Sub

    ''' <summary>
    ''' Refills both fixture-offset coordinate-system combos with the same items in the same order.
    ''' World and Axis6 are always added, then each user workplane whose name is not blank. The
    ''' previous selection is kept by position, not by name.
    ''' </summary>
    Private Sub RefreshFixtureOffsetCoordinateSystemList()

        Dim CurrentSelection As Integer
        CurrentSelection = CboFixtureOffsetCoordinateSystem.SelectedIndex

        CboFixtureOffsetCoordinateSystem.Items.Clear()
        CboFixtureOffsetCoordinateSystem2.Items.Clear()

        CboFixtureOffsetCoordinateSystem.Items.Add(Me.TxtWorkplaneNameWorld.Text)
        CboFixtureOffsetCoordinateSystem2.Items.Add(Me.TxtWorkplaneNameWorld.Text)

        CboFixtureOffsetCoordinateSystem.Items.Add(Me.TxtWorkplaneNameAxis6.Text)
        CboFixtureOffsetCoordinateSystem2.Items.Add(Me.TxtWorkplaneNameAxis6.Text)

        If TxtWorkplaneNameUser1.Text.Trim <> "" Then
            CboFixtureOffsetCoordinateSystem.Items.Add(Me.TxtWorkplaneNameUser1.Text)
            CboFixtureOffsetCoordinateSystem2.Items.Add(Me.TxtWorkplaneNameUser1.Text)
        End If

        If TxtWorkplaneNameUser2.Text.Trim <> "" Then
            CboFixtureOffsetCoordinateSystem.Items.Add(Me.TxtWorkplaneNameUser2.Text)
            CboFixtureOffsetCoordinateSystem2.Items.Add(Me.TxtWorkplaneNameUser2.Text)
        End If

        If TxtWorkplaneNameUser3.Text.Trim <> "" Then
            CboFixtureOffsetCoordinateSystem.Items.Add(Me.TxtWorkplaneNameUser3.Text)
            CboFixtureOffsetCoordinateSystem2.Items.Add(Me.TxtWorkplaneNameUser3.Text)
        End If

        ' Clamped into range. No selection (-1) becomes 0. If index 4 (User3) was selected and
        ' User2 and User3 are then blanked, the count drops to 3 and the index becomes 2. The
        ' count is at least 2, so the result is never negative.
        If CurrentSelection < 0 Then CurrentSelection = 0
        If CurrentSelection >= CboFixtureOffsetCoordinateSystem.Items.Count Then CurrentSelection = CboFixtureOffsetCoordinateSystem.Items.Count - 1
        ' Setting the first combo also fires its handler, which copies the item to the second
        ' combo. The next line then forces the same index there directly.
        CboFixtureOffsetCoordinateSystem.SelectedIndex = CurrentSelection
        CboFixtureOffsetCoordinateSystem2.SelectedIndex = CurrentSelection

    End Sub

    Private Sub ButDisplayFixtureOffsetDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDisplayFixtureOffsetDatabase.Click

        PublicFunctions.DisplayFixtureOffsetDatabase()

    End Sub

    Private Sub ChkOutPutFixtureOffsetValues_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkOutPutFixtureOffsetValues.CheckedChanged
        ' Also updates the fixture offset database window's checkbox when that window exists.
        ' Setting the twin to its current value raises no CheckedChanged, so the two handlers stop
        ' after one round.
        If (GlobalVariables.oFixtureOffsetDatabase Is Nothing = False) Then GlobalVariables.oFixtureOffsetDatabase.ChkOutPutFixtureOffsetValues.Checked = ChkOutPutFixtureOffsetValues.Checked
        Me.ChkOutPutFixtureOffsetValues2.Checked = Me.ChkOutPutFixtureOffsetValues.Checked
    End Sub

    Private Sub ChkOutPutFixtureOffsetValues2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkOutPutFixtureOffsetValues2.CheckedChanged
        If (GlobalVariables.oFixtureOffsetDatabase Is Nothing = False) Then GlobalVariables.oFixtureOffsetDatabase.ChkOutPutFixtureOffsetValues.Checked = ChkOutPutFixtureOffsetValues2.Checked
        Me.ChkOutPutFixtureOffsetValues.Checked = Me.ChkOutPutFixtureOffsetValues2.Checked
    End Sub

    ''' <summary>
    ''' Builds a RobotWorld workplane from the World fields, sends a calibration joint position to
    ''' PowerMILL, then creates the workplane, so it is created with the robot in that pose.
    ''' </summary>
    Private Sub ButCheckWkpWorld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCheckWkpWorld.Click

        Dim NewWorkplane As RobotSimulationLibrary.RobotConfiguration.Workplane

        ' With auto-rotation checked, no Euler angle is passed and the orientation is left to the
        ' Workplane constructor. Otherwise R1 to R3 from the fields are used.
        If Me.ChkWorkplaneAutoRotWorld.Checked Then

            NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameWorld.Text, _
                            New Point(TxtWorkplaneXWorld.Value, TxtWorkplaneYWorld.Value, TxtWorkplaneZWorld.Value), _
                            RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.RobotWorld)

        Else

            NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameWorld.Text, _
                            New Point(TxtWorkplaneXWorld.Value, TxtWorkplaneYWorld.Value, TxtWorkplaneZWorld.Value), _
                            New EulerAngle(TxtWorkplaneR1World.Value, TxtWorkplaneR2World.Value, TxtWorkplaneR3World.Value), _
                            RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.RobotWorld)

        End If

        ' The default pose is the robot's stored calibration position for the ABB key. Otherwise
        ' all eighteen values are taken from the fields: six robot axes, then E1 to E12.
        If Me.ChkCalibrationUseDefault.Checked Then
            Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.CalibrationPosition(RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.ABB))
        Else
            Call PowerMILLFun.GoToArticularPosition(New RobotSimulationLibrary.AxisSet(TxtCalibrationA1.Value, TxtCalibrationA2.Value, TxtCalibrationA3.Value, TxtCalibrationA4.Value, TxtCalibrationA5.Value, TxtCalibrationA6.Value, TxtCalibrationE1.Value, TxtCalibrationE2.Value, TxtCalibrationE3.Value, TxtCalibrationE4.Value, TxtCalibrationE5.Value, TxtCalibrationE6.Value, TxtCalibrationE7.Value, TxtCalibrationE8.Value, TxtCalibrationE9.Value, TxtCalibrationE10.Value, TxtCalibrationE11.Value, TxtCalibrationE12.Value))
        End If

        PowerMILLFun.CreateRobotWorkplane(NewWorkplane)

    End Sub

    Private Sub ButCheckWkpAxis6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCheckWkpAxis6.Click

        Dim NewWorkplane As RobotSimulationLibrary.RobotConfiguration.Workplane

        ' With auto-rotation checked, the Axis6 workplane uses the robot's
        ' Workplane6AxisOrientation instead of the R1 to R3 fields.
        If Me.ChkWorkplaneAutoRotAxis6.Checked Then

            NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameAxis6.Text, New Point(TxtWorkplaneXAxis6.Value, TxtWorkplaneYAxis6.Value, TxtWorkplaneZAxis6.Value), GlobalVariables.Robot.Workplane6AxisOrientation, RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.RobotAxis6)

        Else

            NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameAxis6.Text, New Point(TxtWorkplaneXAxis6.Value, TxtWorkplaneYAxis6.Value, TxtWorkplaneZAxis6.Value), New EulerAngle(TxtWorkplaneR1Axis6.Value, TxtWorkplaneR2Axis6.Value, TxtWorkplaneR3Axis6.Value), RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.RobotAxis6)

        End If

        If Me.ChkCalibrationUseDefault.Checked Then
            Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.CalibrationPosition(RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.ABB))
        Else
            Call PowerMILLFun.GoToArticularPosition(New RobotSimulationLibrary.AxisSet(TxtCalibrationA1.Value, TxtCalibrationA2.Value, TxtCalibrationA3.Value, TxtCalibrationA4.Value, TxtCalibrationA5.Value, TxtCalibrationA6.Value, TxtCalibrationE1.Value, TxtCalibrationE2.Value, TxtCalibrationE3.Value, TxtCalibrationE4.Value, TxtCalibrationE5.Value, TxtCalibrationE6.Value, TxtCalibrationE7.Value, TxtCalibrationE8.Value, TxtCalibrationE9.Value, TxtCalibrationE10.Value, TxtCalibrationE11.Value, TxtCalibrationE12.Value))
        End If

        PowerMILLFun.CreateRobotWorkplane(NewWorkplane)

    End Sub

    ''' <summary>
    ''' User workplanes have no auto-rotation option, so their Euler angles always come from the
    ''' fields. The calibration pose and creation step are the same as for World and Axis6.
    ''' </summary>
    Private Sub ButCheckWkpUser1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCheckWkpUser1.Click

        Dim NewWorkplane As RobotSimulationLibrary.RobotConfiguration.Workplane

        NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameUser1.Text, New Point(TxtWorkplaneXUser1.Value, TxtWorkplaneYUser1.Value, TxtWorkplaneZUser1.Value), New EulerAngle(TxtWorkplaneR1User1.Value, TxtWorkplaneR2User1.Value, TxtWorkplaneR3User1.Value), RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.User1)

        If Me.ChkCalibrationUseDefault.Checked Then
            Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.CalibrationPosition(RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.ABB))
        Else
            Call PowerMILLFun.GoToArticularPosition(New RobotSimulationLibrary.AxisSet(TxtCalibrationA1.Value, TxtCalibrationA2.Value, TxtCalibrationA3.Value, TxtCalibrationA4.Value, TxtCalibrationA5.Value, TxtCalibrationA6.Value, TxtCalibrationE1.Value, TxtCalibrationE2.Value, TxtCalibrationE3.Value, TxtCalibrationE4.Value, TxtCalibrationE5.Value, TxtCalibrationE6.Value, TxtCalibrationE7.Value, TxtCalibrationE8.Value, TxtCalibrationE9.Value, TxtCalibrationE10.Value, TxtCalibrationE11.Value, TxtCalibrationE12.Value))
        End If

        PowerMILLFun.CreateRobotWorkplane(NewWorkplane)

    End Sub

    ''' <summary>
    ''' Same as User1, using the User2 fields and type.
    ''' </summary>
    Private Sub ButCheckWkpUser2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCheckWkpUser2.Click

        Dim NewWorkplane As RobotSimulationLibrary.RobotConfiguration.Workplane

        NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameUser2.Text, New Point(TxtWorkplaneXUser2.Value, TxtWorkplaneYUser2.Value, TxtWorkplaneZUser2.Value), New EulerAngle(TxtWorkplaneR1User2.Value, TxtWorkplaneR2User2.Value, TxtWorkplaneR3User2.Value), RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.User2)

        If Me.ChkCalibrationUseDefault.Checked Then
            Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.CalibrationPosition(RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.ABB))
        Else
            Call PowerMILLFun.GoToArticularPosition(New RobotSimulationLibrary.AxisSet(TxtCalibrationA1.Value, TxtCalibrationA2.Value, TxtCalibrationA3.Value, TxtCalibrationA4.Value, TxtCalibrationA5.Value, TxtCalibrationA6.Value, TxtCalibrationE1.Value, TxtCalibrationE2.Value, TxtCalibrationE3.Value, TxtCalibrationE4.Value, TxtCalibrationE5.Value, TxtCalibrationE6.Value, TxtCalibrationE7.Value, TxtCalibrationE8.Value, TxtCalibrationE9.Value, TxtCalibrationE10.Value, TxtCalibrationE11.Value, TxtCalibrationE12.Value))
        End If

        PowerMILLFun.CreateRobotWorkplane(NewWorkplane)

    End Sub

    ''' <summary>
    ''' Same as User1, using the User3 fields and type.
    ''' </summary>
    Private Sub ButCheckWkpUser3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCheckWkpUser3.Click

        Dim NewWorkplane As RobotSimulationLibrary.RobotConfiguration.Workplane
        NewWorkplane = New RobotSimulationLibrary.RobotConfiguration.Workplane(TxtWorkplaneNameUser3.Text, New Point(TxtWorkplaneXUser3.Value, TxtWorkplaneYUser3.Value, TxtWorkplaneZUser3.Value), New EulerAngle(TxtWorkplaneR1User3.Value, TxtWorkplaneR2User3.Value, TxtWorkplaneR3User3.Value), RobotSimulationLibrary.RobotConfiguration.Workplane.enumtype.User3)

        If Me.ChkCalibrationUseDefault.Checked Then
            Call PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.CalibrationPosition(RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.ABB))
        Else
            Call PowerMILLFun.GoToArticularPosition(New RobotSimulationLibrary.AxisSet(TxtCalibrationA1.Value, TxtCalibrationA2.Value, TxtCalibrationA3.Value, TxtCalibrationA4.Value, TxtCalibrationA5.Value, TxtCalibrationA6.Value, TxtCalibrationE1.Value, TxtCalibrationE2.Value, TxtCalibrationE3.Value, TxtCalibrationE4.Value, TxtCalibrationE5.Value, TxtCalibrationE6.Value, TxtCalibrationE7.Value, TxtCalibrationE8.Value, TxtCalibrationE9.Value, TxtCalibrationE10.Value, TxtCalibrationE11.Value, TxtCalibrationE12.Value))
        End If

        PowerMILLFun.CreateRobotWorkplane(NewWorkplane)

    End Sub

    Private Sub TxtOverlay_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOverlay.LostFocus
        ' The overlay box only stays visible while it has focus.
        TxtOverlay.Visible = False
    End Sub

#End Region

#Region "Fixture Offset Coordinate System "

    Private Sub CboFixtureOffsetCoordinateSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboFixtureOffsetCoordinateSystem.SelectedIndexChanged
        ' The two combos mirror each other by item, not by index. Assigning the item that is
        ' already selected changes nothing and raises no further event, which ends the ping-pong.
        ' If two entries share a name, the first match is the one selected.
        Me.CboFixtureOffsetCoordinateSystem2.SelectedItem = Me.CboFixtureOffsetCoordinateSystem.SelectedItem
    End Sub

    Private Sub CboFixtureOffsetCoordinateSystem2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboFixtureOffsetCoordinateSystem2.SelectedIndexChanged
        Me.CboFixtureOffsetCoordinateSystem.SelectedItem = Me.CboFixtureOffsetCoordinateSystem2.SelectedItem
    End Sub

    Private Sub GrpFixtureOffset_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpFixtureOffset.EnabledChanged
        ' Keeps the second fixture-offset group's enabled state tied to the first. Only the first
        ' group is set directly elsewhere, in CboPostprocessor_SelectedIndexChanged.
        GrpFixtureOffset2.Enabled = Me.GrpFixtureOffset.Enabled
    End Sub

    Private Sub ChkOutPutFixtureOffsetValues_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkOutPutFixtureOffsetValues.EnabledChanged
        ' One-way link: only the first checkbox's Enabled is set directly, and the twin copies it
        ' here.
        Me.ChkOutPutFixtureOffsetValues2.Enabled = Me.ChkOutPutFixtureOffsetValues.Enabled
    End Sub


#End Region

#Region "Use Home From Cell Configuration"

    ''' <summary>
    ''' When home comes from the cell configuration, the manual home fields and all three load
    ''' buttons are disabled. Unchecking enables them again.
    ''' </summary>
    Private Sub ChkUseHomeFromCellConfig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkUseHomeFromCellConfig.CheckedChanged
        GrpHomeRobot.Enabled = (Me.ChkUseHomeFromCellConfig.Checked = False)
        GrpHomeExternal.Enabled = (Me.ChkUseHomeFromCellConfig.Checked = False)

        Me.ButLoadCurrentPositionAsHome.Enabled = (Me.ChkUseHomeFromCellConfig.Checked = False)
        Me.ButLoadHomeFromCurrentCellConfig.Enabled = (Me.ChkUseHomeFromCellConfig.Checked = False)
        Me.ButLoadHomeFromMTD.Enabled = (Me.ChkUseHomeFromCellConfig.Checked = False)
    End Sub

    ''' <summary>
    ''' Copies PowerMILL's current robot position into the home fields. The position is requested
    ''' again for every field.
    ''' </summary>
    Private Sub ButLoadCurrentPositionAsHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLoadCurrentPositionAsHome.Click

        TxtHomeA1.Text = PowerMILLProject.CurrentRobotPosition(False).A1.ToString
        TxtHomeA2.Text = PowerMILLProject.CurrentRobotPosition(False).A2.ToString

        If Me.ChkLinkedMotionA2A3.Checked = True Then
            ' With linked A2/A3 motion, A3 is stored as A3 - A2 × direction, where direction comes
            ' from GetRobotLinkedMotionDirection. For A2 = 10 and A3 = 30, direction 1 gives 20
            ' and direction -1 gives 40.
            TxtHomeA3.Text = (PowerMILLProject.CurrentRobotPosition(False).A3 + (PowerMILLProject.CurrentRobotPosition(False).A2 * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot) * -1)).ToString
        Else
            TxtHomeA3.Text = PowerMILLProject.CurrentRobotPosition(False).A3.ToString
        End If

        TxtHomeA4.Text = PowerMILLProject.CurrentRobotPosition(False).A4.ToString
        TxtHomeA5.Text = PowerMILLProject.CurrentRobotPosition(False).A5.ToString
        TxtHomeA6.Text = PowerMILLProject.CurrentRobotPosition(False).A6.ToString

        TxtHomeE1.Text = PowerMILLProject.CurrentRobotPosition(False).E1.ToString
        TxtHomeE2.Text = PowerMILLProject.CurrentRobotPosition(False).E2.ToString
        TxtHomeE3.Text = PowerMILLProject.CurrentRobotPosition(False).E3.ToString
        TxtHomeE4.Text = PowerMILLProject.CurrentRobotPosition(False).E4.ToString
        TxtHomeE5.Text = PowerMILLProject.CurrentRobotPosition(False).E5.ToString
        TxtHomeE6.Text = PowerMILLProject.CurrentRobotPosition(False).E6.ToString
        TxtHomeE7.Text = PowerMILLProject.CurrentRobotPosition(False).E7.ToString
        TxtHomeE8.Text = PowerMILLProject.CurrentRobotPosition(False).E8.ToString
        TxtHomeE9.Text = PowerMILLProject.CurrentRobotPosition(False).E9.ToString
        TxtHomeE10.Text = PowerMILLProject.CurrentRobotPosition(False).E10.ToString
        TxtHomeE11.Text = PowerMILLProject.CurrentRobotPosition(False).E11.ToString
        TxtHomeE12.Text = PowerMILLProject.CurrentRobotPosition(False).E12.ToString

    End Sub

    ''' <summary>
    ''' Fills the home fields from the robot's HomeFromMTD values. Unlike the current-position
    ''' button, no linked-motion adjustment is applied here; A3 is read through its accessor with
    ''' the argument False.
    ''' </summary>
    Private Sub ButLoadHomeFromMTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLoadHomeFromMTD.Click

        TxtHomeA1.Text = GlobalVariables.Robot.HomeFromMTD.A1.ToString
        TxtHomeA2.Text = GlobalVariables.Robot.HomeFromMTD.A2.ToString
        TxtHomeA3.Text = GlobalVariables.Robot.HomeFromMTD.A3(False).ToString
        TxtHomeA4.Text = GlobalVariables.Robot.HomeFromMTD.A4.ToString
        TxtHomeA5.Text = GlobalVariables.Robot.HomeFromMTD.A5.ToString
        TxtHomeA6.Text = GlobalVariables.Robot.HomeFromMTD.A6.ToString
        TxtHomeE1.Text = GlobalVariables.Robot.HomeFromMTD.E1.ToString
        TxtHomeE2.Text = GlobalVariables.Robot.HomeFromMTD.E2.ToString
        TxtHomeE3.Text = GlobalVariables.Robot.HomeFromMTD.E3.ToString
        TxtHomeE4.Text = GlobalVariables.Robot.HomeFromMTD.E4.ToString
        TxtHomeE5.Text = GlobalVariables.Robot.HomeFromMTD.E5.ToString
        TxtHomeE6.Text = GlobalVariables.Robot.HomeFromMTD.E6.ToString
        TxtHomeE7.Text = GlobalVariables.Robot.HomeFromMTD.E7.ToString
        TxtHomeE8.Text = GlobalVariables.Robot.HomeFromMTD.E8.ToString
        TxtHomeE9.Text = GlobalVariables.Robot.HomeFromMTD.E9.ToString
        TxtHomeE10.Text = GlobalVariables.Robot.HomeFromMTD.E10.ToString
        TxtHomeE11.Text = GlobalVariables.Robot.HomeFromMTD.E11.ToString
        TxtHomeE12.Text = GlobalVariables.Robot.HomeFromMTD.E12.ToString

    End Sub

#End Region

End Class
