' Attaches the simulation to the start of the active toolpath, saves and restores robot axis
' positions through position files, and sets up the axis controls for the current solver.
' SimulateAttachStart locks the buttons, stops replay, reads the robot position, reapplies the
' current tool orientation and tool axis constraints through their button handlers, and attaches
' to the toolpath. It then calls SaveTempRobSimFileStartRecording to close the previous recording
' and start a new one in a temporary file, and finally unlocks the buttons. Position files are
' XML, with a Robot node plus one node for each axis from A1 to A6 and E1 to E12, and they are
' read back one axis at a time. Shared state lives in GlobalVariables and in the simulation
' player's last-simulation file path.
Imports RobotSimulationLibrary

Partial Friend Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl


    Private Sub ButSimulationAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSimulationAttach.Click
        ' The Boolean result is discarded here; a failed attach shows only through the warning
        ' state of the attach button.
        SimulateAttachStart()
    End Sub
    ''' <summary>
    ''' Returns False at once when there is no active toolpath, and no button is touched in that
    ''' case. Otherwise it returns the attach result, not the recording result, so a True value does
    ''' not mean recording started.
    ''' </summary>
    Friend Function SimulateAttachStart() As Boolean

        If PowerMILLProject.ActiveToolpathName = "" Then
            Return False
        End If

        GlobalVariables.oDEBUG.AddMessage("SimulateAttachStart -> Started...", frmDEBUG.EnumDebugType.IsOther, Nothing)

        ' The buttons are disabled and repainted with Refresh because the UI thread stays busy
        ' until the end of this method, so they would not repaint otherwise.
        ButSimulationAttach.Enabled = False
        ButSimulationAttach.Refresh()
        ButOpenAndPlaySimulation.Enabled = False
        GlobalVariables.oReplayToolBarTP.TSOpenAndPlaySimulation.Enabled = False
        ButRecordPreviousMoves.Enabled = False
        ButRecordPreviousMoves.Refresh()
        ButBackToPreviousStart.Enabled = False
        ButBackToPreviousStart.Refresh()

        ' Replay is stopped before the start position is read, so the stored position is not taken
        ' from a point in the middle of playback.
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        'On Robot we dont use the RTCP mode...
        If GlobalVariables.oRobotCell.ChkOnOffRTCP.Checked Then
            GlobalVariables.oRobotCell.ChkOnOffRTCP.Checked = False
        End If

        'We get the current powermill Robot position
        GlobalVariables.RobotToolpathSimulationStartPosition = PowerMILLFun.GetCurrentPowerMILLRobotPosition(False)

        ' Calling the handler of the current constraint with Nothing arguments reapplies that
        ' constraint for the new toolpath. Towards shares the vector handler with UserDefined. A
        ' value not listed here reapplies nothing.
        Select Case GlobalVariables.oCurrentToolOrientationVectorConstraint
            Case RobotSimulationLibrary.Enumerators.ToolConstraint.Free
                ButToolWpFree_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolConstraint.Normals
                ButToolWpFollow_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolConstraint.UserDefined
                ButToolWpVector_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolConstraint.Guide
                ButToolWpOrientationVector_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolConstraint.Away
                ButToolWpAway_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolConstraint.Towards
                ButToolWpVector_Click(Nothing, Nothing)
        End Select

        ' Unlike the orientation constraint above, an unknown axis constraint falls back to the
        ' free handler, so the constraint is reset rather than left as it was.
        Select Case GlobalVariables.oCurrentToolAxisConstraint
            Case RobotSimulationLibrary.Enumerators.ToolAxisConstraint.None
                ButToolAxisFree_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolAxisConstraint.Plane
                ButToolAxisPlane_Click(Nothing, Nothing)
            Case RobotSimulationLibrary.Enumerators.ToolAxisConstraint.Direction
                ButToolAxisVector_Click(Nothing, Nothing)
            Case Else 'Maybe never happens
                ButToolAxisFree_Click(Nothing, Nothing)
        End Select


        Dim TestAttach As Boolean
        ' The configuration flag decides whether external axes stay locked while the robot is
        ' moved to the toolpath start.
        TestAttach = PowerMILLFun.SimulateToolPathAttach(PowerMILLProject.ActiveToolpathName, GlobalVariables.oAppConfig.LockExternalAxesWhenAttachToStart)

        If GlobalVariables.oAppConfig.IsTraceLimitOn Then
            ' The traced axis ranges are cleared only when trace limits are on, and only after the
            ' attach has moved the robot.
            Functions.ResetAxesRange()
        End If

        ' The recording outcome picks the play icons: the "Rec" variants when a new recording
        ' started, the plain ones otherwise. It also sets whether moves may be recorded.
        If SaveTempRobSimFileStartRecording() Then
            'we start recording...
            IsAllowedToRecordSimulation = True
            ButRecordPreviousMoves.Enabled = True
            ButPlay.Image = My.Resources.resIcon.PlayRec32_1
            ButPlayFast.Image = My.Resources.resIcon.PlayFastRec32_1
        Else
            'we DO NOT start recording...
            IsAllowedToRecordSimulation = False
            ButRecordPreviousMoves.Enabled = False
            ButPlay.Image = My.Resources.resIcon.Play32_2
            ButPlayFast.Image = My.Resources.resIcon.PlayFast32_1
        End If

        ' A failed attach is not an early exit. The button goes to its warning state, and the
        ' controls below are still re-enabled.
        If TestAttach Then
            ButSimulationAttach.Image = My.Resources.resIcon.Back32_2
            GlobalVariables.IsAttachButtonOnWarningState = False
        Else
            SetRewindButtonToWarningState()

        End If
        ' These controls come back in both outcomes. ButRecordPreviousMoves keeps the state set by
        ' the recording branch above.
        ButSimulationAttach.Enabled = True
        ButOpenAndPlaySimulation.Enabled = True
        GlobalVariables.oReplayToolBarTP.TSOpenAndPlaySimulation.Enabled = True

        GlobalVariables.oRemote.EnablePlayButtons(True)

        ButBackToPreviousStart.Enabled = True
        GlobalVariables.oDEBUG.AddMessage("SimulateAttachStart -> Finished...", frmDEBUG.EnumDebugType.IsOther, Nothing)

        Return TestAttach


    End Function

    ''' <summary>
    ''' Does nothing and returns False while a recording is already running. Otherwise it queues the
    ''' previous temporary file for deletion, stops recording, and tags that file with the active
    ''' machine tool and toolpath names. It then makes a new temporary file, queues it too, and
    ''' returns whether recording into it could be started.
    ''' </summary>
    Private Function SaveTempRobSimFileStartRecording() As Boolean

        If GlobalVariables.IsRecording = False Then
            If PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation.Trim <> "" Then
                ' A blank previous path is skipped, so a first attach queues nothing. The file is
                ' only queued here, because it is still patched below.
                GlobalVariables.oFileToDeleteWhenShutDown.Add(PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation)
                GlobalVariables.oDEBUG.AddMessage("To delete: " & PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation, frmDEBUG.EnumDebugType.IsOther, Nothing)
            End If

            ' Recording is switched off before the previous file is patched, so the patch works on
            ' the file as the finished recording left it.
            PowerMILLFun.SimulateRecordOFF()

            Dim RecSimPath As String

            Functions.PatchRobSimFileWithSoftwareInformations(PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation, PowerMILLProject.ActiveMachineToolName, PowerMILLProject.ActiveToolpathName)


            ' GetTempFileName creates an empty file with a unique name in the user's temp folder.
            ' It is registered for deletion at shutdown straight away, so it is cleaned up even if
            ' it is never replayed.
            PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation = System.IO.Path.GetTempFileName
            GlobalVariables.oFileToDeleteWhenShutDown.Add(PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation)

            RecSimPath = PowerMillRobot.SimulationPlayer.SimulationFilePathOfTheLastSimulation

            ' The result of SimulateRecordON is what decides, in SimulateAttachStart, whether
            ' recording counts as started.
            Return PowerMILLFun.SimulateRecordON(RecSimPath)

        End If

        Return False
    End Function


    ''' <summary>
    ''' Replay is stopped and a project must exist before the save dialog opens. The chosen .RobPos
    ''' file in the positions library is replaced, not appended to.
    ''' </summary>
    Private Sub ButSaveCurrentPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSaveCurrentPosition.Click

        GlobalVariables.oReplayToolBarTP.StopSimulation()

        If Not PowerMILLProjectExists(True) Then Exit Sub

        Dim theFile As String
        Dim oFileDialog As New frmGetFileSave(GlobalVariables.oAppConfig.LibraryOfPositions, "*.RobPos", True)

        If oFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            theFile = oFileDialog.FileName

            If System.IO.File.Exists(theFile) Then
                System.IO.File.Delete(theFile)
            End If

            'WriteFile
            Dim MyRSXML As New XmlDOM(theFile) With { _
                     .AutoSaveXml = False}

            ' Layout: the Robot node carries MANUFACTURER and NAME, and each Axis/Xn node carries
            ' NAME (the axis address) and VALUE (CurrentPowerMillValue(True) as text). All twelve
            ' external axes are written every time. ToString follows the current culture, so a
            ' value may be saved as "12,5"; the reader handles this by turning commas into dots.
            MyRSXML.WriteAttribute("Robot", "MANUFACTURER", GlobalVariables.Robot.Configuration.RobotManufacturer.ToString)
            MyRSXML.WriteAttribute("Robot", "NAME", GlobalVariables.Robot.Configuration.RobotName)

            MyRSXML.WriteAttribute("Axis/A1", "NAME", GlobalVariables.Robot.A1.Address)
            MyRSXML.WriteAttribute("Axis/A1", "VALUE", RobotAxisA1.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/A2", "NAME", GlobalVariables.Robot.A2.Address)
            MyRSXML.WriteAttribute("Axis/A2", "VALUE", RobotAxisA2.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/A3", "NAME", GlobalVariables.Robot.A3.Address)
            MyRSXML.WriteAttribute("Axis/A3", "VALUE", RobotAxisA3.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/A4", "NAME", GlobalVariables.Robot.A4.Address)
            MyRSXML.WriteAttribute("Axis/A4", "VALUE", RobotAxisA4.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/A5", "NAME", GlobalVariables.Robot.A5.Address)
            MyRSXML.WriteAttribute("Axis/A5", "VALUE", RobotAxisA5.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/A6", "NAME", GlobalVariables.Robot.A6.Address)
            MyRSXML.WriteAttribute("Axis/A6", "VALUE", RobotAxisA6.CurrentPowerMillValue(True).ToString)

            'External Axes
            MyRSXML.WriteAttribute("Axis/E1", "NAME", GlobalVariables.Robot.E1.Address)
            MyRSXML.WriteAttribute("Axis/E1", "VALUE", RobotAxisE1.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E2", "NAME", GlobalVariables.Robot.E2.Address)
            MyRSXML.WriteAttribute("Axis/E2", "VALUE", RobotAxisE2.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E3", "NAME", GlobalVariables.Robot.E3.Address)
            MyRSXML.WriteAttribute("Axis/E3", "VALUE", RobotAxisE3.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E4", "NAME", GlobalVariables.Robot.E4.Address)
            MyRSXML.WriteAttribute("Axis/E4", "VALUE", RobotAxisE4.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E5", "NAME", GlobalVariables.Robot.E5.Address)
            MyRSXML.WriteAttribute("Axis/E5", "VALUE", RobotAxisE5.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E6", "NAME", GlobalVariables.Robot.E6.Address)
            MyRSXML.WriteAttribute("Axis/E6", "VALUE", RobotAxisE6.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E7", "NAME", GlobalVariables.Robot.E7.Address)
            MyRSXML.WriteAttribute("Axis/E7", "VALUE", RobotAxisE7.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E8", "NAME", GlobalVariables.Robot.E8.Address)
            MyRSXML.WriteAttribute("Axis/E8", "VALUE", RobotAxisE8.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E9", "NAME", GlobalVariables.Robot.E9.Address)
            MyRSXML.WriteAttribute("Axis/E9", "VALUE", RobotAxisE9.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E10", "NAME", GlobalVariables.Robot.E10.Address)
            MyRSXML.WriteAttribute("Axis/E10", "VALUE", RobotAxisE10.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E11", "NAME", GlobalVariables.Robot.E11.Address)
            MyRSXML.WriteAttribute("Axis/E11", "VALUE", RobotAxisE11.CurrentPowerMillValue(True).ToString)

            MyRSXML.WriteAttribute("Axis/E12", "NAME", GlobalVariables.Robot.E12.Address)
            MyRSXML.WriteAttribute("Axis/E12", "VALUE", RobotAxisE12.CurrentPowerMillValue(True).ToString)

            ' AutoSaveXml is False, so nothing reaches the disk until this Save call writes all
            ' attributes at once.
            MyRSXML.Save()

        End If
    End Sub


    ''' <summary>
    ''' Accepts both saved .RobPos positions and .RobSim recordings. RTCP is turned off before any
    ''' axis is moved.
    ''' </summary>
    Private Sub ButOpenExistingPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpenExistingPosition.Click

        GlobalVariables.oReplayToolBarTP.StopSimulation()

        If Not PowerMILLProjectExists(True) Then Exit Sub

        Dim theFile As String
        Dim oFileDialog As New frmGetFileOpen(GlobalVariables.oAppConfig.LibraryOfPositions, "*.RobPos", True)

        If oFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            theFile = oFileDialog.FileName

            PowerMillRobot.GlobalProperties.RTCP = False

            Try

                ' The extension is compared exactly, so a name ending in lower-case ".robpos"
                ' matches neither case. Nothing is loaded then, but GoToUserPosition and the
                ' calculator update below still run.
                Select Case System.IO.Path.GetExtension(theFile)
                    Case ".RobPos"
                        'Go To Saved Position
                        Dim MyRSXML As New XmlDOM(theFile)

                        Try
                            ' Each axis has its own Try, so a missing or unparsable VALUE leaves
                            ' only that axis unchanged and the others are still read. Commas
                            ' become dots before parsing with _nfi, so a stored "-45,25" is read
                            ' as -45.25 when _nfi uses a dot separator.
                            RobotAxisA1.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/A1", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisA2.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/A2", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisA3.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/A3", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisA4.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/A4", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisA5.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/A5", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisA6.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/A6", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        'Ajout des informations pour les autres axes
                        Try
                            ' External axes follow the same per-axis pattern. A file saved for a
                            ' robot with fewer axes simply skips the ones that fail.
                            RobotAxisE1.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E1", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE2.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E2", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE3.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E3", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE4.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E4", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE5.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E5", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE6.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E6", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE7.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E7", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE8.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E8", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE9.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E9", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE10.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E10", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE11.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E11", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                        Try
                            RobotAxisE12.Value(True) = Convert.ToDouble(MyRSXML.ReadAttribute("Axis/E12", "VALUE").Replace(",", "."), _nfi)
                        Catch ex As Exception
                            'Pas de valeur pour cet axe
                        End Try

                    Case ".RobSim"
                        ' For a recorded simulation, the robot jogs in joint mode to the first
                        ' point stored in that file.
                        PowerMILLFun.GoToPowerMILLPoint(Functions.GetFirstPointOfRobSimFile(theFile), RobotSimulationLibrary.Enumerators.JogType.Joint)

                End Select

                ' GoToUserPosition and the workplane calculator update run after either branch.
                ' Any exception from these or from the .RobSim branch ends in the wrong-format
                ' message, not a crash.
                GoToUserPosition()

                Functions.UpdateWorkplaneCalculator()

            Catch ex As Exception

                MessageBox.Show("Wrong file format!", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try


        End If
    End Sub


    ''' <summary>
    ''' Runs once for each RobotAxisControl in PnlSimulation. Simpost1 and Simpost2 attach the
    ''' priority and minimum-limit menus to the labels. Automatic clears limits and priorities and
    ''' removes the menus. Any other solver only removes the menus.
    ''' </summary>
    Friend Sub EnableDisableSolverFunctionalities()

        For Each AxisControl As RobotAxisControl In PnlSimulation.Controls

            Select Case GlobalVariables.Robot.Configuration.Solver
                Case RobotSimulationLibrary.Enumerators.Solver.Simpost1, RobotSimulationLibrary.Enumerators.Solver.Simpost2
                    AxisControl.LabAxisName.ContextMenuStrip = AxisControl.MenuPriority
                    AxisControl.LabPriority.ContextMenuStrip = AxisControl.MenuPriority
                    AxisControl.LabLimits.ContextMenuStrip = AxisControl.MenuMinLimit

                Case RobotSimulationLibrary.Enumerators.Solver.Automatic
                    ' The solver is set to Simpost1 while each existing axis has its limit unset
                    ' and its priority set to automatic, and is then set back to Automatic.
                    ' Because this sits inside the control loop, the reset repeats once for each
                    ' axis control in the panel.
                    GlobalVariables.Robot.Configuration.Solver = RobotSimulationLibrary.Enumerators.Solver.Simpost1

                    For AxisIndex As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                        Dim TheJoint As RobotSimulationLibrary.Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(AxisIndex)
                        If GlobalVariables.Robot.Axis(TheJoint).Exists Then
                            ' UnSet is passed with 0.0 as its value, which clears the limit rather
                            ' than setting it to zero.
                            PowerMILLFun.SetRobotAxisLimit(TheJoint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.UnSet, 0.0)
                            PowerMILLFun.SetRobotAxisPriority(TheJoint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsAUTO)
                        End If
                    Next

                    GlobalVariables.Robot.Configuration.Solver = RobotSimulationLibrary.Enumerators.Solver.Automatic
                    AxisControl.LabAxisName.ContextMenuStrip = Nothing
                    AxisControl.LabPriority.ContextMenuStrip = Nothing
                    AxisControl.LabLimits.ContextMenuStrip = Nothing

                Case Else
                    AxisControl.LabAxisName.ContextMenuStrip = Nothing
                    AxisControl.LabPriority.ContextMenuStrip = Nothing
                    AxisControl.LabLimits.ContextMenuStrip = Nothing
            End Select

        Next

    End Sub


    ''' <summary>
    ''' Returns the PRI_TpC_Start user parameter of the active toolpath. It returns an empty string
    ''' when there is no active toolpath or the parameter is not present.
    ''' </summary>
    Public Function GetActiveToolpathStartPosition() As String

        If PowerMILLProject.ActiveToolpathName = "" Then
            Return ""
        End If

        Dim UserParameters As Dictionary(Of String, String) = PowerMILLFun.GetUserParametersDictionary(PowerMILLAutomation.enumEntityType.Toolpath, PowerMILLProject.ActiveToolpathName)

        For Each ParameterName As String In UserParameters.Keys
            If ParameterName = "PRI_TpC_Start" Then
                Return UserParameters(ParameterName)
            End If
        Next

        Return ""

    End Function


    ''' <summary>
    ''' Enables or disables the controls that must not be used during recording. When enabling, the
    ''' trace reset button follows the trace limit setting instead of EnableIt. DoEvents lets the
    ''' new states repaint before the caller goes on.
    ''' </summary>
    Private Sub EnableDisableControlForRecording(ByVal EnableIt As Boolean)

        GlobalVariables.oReplayToolBarContainer.Enabled = EnableIt
        ButSimulationAttach.Enabled = EnableIt
        ButRecordPreviousMoves.Enabled = EnableIt
        ButGoToHomeRobot.Enabled = EnableIt
        ButEditOrientationVectors.Enabled = EnableIt
        ButSaveCurrentPosition.Enabled = EnableIt
        TxtRobotCurrentConfig.Enabled = EnableIt

        If EnableIt Then
            ButTraceLimitsReset.Enabled = GlobalVariables.oAppConfig.IsTraceLimitOn
        Else
            ButTraceLimitsReset.Enabled = EnableIt
        End If

        Application.DoEvents()

    End Sub


End Class
