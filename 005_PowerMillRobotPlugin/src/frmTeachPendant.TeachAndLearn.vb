' Lets the teach pendant build, edit, save, load and replay a robot point program, and pick the
' origin and jog workplanes from context menus. Each taught point lives in oTLMemory.Points, and a
' matching label sits at the same index in ListPoints.Items, so every edit changes both
' collections together. The robot only moves from ListPoints_SelectedIndexChanged: loading, adding
' and playback drive motion by setting SelectedIndex. GlobalStop is a shared flag that the
' selection handler, the stop button, a mouse press on the list and the playback loop all read or
' write. IsMovingUpDown makes that handler skip moves while points are being reordered.
Imports System.IO
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.Enumerators
Imports PowerMillRobot

Partial Friend Class frmTeachPendant
  Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Curently Play a program feature"
#Region "BUT Teach & Learn"
  ''' <summary>
  ''' Loads a program by sending the robot to each point in the file and then recording the robot's
  ''' reached pose as a new point, so points are rebuilt from the simulation, not copied. Blank
  ''' lines and lines starting with "(" are skipped, which covers the header and end markers that
  ''' ButTLSave_Click writes.
  ''' </summary>
  Private Sub ButTLOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTLOpen.Click
    ' Stops here if the user refuses to discard unsaved changes to the current program.
    If WarnUserTeachAndLearnProgramChangedAndCanClose() = False Then Exit Sub
    Dim FOpen As frmGetFileOpen = New frmGetFileOpen(oAppConfig.LibraryOfTransitions, "*.RobSim", False)
    If FOpen.ShowDialog() = DialogResult.OK = False Then Exit Sub


    DisplayInformation(Translations.Translate("Opening program") & "...", False)

    Me.IsLoadingProgram = True

    ' If the user answers No, the loaded points are added after the existing ones.
    If Me.ListPoints.Items.Count > 0 Then
      Dim Msg As String = Translations.Translate("Clear existing points?")
      If System.Windows.Forms.MessageBox.Show(Msg, "PowerMill Robot", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        Me.NewTL()
      End If
    End If

    ' These robot setup controls stay disabled after a successful load; ButTLClose_Click
    ' re-enables them, and so does the error path below.
    oRobotCell.CboRobotSetup.Enabled = False
    oRobotCell.ButOpenRobotCellConfig.Enabled = False

    Dim FilePath As String = FOpen.FileName
    Me.TeachMode = enumTeachMode.Play

    ' RTCP is switched off, and collision checking is turned off only for the load; its earlier
    ' state is kept so both the error path and the success path can restore it.
    GlobalProperties.RTCP = False
    Dim CollisionCheckingState As Boolean = GlobalProperties.CollisionChecking
    If CollisionCheckingState Then
      GlobalProperties.CollisionChecking = False
    End If

    ' The reader is closed by hand in the Catch block and after the loop, because there is no
    ' Finally.
    Dim FileR As StreamReader = New StreamReader(FilePath)
    Dim Line As String = ""
    Try
    While Not FileR.Peek = -1
      Line = FileR.ReadLine
      If Line.Trim <> "" AndAlso Not Line.Trim.StartsWith("(") Then
        Dim R As New PowerMILLSimuPoint(Line, Nothing)
        GoToPowerMILLPoint(R)

        ' The move type set here is the one AddCurrentPositionToEnd stores on the new point.
        ' ProfiNet points throw, which sends control to the Catch block; any other unknown type
        ' falls back to Joint.
        Select Case R.RobotMoveType
          Case RobotMoveType.Joint
            Me.CurrentMoveSelected = RobotMoveType.Joint
          Case RobotMoveType.Linear
            Me.CurrentMoveSelected = RobotMoveType.Linear
          Case RobotMoveType.ProfiNet
            Throw New Exception("TeachPendant -> RobotMoveType '" & R.RobotMoveType.ToString & "' not supported")
          Case Else
            Me.CurrentMoveSelected = RobotMoveType.Joint
        End Select
        ' Passing False avoids selecting the point and refreshing the buttons for every line of
        ' the file.
        Me.AddCurrentPositionToEnd(False)
        ' AddCurrentPositionToEnd takes the feedrate from TxtFeedrate, so it is replaced here with
        ' the value read from the file.
        Me.oTLMemory.LastPoint.Feedrate = R.Feedrate

      End If
    End While
    Catch
      ' Undoes the load's temporary state (reader, collision checking, loading flag, mode, setup
      ' controls) and then rethrows the original exception to the caller.
      FileR.Close()
      If CollisionCheckingState Then GlobalProperties.CollisionChecking = True
      Me.IsLoadingProgram = False
      Me.TeachMode = enumTeachMode.Edit
      oRobotCell.CboRobotSetup.Enabled = True
      oRobotCell.ButOpenRobotCellConfig.Enabled = True
      Throw
    End Try
    FileR.Close()
    ' Moves the robot back to the first point and selects it, so the display starts at the
    ' beginning of the program.
    If Me.oTLMemory.Points.Count > 0 Then
      GoToPowerMILLPoint(Me.oTLMemory.Points(0))
      Me.ListPoints.SelectedIndex = 0
    End If

    Me.DisplayScreen(enumScreen.Program)

    If CollisionCheckingState Then
      GlobalProperties.CollisionChecking = True
    End If

    Me.IsLoadingProgram = False
    DisplayInformation(Translations.Translate("Ready"), False)

    ' The program now matches its file, so this clears the changed flag that
    ' AddCurrentPositionToEnd set for each loaded point.
    Me.TeachAndLearnProgramHasChanged = False
    Me.TeachMode = enumTeachMode.Edit
    Me.CurrentMoveSelected = RobotMoveType.Joint
    Me.ToolStripMain.Enabled = True
    oCurrentlyTeachAndLearnActive = True

    Me.UpdateTLButtonStatus()

  End Sub

  ''' <summary>
  ''' Writes a header line, one TextLine per point and an end marker. The save button is disabled
  ''' while it runs and enabled again on cancel and at the end.
  ''' </summary>
  Private Sub ButTLSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTLSave.Click
    If PowerMILLProjectExists(True) = False Then Exit Sub

    Me.ButTLSave.Enabled = False

    Dim FSave As frmGetFileSave = New frmGetFileSave(oAppConfig.LibraryOfTransitions, "*.RobSim", False)
    If FSave.ShowDialog(Me) = DialogResult.OK = False Then Me.ButTLSave.Enabled = True : Exit Sub

    DisplayInformation(Translations.Translate("Saving program") & "...", False)

    Dim FilePath As String = FSave.FileName
    Dim FileW As New StreamWriter(FilePath, False)

    FileW.WriteLine("(Simulation Teach And Learn File)")
    For Each R In oTLMemory.Points
      ' Points are held in millimetres. For imperial projects a copy is converted, so the
      ' in-memory points keep their millimetre values.
      If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
        Dim oSave As New PowerMILLSimuPoint(R)
        oSave.ForceConvertionFromMMToInch()
        FileW.WriteLine(oSave.TextLine())
      Else
        FileW.WriteLine(R.TextLine)
      End If

    Next
    FileW.WriteLine("(End)")
    FileW.Close()

    ' Called after the writer is closed, so the patch works on the finished file.
    PatchRobSimFileWithSoftwareInformations(FilePath, PowerMILLProject.ActiveMachineToolName, PowerMILLProject.ActiveToolpathName)
    DisplayInformation(Translations.Translate("Program saved"), False)
    Dim bRefreshed As Boolean = False
    ' Looks for a toolpath in the active NC program whose parent name matches the file name, for
    ' example "Part1" for "Part1.RobSim". Only the first match has its simulation file refreshed,
    ' and only then is the NC program updated.
    If Not PowerMILLProject.PRI_ActiveNCProgramToolPathList Is Nothing Then
      For Each oTP In PowerMILLProject.PRI_ActiveNCProgramToolPathList
        If oTP.ParentToolpathName = IO.Path.GetFileNameWithoutExtension(FilePath) Then
          oTP.RefreshSimulationFile(True)
          bRefreshed = True
          Exit For
        End If
      Next
    End If
    If bRefreshed = True Then oPRIPost.UpdateNCProgram(False, True)


    TeachAndLearnProgramHasChanged = False

    Me.ButTLSave.Enabled = True
  End Sub

  Private Sub ButTLAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSTeachAdd.Click
    AddCurrentPosition(True)
  End Sub
  Private Sub TSTeachAddEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSTeachAddEnd.Click
    AddCurrentPositionToEnd(True)
  End Sub

  ''' <summary>
  ''' Captures the robot's current pose with the feedrate from TxtFeedrate and appends it to both
  ''' collections, so indices stay aligned. Both add buttons are disabled meanwhile, which blocks a
  ''' second click from adding twice.
  ''' </summary>
  Private Sub AddCurrentPositionToEnd(ByVal SelectAddedPoint As Boolean)
    Me.TSTeachAddEnd.Enabled = False
    Me.TSTeachAdd.Enabled = False

    Dim R As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)
    R.Feedrate = Me.TxtFeedrate.Value
    Me.oTLMemory.Points.Add(R)
    ' The move type is set after Add; this works because the list holds the same object R.
    If Me.CurrentMoveSelected = RobotMoveType.Linear Then
      R.RobotMoveType = RobotMoveType.Linear
      Me.ListPoints.Items.Add(PointLinearString)
    Else
      R.RobotMoveType = RobotMoveType.Joint
      Me.ListPoints.Items.Add(PointJointString)
    End If

    ' Selecting the new point raises SelectedIndexChanged, which sends the robot to the pose it
    ' was just taken from.
    If SelectAddedPoint = True Then Me.ListPoints.SelectedIndex = (Me.ListPoints.Items.Count - 1)

    TeachAndLearnProgramHasChanged = True

    If SelectAddedPoint Then
      Me.UpdateTLButtonStatus()
    End If

    Me.TSTeachAddEnd.Enabled = True
    Me.TSTeachAdd.Enabled = True
  End Sub

  ''' <summary>
  ''' Inserts the current pose right after the single selected point. With 5 points and index 2
  ''' selected, the new point goes to index 3 and the old points 3 and 4 become 4 and 5. With no
  ''' selection or the last point selected, it appends instead.
  ''' </summary>
  Private Sub AddCurrentPosition(ByVal SelectAddedPoint As Boolean)
    Me.TSTeachAddEnd.Enabled = False
    Me.TSTeachAdd.Enabled = False

    Dim R As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)
    R.Feedrate = Me.TxtFeedrate.Value
    Dim Index As Integer = Me.ListPoints.SelectedIndex

    If Me.ListPoints.SelectedItems.Count = 1 And Me.ListPoints.SelectedIndex <> Me.ListPoints.Items.Count - 1 Then
      Me.oTLMemory.Points.Insert(Index + 1, R)
      If Me.CurrentMoveSelected = RobotMoveType.Linear Then
        R.RobotMoveType = RobotMoveType.Linear
        Me.ListPoints.Items.Insert(Index + 1, PointLinearString)
      Else
        R.RobotMoveType = RobotMoveType.Joint
        Me.ListPoints.Items.Insert(Index + 1, PointJointString)
      End If


      If SelectAddedPoint = True Then Me.ListPoints.SelectedIndex = Index + 1
    Else
      Me.oTLMemory.Points.Add(R)
      If Me.CurrentMoveSelected = RobotMoveType.Linear Then
        R.RobotMoveType = RobotMoveType.Linear
        Me.ListPoints.Items.Add(PointLinearString)
      Else
        R.RobotMoveType = RobotMoveType.Joint
        Me.ListPoints.Items.Add(PointJointString)
      End If

      If SelectAddedPoint = True Then Me.ListPoints.SelectedIndex = (Me.ListPoints.Items.Count - 1)
    End If

    TeachAndLearnProgramHasChanged = True

    If SelectAddedPoint Then
      Me.UpdateTLButtonStatus()
    End If

    Me.TSTeachAddEnd.Enabled = True
    Me.TSTeachAdd.Enabled = True
  End Sub

  ''' <summary>
  ''' Swaps the selected point with the one before it in both collections. IsMovingUpDown makes each
  ''' SelectedIndex change here exit the selection handler early, so the robot does not move.
  ''' </summary>
  Private Sub ButTLUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSTeachMoveUp.Click
    If Me.ListPoints.SelectedItems.Count = 1 Then
      Me.IsMovingUpDown = True
      Dim i As Integer = Me.ListPoints.SelectedIndex
      Me.ListPoints.SelectedIndex = 0
      ' The first point cannot move up; index 0 stays selected, which is where it already was.
      If i = 0 Then Me.IsMovingUpDown = False : Exit Sub

      Dim X As PowerMILLSimuPoint = Me.oTLMemory.Points(i - 1)
      Dim Y As PowerMILLSimuPoint = Me.oTLMemory.Points(i)

      ' For i = 3, the point at 3 moves to 2 and the one at 2 moves to 3; the labels are swapped
      ' the same way to keep the pairs aligned.
      Me.oTLMemory.Points(i - 1) = Y
      Me.oTLMemory.Points(i) = X

      Dim TextToMoveUp As String = Me.ListPoints.Items(i - 1).ToString
      Dim TextToMoveDown As String = Me.ListPoints.Items(i).ToString

      Me.ListPoints.Items(i - 1) = TextToMoveDown
      Me.ListPoints.Items(i) = TextToMoveUp

      Me.ListPoints.SelectedIndex = i - 1

      TeachAndLearnProgramHasChanged = True
      Me.IsMovingUpDown = False

    End If


    Me.UpdateTLButtonStatus()
  End Sub

  ''' <summary>
  ''' Mirrors ButTLUp_Click and swaps the selected point with the next one. For the last point, the
  ''' selection goes back to it unchanged.
  ''' </summary>
  Private Sub ButTLDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSTeachMoveDown.Click
    If Me.ListPoints.SelectedItems.Count = 1 Then
      Me.IsMovingUpDown = True
      Dim i As Integer = Me.ListPoints.SelectedIndex
      Me.ListPoints.SelectedIndex = 0
      If i = Me.ListPoints.Items.Count - 1 Then Me.ListPoints.SelectedIndex = i : Me.IsMovingUpDown = False : Exit Sub

      Dim X As PowerMILLSimuPoint = Me.oTLMemory.Points(i + 1)
      Dim Y As PowerMILLSimuPoint = Me.oTLMemory.Points(i)

      Me.oTLMemory.Points(i + 1) = Y
      Me.oTLMemory.Points(i) = X

      Dim TextToMoveDown As String = Me.ListPoints.Items(i + 1).ToString
      Dim TextToMoveUp As String = Me.ListPoints.Items(i).ToString

      Me.ListPoints.Items(i + 1) = TextToMoveUp
      Me.ListPoints.Items(i) = TextToMoveDown

      Me.ListPoints.SelectedIndex = i + 1

      TeachAndLearnProgramHasChanged = True

      Me.IsMovingUpDown = False
    End If
    Me.UpdateTLButtonStatus()
  End Sub

  ''' <summary>
  ''' The point is removed from memory first, because RemoveAt on the list changes SelectedIndex.
  ''' The changed flag is set even when nothing was selected.
  ''' </summary>
  Private Sub ButTLDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSTeachDelete.Click
    If Me.ListPoints.SelectedItems.Count = 1 Then
      Me.oTLMemory.Points.Remove(Me.oTLMemory.Points(Me.ListPoints.SelectedIndex))
      Me.ListPoints.Items.RemoveAt(Me.ListPoints.SelectedIndex)

    End If

    TeachAndLearnProgramHasChanged = True


    Me.UpdateTLButtonStatus()
  End Sub

  ''' <summary>
  ''' Plays from the selected point to the end. Each step assigns SelectedIndex, and the selection
  ''' handler performs the move. DoEvents lets a stop click or a mouse press on the list set
  ''' GlobalStop between moves.
  ''' </summary>
  Private Sub ButTLPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTLPlay.Click
    If Me.ListPoints.SelectedItems.Count >= 1 Then
      Me.TeachMode = enumTeachMode.Play
      GlobalStop = False
      Me.ButTLPlay.Enabled = False
      Me.ToolStripMain.Enabled = False
      Me.ToolStripMain.Refresh()
      If GlobalProperties.RTCP Then
        GlobalProperties.RTCP = False
      End If

      Dim CurrentIndex As Integer = Me.ListPoints.SelectedIndex
      SimulateTraceClear()
      ' Assigning the current index again in the loop would not raise the event, so the handler is
      ' called directly to move to the starting point.
      ListPoints_SelectedIndexChanged(sender, e)

      For i = CurrentIndex To Me.ListPoints.Items.Count - 1
        Me.ListPoints.SelectedIndex = i
        Application.DoEvents()
        ' The handler clears GlobalStop before each move, so a true value here means a stop came
        ' during that move or a move failed.
        If GlobalStop Then Exit For
      Next

      Me.TeachMode = enumTeachMode.Edit
      Me.ButTLPlay.Enabled = True
      Me.ToolStripMain.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Sets the shared stop flag and also breaks the running operation in PowerMill.
  ''' </summary>
  Private Sub ButTLPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTLStop.Click
    GlobalStop = True
    Pmill.Break()
  End Sub

  ''' <summary>
  ''' Discards the program after the unsaved-changes check, returns to the coordinates screen and
  ''' re-enables the robot setup controls that loading disabled.
  ''' </summary>
  Private Sub ButTLClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTLClose.Click
    If WarnUserTeachAndLearnProgramChangedAndCanClose() = False Then Exit Sub

    Me.NewTL()
    Me.ListPoints.Items.Clear()

    Me.DisplayScreen(enumScreen.Coordinates)
    Me.DisplayJogSpeedInformations()
    Me.UpdateTeachPendantDisplay(Nothing)

    oCurrentlyTeachAndLearnActive = False
    oRobotCell.CboRobotSetup.Enabled = True
    oRobotCell.ButOpenRobotCellConfig.Enabled = True
  End Sub

  ''' <summary>
  ''' A press on the list during playback requests a stop, so the click does not fight the play
  ''' loop.
  ''' </summary>
  Private Sub ListPoints_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListPoints.MouseDown
    If Me.TeachMode = enumTeachMode.Play Then
      GlobalStop = True
    End If
  End Sub

  ''' <summary>
  ''' Moves the robot to the selected point. GlobalStop is set first so any selection change
  ''' interrupts a move in progress, and is then cleared before the new move starts.
  ''' </summary>
  Private Sub ListPoints_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPoints.SelectedIndexChanged
    GlobalStop = True
    If Me.IsMovingUpDown = True Then Exit Sub

    If Me.ToolStripMain.Enabled = True Then
      Me.ToolStripMain.Enabled = False
      Me.ToolStripMain.Refresh()
    End If

    If Me.TeachMode <> enumTeachMode.Play Then
      Me.UpdateTLButtonStatus()
      If GlobalProperties.RTCP Then
        GlobalProperties.RTCP = False
      End If
    End If

    Dim Success As Boolean = True
    Application.DoEvents()
    GlobalStop = False
    DisplayInformation(Translations.Translate("Moving") & "...", False)

    If Me.ListPoints.SelectedItems.Count = 1 Then
      Me.PnlProgram.Enabled = False
      Me.PnlProgram.Refresh()

      Pmill.DialogsAndMessagesOFF(True)
      Dim RDestination As PowerMILLSimuPoint = oTLMemory.Points(Me.ListPoints.SelectedIndex)
      Dim CurrentRobotPosition As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)

      Me.TxtFeedrate.Text = RDestination.Feedrate.ToString
      ' A zero or negative stored feedrate is replaced in the box by PowerMill's cutting feedrate
      ' value.
      If Me.TxtFeedrate.Value <= 0 Then
        Me.TxtFeedrate.Text = Pmill.GetParameterValueTerse("Feedrate.Cutting.Value")
      End If

      ' Joint points are jogged in joint space; Linear and any other type are jogged along the TCP
      ' path.
      If RDestination.RobotMoveType = RobotMoveType.Joint Then
        Success = GoToPowerMILLPoint(RDestination, CurrentRobotPosition, JogType.Joint, JogSpeedSmoothing(RobotMoveType.Linear), JogSpeedSmoothing(RobotMoveType.Joint))
      Else
        Success = GoToPowerMILLPoint(RDestination, CurrentRobotPosition, JogType.TCP, JogSpeedSmoothing(RobotMoveType.Linear), JogSpeedSmoothing(RobotMoveType.Joint))
      End If

      Pmill.DialogsAndMessagesON(True)
      Me.PnlProgram.Enabled = True
      Me.PnlProgram.Refresh()
    End If

    DisplayMovingInformation(Success)

    ' During playback the loop in ButTLPlay_Click re-enables the toolstrip when it finishes.
    If Me.TeachMode <> enumTeachMode.Play Then
      Me.ToolStripMain.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' On failure it shows the error box only when no stop was already requested, so a failure caused
  ''' by stopping stays silent, and it sets GlobalStop so playback ends.
  ''' </summary>
  Private Sub DisplayMovingInformation(ByVal Success As Boolean)
    If Success = False Then
      DisplayInformation(Translations.Translate("Stopped") & " | " & Translations.Translate("Position not reached"), True)
      If GlobalStop = False Then
        GlobalStop = True
        MessageBox.Show(Translations.Translate("Error during robot motion"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If

      Return
    End If

    If GlobalStop Then
      DisplayInformation(Translations.Translate("Stopped"), False)

      Return
    End If

    DisplayInformation(Translations.Translate("Position reached"), False)
  End Sub
#End Region

#Region "Labels"
  Private Sub LabWorkplaneName_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabUserWorkplaneName.VisibleChanged
    Me.LabUserWorkplaneName.BringToFront()
  End Sub

  ''' <summary>
  ''' Rebuilds the menu each time it opens: a "Global transform" item named "World", a separator,
  ''' then PowerMill's workplanes. The item matching the name in that menu's label gets a green icon
  ''' and the rest get a red one. The click handler depends on which menu is passed in.
  ''' </summary>
  Private Sub LoadWorkplaneList(ByVal CMS As ContextMenuStrip)

    CMS.Items.Clear()
    Dim lWorkplaneList As List(Of String) = Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Workplane)

    Dim MenuItem As ToolStripMenuItem = New ToolStripMenuItem(Translations.Translate("Global transform"), My.Resources.resIcon.WkpOn32)
    MenuItem.Name = "World"
    If CMS Is Me.CMSOrigin Then
      If Me.LabOriginWorkplaneName.Text = Translations.Translate("Global transform") Then
        MenuItem.Image = My.Resources.resIcon.WkpGreen32_1
      End If
      AddHandler MenuItem.Click, AddressOf MenuWkpOrigin_Click
    ElseIf CMS Is Me.CMSUser Then
      If Me.LabUserWorkplaneName.Text = Translations.Translate("Global transform") Then
        MenuItem.Image = My.Resources.resIcon.WkpGreen32_1
      End If
      AddHandler MenuItem.Click, AddressOf MenuWkpUser_Click
    End If
    CMS.Items.Add(MenuItem)
    CMS.Items.Add(New ToolStripSeparator)

    For Each WPName As String In lWorkplaneList
      MenuItem = New ToolStripMenuItem(WPName, My.Resources.resIcon.WkpRed32_1)
      MenuItem.Name = WPName
      If CMS Is Me.CMSOrigin Then
        If WPName = Me.LabOriginWorkplaneName.Text Then
          MenuItem.Image = My.Resources.resIcon.WkpGreen32_1
        End If
        AddHandler MenuItem.Click, AddressOf MenuWkpOrigin_Click
      ElseIf CMS Is Me.CMSUser Then
        If WPName = Me.LabUserWorkplaneName.Text Then
          MenuItem.Image = My.Resources.resIcon.WkpGreen32_1
        End If
        AddHandler MenuItem.Click, AddressOf MenuWkpUser_Click
      End If
      CMS.Items.Add(MenuItem)
    Next

  End Sub

  ''' <summary>
  ''' The item's text is shown even when no workplane of that name exists, as with "Global
  ''' transform"; in that case an empty name is passed for activation and for the matrix.
  ''' </summary>
  Private Sub MenuWkpOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim WPName As String = CType(sender, ToolStripMenuItem).Text
    Me.LabOriginWorkplaneName.Text = WPName
    If Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, WPName) = False Then
      WPName = ""
    End If

    ActivateWorkplane(WPName, False)

    oMatrix = GetPowerMILLWorkplaneMatrix(WPName)

    UpdateTeachPendantDisplay(oCurrentPowerMILLSimuPoint)

  End Sub

  ''' <summary>
  ''' Stores the jog workplane name, or an empty name when the chosen item is not an existing
  ''' workplane.
  ''' </summary>
  Private Sub MenuWkpUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim WPName As String = CType(sender, ToolStripMenuItem).Text
    Me.LabUserWorkplaneName.Text = WPName
    Me.oLastLabUserWorkplaneNameDisplayed = WPName

    If Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, WPName) Then
      oUserJOGWorkplane = WPName
    Else
      oUserJOGWorkplane = ""
    End If

    ActivateWorkplane(oUserJOGWorkplane, False)

  End Sub

  Private Sub CMSOrigin_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMSOrigin.Opening
    LoadWorkplaneList(Me.CMSOrigin)
  End Sub

  Private Sub CMSUser_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMSUser.Opening
    LoadWorkplaneList(Me.CMSUser)
  End Sub

  ''' <summary>
  ''' The origin menu is not offered while jogging in HEAD or TABLE coordinates.
  ''' </summary>
  Private Sub LabOriginName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabOriginWorkplaneName.Click
    If Me.JogCoordinateSystem = Jog.HEAD Or Me.JogCoordinateSystem = Jog.TABLE Then
      Exit Sub
    End If
    If Not LabOriginWorkplaneName.ContextMenuStrip Is Nothing Then _
    LabOriginWorkplaneName.ContextMenuStrip.Show(Windows.Forms.Cursor.Position)

  End Sub

  Private Sub LabWorkplaneName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabUserWorkplaneName.Click
    If Not LabUserWorkplaneName.ContextMenuStrip Is Nothing Then _
    LabUserWorkplaneName.ContextMenuStrip.Show(Windows.Forms.Cursor.Position)
  End Sub

  Private Sub PnlE_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PnlCoordE.VisibleChanged
    Me.PnlCoordE.Refresh()
  End Sub
#End Region

#Region "Simulation feature"

  ''' <summary>
  ''' Toggles whether a trace is drawn while jogging.
  ''' </summary>
  Private Sub TSTraceState_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSTraceState.Click
    TraceOnWhileJogging = Not TraceOnWhileJogging
  End Sub

#End Region
#End Region


  ''' <summary>
  ''' Sets the move type that the add methods store on new points.
  ''' </summary>
  Private Sub TSMenuJointMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuJointMove.Click
    CurrentMoveSelected = RobotMoveType.Joint
    GlobalVariables.oDEBUG.AddMessage("CurrentMoveSelected=" & CurrentMoveSelected.ToString(), frmDEBUG.EnumDebugType.IsOther)
  End Sub

  Private Sub TSMenuLinearMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuLinearMove.Click
    CurrentMoveSelected = RobotMoveType.Linear
    GlobalVariables.oDEBUG.AddMessage("CurrentMoveSelected=" & CurrentMoveSelected.ToString(), frmDEBUG.EnumDebugType.IsOther)
  End Sub


End Class
