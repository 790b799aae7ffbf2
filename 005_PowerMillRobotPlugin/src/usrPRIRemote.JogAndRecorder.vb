' Handles the jog buttons, the wrist flip, the capture of constraint vectors and the saving of
' recorded simulations for the robot remote-control panel, plus a few layout and toggle handlers.
' Each jog button feeds ExecuteJog, which sends one step, waits about 110 ms and then repeats
' steps while pumping messages, until the MouseUp or MouseLeave handlers set the shared
' StopDynamicJog flag. A wrist flip first tries FlipWrist on the current position and falls back
' to FlipWrist2015, which works on the axis entry values. Saving runs SavePreviousSimulation,
' which copies the temporary recording through SaveTempRobSimFiletoFile, patches it with
' PatchRobSimFileWithPMParameters and then registers it with the project and the replay toolbar.
' Several handlers read and write shared state in GlobalVariables and exit early while the plugin
' is loading.
#Region " Option Statements "

Option Explicit On
Option Infer Off
Option Strict On

#End Region

#Region " Imports "

Imports System
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports System.IO

#End Region

Partial Friend Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl


#Region " Class  Rem Control "

    '----------------------------
    Private Sub EnableDisableControlForPlaying(ByVal EnableIt As Boolean)

        ' While no recording is running, the recording controls follow the same enabled state as
        ' the playback controls; during a recording they are left as they are.
        If Not GlobalVariables.IsRecording Then EnableDisableControlForRecording(EnableIt)

        ButGoToHomeRobot.Enabled = EnableIt
        ButOpenExistingPosition.Enabled = EnableIt
        PnlSimulation.Enabled = EnableIt
        TabControlOptions.Enabled = EnableIt
        OnOffGraphicsLock.Enabled = EnableIt
        OnOffTraceAxisLimits.Enabled = EnableIt

    End Sub
    '----------------------------
    Public Sub EnableRemoteControlControls(ByVal EnabletIt As Boolean)

        ' Public switch for the whole remote-control surface. Unlike
        ' EnableDisableControlForPlaying it also covers the attach and save-position buttons, and
        ' it leaves the recording controls and the trace-limits switch alone.
        TabControlOptions.Enabled = EnabletIt
        PnlSimulation.Enabled = EnabletIt
        ButSimulationAttach.Enabled = EnabletIt
        ButGoToHomeRobot.Enabled = EnabletIt
        ButSaveCurrentPosition.Enabled = EnabletIt
        ButOpenExistingPosition.Enabled = EnabletIt
        OnOffGraphicsLock.Enabled = EnabletIt

    End Sub
    '----------------------------
    Private Sub DoJog(ByVal oJogType As RobotSimulationLibrary.Enumerators.JogDirection,
                      ByVal [Value] As Double)

        ' Exceptions from the simulated jog are swallowed, so a failed step ends quietly and
        ' ExecuteJog's loop simply calls again on its next pass.
        Try
            ' A zero increment sends nothing to PowerMill, so with TxtJogIncrement at 0 a held
            ' button produces no motion, even though ExecuteJog keeps looping.
            If Value <> 0 Then
                PowerMILLFun.SimulateJog(oJogType, Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub WaitForDynamicJog()

        ' Pauses the UI thread for eleven 10 ms sleeps (i counts from 1 to 11 before i > 10
        ' holds), about 110 ms in all, which separates the first step of a press from the repeated
        ' steps.
        Dim i As Integer = 0

        Do
            Threading.Thread.Sleep(10)
            i += 1
        Loop Until i > 10

    End Sub
    '----------------------------
    Private Sub ButJogUp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogXPos.MouseDown

        Try
            ' When the part is not on the table, the jog sense is mirrored: this button sends
            ' JogUp with the part on the table and JogDown otherwise. The other linear buttons
            ' apply the same swap to their own pair.
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                ExecuteJog(JogDirection.JogUp, TxtJogIncrement.Value)
            Else
                ExecuteJog(JogDirection.JogDown, TxtJogIncrement.Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogXNeg.MouseDown

        Try
            ' Mirror of the handler above: JogDown with the part on the table, JogUp otherwise.
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                ExecuteJog(JogDirection.JogDown, TxtJogIncrement.Value)
            Else
                ExecuteJog(JogDirection.JogUp, TxtJogIncrement.Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogLeft_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogYPos.MouseDown

        Try
            ' JogLeft with the part on the table, JogRight otherwise; the Y-negative handler below
            ' does the reverse.
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                ExecuteJog(JogDirection.JogLeft, TxtJogIncrement.Value)
            Else
                ExecuteJog(JogDirection.JogRight, TxtJogIncrement.Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogRight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogYNeg.MouseDown

        Try
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                ExecuteJog(JogDirection.JogRight, TxtJogIncrement.Value)
            Else
                ExecuteJog(JogDirection.JogLeft, TxtJogIncrement.Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogOut_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogZPos.MouseDown

        Try
            ' JogOut with the part on the table, JogIn otherwise; the Z-negative handler below
            ' does the reverse.
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                ExecuteJog(JogDirection.JogOut, TxtJogIncrement.Value)
            Else
                ExecuteJog(JogDirection.JogIn, TxtJogIncrement.Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogIn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogZNeg.MouseDown

        Try
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                ExecuteJog(JogDirection.JogIn, TxtJogIncrement.Value)
            Else
                ExecuteJog(JogDirection.JogOut, TxtJogIncrement.Value)
            End If
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogUp_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles _
                                   ButJogXNeg.MouseLeave,
                                   ButJogXPos.MouseLeave,
                                   ButJogYNeg.MouseLeave,
                                   ButJogYPos.MouseLeave,
                                   ButJogZNeg.MouseLeave,
                                   ButJogZPos.MouseLeave,
                                   ButJogRZNeg.MouseLeave,
                                   ButJogRZPos.MouseLeave

        ' Raising the flag is what ends the repeat loop in ExecuteJog. Leaving the button counts
        ' as a release, so motion stops when the pointer slides off a held button.
        StopDynamicJog = True

    End Sub
    '----------------------------
    Private Sub ButJogUp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
                                ButJogXNeg.MouseUp,
                                ButJogXPos.MouseUp,
                                ButJogYNeg.MouseUp,
                                ButJogYPos.MouseUp,
                                ButJogZNeg.MouseUp,
                                ButJogZPos.MouseUp,
                                ButJogRZNeg.MouseUp,
                                ButJogRZPos.MouseUp

        ' Releasing any jog button ends the repeat loop. The flag is read inside ExecuteJog after
        ' each DoEvents, and that is where this handler gets the chance to run.
        StopDynamicJog = True

    End Sub
    '----------------------------
    Private Sub ExecuteJog(ByVal oDirection As RobotSimulationLibrary.Enumerators.JogDirection,
                           ByVal [Value] As Double)

        'Stop any previous running dynamic jog
        StopDynamicJog = True
        ' Setting the flag just above ends the loop of any earlier ExecuteJog call still running
        ' further up the stack, because this method can be entered again through DoEvents inside
        ' that loop. Any replay is then stopped before jogging starts.
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        ' PowerMill dialogs and messages are switched off for the jog and switched back on at the
        ' end of this method.
        GlobalVariables.Pmill.DialogsAndMessagesOFF(True, False)

        ' The lock checkbox is read once, so changing it during a held jog does not alter which
        ' priorities are set or restored.
        Dim IsJogLockExternalAxes As Boolean = ChkJogLockExternalAxes.Checked

        ' These locals are passed to the Set...SamePriority calls before the loop and to the
        ' matching restore calls after it, so the restore uses whatever values they hold after the
        ' first call.
        Dim A1Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A2Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A3Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A4Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A5Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A6Pr As MachineToolDefinition.enumRobotAxisPriority

        Dim L7Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim L8Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim L9Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim L10Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim L11Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim L12Pr As MachineToolDefinition.enumRobotAxisPriority

        Dim A7Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A8Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A9Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A10Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A11Pr As MachineToolDefinition.enumRobotAxisPriority
        Dim A12Pr As MachineToolDefinition.enumRobotAxisPriority

        ' For robots only: the six main axes all get medium priority and, when external axes are
        ' locked, every linear and rotary external axis gets low priority for the duration of the
        ' jog.
        If GlobalVariables.Robot.IsARobot Then
            SetRobotAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsMEDIUM,
                                     A1Pr, A2Pr, A3Pr, A4Pr, A5Pr, A6Pr)
            If IsJogLockExternalAxes = True Then
                SetExternalAxesSamePriority(MachineToolDefinition.enumRobotAxisPriority.IsLOW,
                                            L7Pr, L8Pr, L9Pr, L10Pr, L11Pr, L12Pr,
                                            A7Pr, A8Pr, A9Pr, A10Pr, A11Pr, A12Pr)
            End If
        End If

        ' The first step is sent at once on press, and the flag is cleared only afterwards. The
        ' roughly 110 ms wait then separates a single-click step from the auto-repeat.
        DoJog(oDirection, [Value])
        StopDynamicJog = False

        WaitForDynamicJog()
        ' DoEvents lets a MouseUp or MouseLeave that arrived during the wait set StopDynamicJog
        ' before the loop begins, so a quick click yields exactly one step.
        Windows.Forms.Application.DoEvents()

        ' Auto-repeat sends one increment per pass while the button is held. DoEvents on each pass
        ' is the only point where the release handlers can run, since all of this executes on the
        ' UI thread.
        Do
            If StopDynamicJog Then Exit Do
            DoJog(oDirection, [Value])
            Windows.Forms.Application.DoEvents()
        Loop

        ' Priorities are restored under the same conditions as when they were set, using the lock
        ' state captured before the jog.
        If GlobalVariables.Robot.IsARobot Then
            SetRobotAxesPriority(A1Pr, A2Pr, A3Pr, A4Pr, A5Pr, A6Pr)
            If IsJogLockExternalAxes = True Then SetExternalAxesPriority(L7Pr, L8Pr, L9Pr, L10Pr, L11Pr, L12Pr,
                                                                         A7Pr, A8Pr, A9Pr, A10Pr, A11Pr, A12Pr)
        End If

        ' After the loop, the common post-jog work runs and the orientation vectors editor, if
        ' open, is refreshed to the new position before dialogs are switched back on.
        ExecuteCommonActionAfterJog()

        If GlobalVariables.oOrientationVectorsEditor IsNot Nothing Then _
            GlobalVariables.oOrientationVectorsEditor.UpdatePosition()

        GlobalVariables.Pmill.DialogsAndMessagesON(True, False)

    End Sub
    '----------------------------
    Private Sub ButJogYawPos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogRZNeg.MouseDown

        Try
            ' Bound to ButJogRZNeg, this sends JogYawPos using the same increment box as the
            ' linear jogs; the handler below pairs ButJogRZPos with JogYawNeg.
            ExecuteJog(JogDirection.JogYawPos, TxtJogIncrement.Value)
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub ButJogYawNeg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButJogRZPos.MouseDown

        Try
            ExecuteJog(JogDirection.JogYawNeg, TxtJogIncrement.Value)
        Catch ex As Exception
        End Try

    End Sub
    '----------------------------
    Private Sub TxtToolWpPointX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtToolWpYawAngle.KeyDown, TxtToolWpAxisI.KeyDown, TxtToolWpAxisJ.KeyDown, TxtToolWpAxisK.KeyDown

        ' Enter applies the value at once by calling the Validated handler directly, without
        ' waiting for focus to leave the box; e is passed as Nothing, and that handler does not
        ' read it.
        If e.KeyCode = Keys.Enter Then TxtToolWp_Validated(sender, Nothing)

    End Sub
    '----------------------------
    Private Sub TxtToolWp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                   TxtToolWpYawAngle.Validated,
                                   TxtToolWpAxisI.Validated,
                                   TxtToolWpAxisJ.Validated,
                                   TxtToolWpAxisK.Validated,
                                   TxtToolAxisAxisK.Validated,
                                   TxtToolAxisAxisI.Validated,
                                   TxtToolAxisAxisJ.Validated

        'Am I ON the active toolpath
        SetRewindButtonToWarningState()

    End Sub
    '----------------------------
    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs)

        DisplayOptionsForm(Nothing)

    End Sub
    '----------------------------
    Private Sub ButTraceLimitsReset_Click(ByVal sender As System.Object,
                                  ByVal e As System.EventArgs) Handles ButTraceLimitsReset.Click

        ResetAxesRange()

    End Sub
    '----------------------------
    Private Sub ButEditOrientationVectors_Click(sender As Object, e As EventArgs) Handles ButEditOrientationVectors.Click

        ' Only one editor window exists at a time. A new one is created and shown, owned by this
        ' control, only while the global reference is empty; otherwise the click does nothing.
        If GlobalVariables.oOrientationVectorsEditor Is Nothing Then
            GlobalVariables.oOrientationVectorsEditor = New frmOrientationVectorsEditor()
            GlobalVariables.oOrientationVectorsEditor.Show(Me)
        End If

    End Sub
    '----------------------------
    Private Function FlipWrist2015() As Boolean

        ' Fallback wrist flip used by ButFlipHead_Click. It reads A4 to A6 from the RobotAxis
        ' entry controls, computes the flipped set, and writes the values back and moves only when
        ' all three flags below stay True.
        Dim A4 As Double
        Dim A5 As Double
        Dim A6 As Double
        Dim bCanEditA4, bCanEditA5, bCanEditA6 As Boolean

        ' ======================================================================
        ' Récupérer et contrôler la valeur de A5
        ' ======================================================================
        If GlobalVariables.Robot.A4.Exists AndAlso GlobalVariables.Robot.A5.Exists AndAlso GlobalVariables.Robot.A6.Exists Then

            ' Each flag starts True and is cleared when its axis cannot be flipped within the
            ' user-defined limits.
            bCanEditA4 = True
            bCanEditA5 = True
            bCanEditA6 = True

            ' A4 first tries +180 and falls back to −180 only when that passes the user maximum.
            ' With limits of ±185, A4 = 100 gives 280, which is over the maximum, so −80 is used;
            ' A4 = −100 gives 80 directly.
            A4 = RobotAxisA4.Value(True, False) + 180 'Reverse A4 rotation
            ' Contrôler que la limite n'est pas atteinte
            If A4 > GlobalVariables.Robot.A4.UserDefineMax Then
                A4 = RobotAxisA4.Value(True, False) - 180
                ' Contrôler que la limite n'est pas atteinte
                If A4 < GlobalVariables.Robot.A4.UserDefineMin Then
                    bCanEditA4 = False
                End If
            End If


            ' A5 is mirrored through zero (40 becomes −40), and the flip is refused if the result
            ' leaves A5's user range.
            A5 = RobotAxisA5.Value(True, False) * -1 'Reverse A5 rotation
            ' Contrôler que la limite n'est pas atteinte
            If A5 > GlobalVariables.Robot.A5.UserDefineMax Or
            A5 < GlobalVariables.Robot.A5.UserDefineMin Then
                bCanEditA5 = False
            End If

            ' ======================================================================
            ' Récupérer et contrôler la valeur de A6 (en fonction de A5)
            ' ======================================================================
            If bCanEditA5 Then

                ' A6 turns by 180 in a direction set by the sign of the new A5: subtract when A5 ≥
                ' 0, add otherwise. For example, A6 = 30 with new A5 = −40 gives 210; if the
                ' maximum is 180, the next line retries with 30 − 180 = −150.
                If A5 >= 0.0 Then
                    A6 = RobotAxisA6.Value(True, False) - 180
                Else
                    A6 = RobotAxisA6.Value(True, False) + 180
                End If

                ' Contrôler que la limite n'est pas atteinte
                If A6 > GlobalVariables.Robot.A6.UserDefineMax Then A6 = RobotAxisA6.Value(True, False) - 180

                ' Contrôler que la limite n'est pas atteinte
                If A6 < GlobalVariables.Robot.A6.UserDefineMin Then A6 = RobotAxisA6.Value(True, False) + 180

                ' Contrôler que la limite n'est pas atteinte
                If A6 > GlobalVariables.Robot.A6.UserDefineMax Then
                    ' After the two retries A6 is checked once more against both limits. A6 is
                    ' only evaluated when A5 passed; otherwise the final test fails on A5 anyway.
                    bCanEditA6 = False
                End If
                ' Contrôler que la limite n'est pas atteinte
                If A6 < GlobalVariables.Robot.A6.UserDefineMin Then
                    bCanEditA6 = False
                End If

            End If

            ' ======================================================================
            ' Les 3 axes A6 pilotent la position W
            ' ======================================================================
            ' Si tous les axes peuvent être modifiés, sauvegarder les valeurs dans
            ' les TextBox.
            If bCanEditA5 AndAlso bCanEditA6 AndAlso bCanEditA4 Then
                ' The three values are put into the axis entries first, and only then does
                ' GoToPositionFromTextBoxValues apply the position, as the method name implies.
                RobotAxisA4.Value(True, False) = A4
                RobotAxisA5.Value(True, False) = A5
                RobotAxisA6.Value(True, False) = A6
                GoToPositionFromTextBoxValues()
                ' The rewind button is flagged after the move, as after other manual position
                ' changes in this file.
                SetRewindButtonToWarningState()
                Return True
            End If

        End If

        Return False

    End Function
    '----------------------------
    Private Function FlipWrist() As Boolean

        ' Primary wrist flip, working from CurrentRobotPosition rather than the entry boxes. It
        ' returns False as soon as any flipped axis leaves its user range, and only then does
        ' ButFlipHead_Click try FlipWrist2015.
        Dim A4 As Double
        Dim A5 As Double
        Dim A6 As Double

        ' ======================================================================
        ' Récupérer et contrôler la valeur de A5
        ' ======================================================================
        If GlobalVariables.Robot.A4.Exists AndAlso GlobalVariables.Robot.A5.Exists AndAlso GlobalVariables.Robot.A6.Exists Then

            'Reverse A4 rotation
            If CurrentRobotPosition.A4 >= 0.0 Then
                ' A4 moves 180 toward the other side of zero: non-negative values subtract and
                ' negative values add. A4 = 30 gives −150; A4 = −30 gives 150.
                A4 = CurrentRobotPosition.A4 - 180
            Else
                A4 = CurrentRobotPosition.A4 + 180
            End If

            ' Contrôler que la limite n'est pas atteinte
            If A4 < GlobalVariables.Robot.A4.UserDefineMin OrElse
               A4 > GlobalVariables.Robot.A4.UserDefineMax Then
                ' A refusal here returns before A5 and A6 are computed, so nothing moves.
                Return False
            End If

            'Reverse A5 rotation
            A5 = CurrentRobotPosition.A5 * -1

            ' Contrôler que la limite n'est pas atteinte
            If A5 > GlobalVariables.Robot.A5.UserDefineMax Or
               A5 < GlobalVariables.Robot.A5.UserDefineMin Then
                Return False
            End If

            ' ======================================================================
            ' Récupérer et contrôler la valeur de A6 (en fonction de A5)
            ' ======================================================================

            If CurrentRobotPosition.A6 >= 0.0 Then
                ' A6 uses the same sign rule as A4 and does not depend on A5 in this method. For
                ' example, A4 = 30, A5 = −45, A6 = −120 flips to −150, 45, 60, provided each lies
                ' within its limits.
                A6 = CurrentRobotPosition.A6 - 180
            Else
                A6 = CurrentRobotPosition.A6 + 180
            End If

            ' Contrôler que la limite n'est pas atteinte
            If A6 < GlobalVariables.Robot.A6.UserDefineMin OrElse
               A6 > GlobalVariables.Robot.A6.UserDefineMax Then
                Return False
            End If

            ' ======================================================================
            ' Les 3 axes A6 pilotent la position W
            ' ======================================================================
            GoToArticularPosition(New AxisSet With {.A4 = A4,
                                                    .A5 = A5,
                                                    .A6 = A6})
            ' The move above is given an AxisSet with only A4, A5 and A6 filled in; the rewind
            ' button is then flagged as after any manual move.
            SetRewindButtonToWarningState()
            Return True

        End If

        Return False

    End Function
    '----------------------------
    Private Sub ButFlipHead_Click(sender As Object, e As EventArgs) Handles ButFlipWrist.Click

        ' FlipWrist is tried first, and FlipWrist2015 runs only when it returns False. The
        ' fallback's result is ignored, so a refused flip shows no message.
        If Not FlipWrist() Then FlipWrist2015()

    End Sub
    '----------------------------
    Private Sub ButEditToolpathNumPoints_Click(sender As Object, e As EventArgs) Handles ButEditToolpathNumPoints.Click

        ' The point count is appended after four spaces to the translated label, under the fixed
        ' caption.
        MessageBox.Show(Translate("Number of points in the active toolpath (excluding arcs)") & "    " & GetActiveToolpathPointsNumber(),
                        "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    '----------------------------
    Private Sub TSMGetVectorInformationFromCurrentRobotPosition_Click(sender As Object, e As EventArgs) Handles _
    TSMGetVectorInformationFromCurrentRobotPosition.Click

        ' Menu command that copies the current orientation into the constraint boxes and also
        ' activates the vector constraint.
        GetOrientationVectorConstrantFromCurrentPosition(True)

    End Sub
    '----------------------------
    Public Sub GetOrientationVectorConstrantFromCurrentPosition(ByVal ActivateVectorConstraint As Boolean)

        ' Does nothing while no robot is loaded.
        If GlobalVariables.Robot Is Nothing Then Exit Sub
        Dim currentPosition As PowerMILLSimuPoint = CurrentRobotPosition

        ' Index 0 is the machine-tool space (see CboToolpathMachineSpace_SelectedIndexChanged), so
        ' U, V and W are passed through TransformVectorFromToolpathSpaceToMachineToolSpace; any
        ' other index shows them unchanged.
        If CboToolpathMachineSpace.SelectedIndex = 0 Then
            Dim transformedVector As New MathObjects.Vector(0, 0, 0)
            Dim currentVector As New MathObjects.Vector(currentPosition.U, currentPosition.V, currentPosition.W)
            transformedVector = TransformVectorFromToolpathSpaceToMachineToolSpace(GlobalVariables.Robot,
                                                                                   currentPosition, currentVector)
            ' Each component is rounded to three decimals for display, so 0.70710678 shows as
            ' 0.707.
            TxtToolWpAxisI.Text = Math.Round(transformedVector.X, 3).ToString
            TxtToolWpAxisJ.Text = Math.Round(transformedVector.Y, 3).ToString
            TxtToolWpAxisK.Text = Math.Round(transformedVector.Z, 3).ToString
        Else
            TxtToolWpAxisI.Text = Math.Round(currentPosition.U, 3).ToString
            TxtToolWpAxisJ.Text = Math.Round(currentPosition.V, 3).ToString
            TxtToolWpAxisK.Text = Math.Round(currentPosition.W, 3).ToString
        End If
        ' The yaw angle is reset to 0 for a freshly captured vector.
        TxtToolWpYawAngle.Text = "0"

        ' The Validated handler is called directly to flag the rewind button, because setting Text
        ' in code does not raise Validated.
        TxtToolWp_Validated(Nothing, Nothing)

        ' With the flag set, the vector button's click handler runs so the captured vector becomes
        ' the active constraint. CboToolpathMachineSpace_SelectedIndexChanged passes False, which
        ' only refreshes the boxes.
        If ActivateVectorConstraint Then ButToolWpVector_Click(Nothing, Nothing)

    End Sub
    '----------------------------
    Public Sub GetToolAxisVectorConstrantFromCurrentPosition(ByVal ActivateVectorConstraint As Boolean)

        ' Tool-axis counterpart: I, J and K are always transformed into machine-tool space,
        ' whatever CboToolpathMachineSpace shows, and are rounded to three decimals.
        If GlobalVariables.Robot Is Nothing Then Exit Sub
        Dim currentPosition As PowerMILLSimuPoint = CurrentRobotPosition

        Dim transformedVector As New MathObjects.Vector(0, 0, 0)
        Dim currentVector As New MathObjects.Vector(currentPosition.I, currentPosition.J, currentPosition.K)
        transformedVector = TransformVectorFromToolpathSpaceToMachineToolSpace(GlobalVariables.Robot,
                                                                               currentPosition, currentVector)
        TxtToolAxisAxisI.Text = Math.Round(transformedVector.X, 3).ToString
        TxtToolAxisAxisJ.Text = Math.Round(transformedVector.Y, 3).ToString
        TxtToolAxisAxisK.Text = Math.Round(transformedVector.Z, 3).ToString

        TxtToolWp_Validated(Nothing, Nothing)

        If ActivateVectorConstraint Then ButToolAxisVector_Click(Nothing, Nothing)

    End Sub
    '----------------------------
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The second page (index 1) of TabControlConstraint is published globally. This must come
        ' after InitializeComponent, which creates the pages.
        GlobalVariables.oTabPageToolAxisConstraint = TabControlConstraint.TabPages(1)

    End Sub

#Region " Learn and Teach "

    '----------------------------
    Private Sub ButUnitConverter_Click(sender As Object, e As EventArgs) Handles ButUnitConverter.Click

        DisplaySpeedUnitConverter()

    End Sub
    '----------------------------
    Private Sub ButTeachLearn_Click(sender As Object, e As EventArgs) Handles ButTeachLearn.Click

        DisplayTeachAndLearn()

    End Sub

#End Region

#Region " Recorder "

    '----------------------------
    Private Function SaveTempRobSimFiletoFile(Optional ByVal FileName As String = "") As String

        ' Copies the temporary recording into the simulation library and returns the new path. It
        ' returns "" when the user cancels the dialog and throws when the temporary file is
        ' missing.
        Dim sFileToEdit As String
        Dim sr As StreamReader
        Dim sw As StreamWriter

        'Test is the file to save exist
        If IO.File.Exists(SimulationPlayer.SimulationFilePathOfTheLastSimulation) = True Then

            'Patch the file name
            FileName = FileName.Trim()

            'Ask a file name to the user
            sFileToEdit = ""
            ' A name that is empty after trimming means interactive mode: a save dialog opens on
            ' the library folder with a *.RobSim filter and proposes the active toolpath name.
            If FileName = "" Then
                Dim dlgSaveDialog As New frmGetFileSave(GlobalVariables.oAppConfig.LibraryOfSimulations, "*.RobSim", False)
                dlgSaveDialog.FileName = ActiveToolpathName
                If dlgSaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    sFileToEdit = dlgSaveDialog.FileName
                Else
                    'Operation Cancel
                    Return ""
                End If
            Else
                ' With a name given there is no prompt, and an existing file gets the first free
                ' numeric suffix from _1 up. If TP1.RobSim and TP1_1.RobSim both exist, the result
                ' is TP1_2.RobSim.
                sFileToEdit = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, FileName & ".RobSim")
                If File.Exists(sFileToEdit) Then
                    Dim I As Integer = 1
                    Do
                        sFileToEdit = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, FileName & "_" & I.ToString & ".RobSim")
                        If Not File.Exists(sFileToEdit) Then Exit Do
                        I += 1
                    Loop
                End If
            End If

            'Stop the recording
            SimulateRecordOFF()

            'Save the informations about the Post in the Rob file
            PatchRobSimFileWithSoftwareInformations(SimulationPlayer.SimulationFilePathOfTheLastSimulation, ActiveMachineToolName, ActiveToolpathName)

            'Create a new File
            sw = New StreamWriter(sFileToEdit, False)
            'Transfer the text from the generated File
            sr = New StreamReader(SimulationPlayer.SimulationFilePathOfTheLastSimulation)
            'Write directly the text in the new file
            sw.Write(sr.ReadToEnd())
            ' Recording is switched off and the software information is patched in before the
            ' whole text is read and written in one call. Both streams are closed here so the copy
            ' is flushed before the temporary file is queued below.
            sr.Close()
            sw.Close()

            'Inform the plugin that the rob sim file should be deleted when the user will quite the plugin
            GlobalVariables.oFileToDeleteWhenShutDown.Add(SimulationPlayer.SimulationFilePathOfTheLastSimulation)
            ' The temporary file stays in place and is only logged and queued in
            ' oFileToDeleteWhenShutDown; callers continue with the library copy.
            GlobalVariables.oDEBUG.AddMessage("To delete: " & SimulationPlayer.SimulationFilePathOfTheLastSimulation, frmDEBUG.EnumDebugType.IsOther, Nothing)

            'Return the new simulation file path
            Return sFileToEdit

        End If

        ' Reached only when the temporary file does not exist; SavePreviousSimulation catches this
        ' and logs the message.
        Throw New Exception("SaveTempRobSimFiletoFile -> The temporary RobSim file do not exists: " & SimulationPlayer.SimulationFilePathOfTheLastSimulation)

    End Function
    '----------------------------
    Friend Function SavePreviousSimulation(ByVal DisplayIssueWarning As Boolean, Optional ByVal FileName As String = "") As String

        ' Saves the last recorded simulation and attaches it to the active toolpath; returns the
        ' saved path, or "" when nothing ended up registered.
        Dim bResult As Boolean = False
        Dim sRobSimFilePath As String = ""

        ' The record button is disabled and repainted at once, because the work below runs on the
        ' UI thread and the change would not otherwise show. It is re-enabled at the end.
        ButRecordPreviousMoves.Enabled = False
        ButRecordPreviousMoves.Refresh()

        Dim bSaveFile As Boolean = True

        If Functions.PowerMILLProjectExists(True) Then

            ' For simulations with issues, interactive callers get a dialog where Cancel skips
            ' saving; when DisplayIssueWarning is False such simulations are never saved.
            If SimulationPlayer.WasIssueFoundForTheLastSimulation Then
                If DisplayIssueWarning Then
                    Dim dlgIssueFound As New frmIssueFound(Translate("WARNING: Issues have been detected during simulation!"), "PowerMill Robot")
                    If dlgIssueFound.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                        bSaveFile = False
                    End If
                Else
                    bSaveFile = False
                End If
            End If

            If bSaveFile Then
                Try
                    ' A failed copy is logged and treated as nothing saved, rather than
                    ' propagated.
                    sRobSimFilePath = SaveTempRobSimFiletoFile(FileName)
                Catch ex As Exception
                    GlobalVariables.oDEBUG.AddMessage(ex.Message, frmDEBUG.EnumDebugType.IsOther, Nothing)
                    sRobSimFilePath = ""
                End Try
                If sRobSimFilePath <> "" Then
                    ' Point parameters are patched into the library copy, not into the temporary
                    ' file.
                    PatchRobSimFileWithPMParameters(sRobSimFilePath)

                    ' An interactive save follows the orientation-vector setting: Always applies
                    ' the vectors, Ask applies them only after a Yes, and any other value skips
                    ' them.
                    If DisplayIssueWarning Then
                        If GlobalVariables.oAppConfig.SaveOrientationVectorsFromSimulation = Enums.enumLoadSaveSettings.Always Then
                            PowerMILLFun.SimulateApplyOrientationVectors()

                        ElseIf GlobalVariables.oAppConfig.SaveOrientationVectorsFromSimulation = Enums.enumLoadSaveSettings.Ask Then
                            If MessageBox.Show(Translate("Orientation vectors generated during simulation will be applied to toolpath.\nExisting orientation vectors will be replaced.\n\nDo you want to proceed?"),
                                                     "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                PowerMILLFun.SimulateApplyOrientationVectors()
                            End If

                        End If

                    Else

                        ' A silent save applies the vectors unless the setting is Never, using the
                        ' Ex variant. When that returns False the path is cleared, so nothing is
                        ' registered and "" is returned even though the file is already in the
                        ' library.
                        If GlobalVariables.oAppConfig.SaveOrientationVectorsFromSimulation <> Enums.enumLoadSaveSettings.Never Then
                            If PowerMILLFun.SimulateApplyOrientationVectorsEx() = False Then
                                sRobSimFilePath = ""
                            End If
                        End If

                    End If

                    ' A non-empty path here means every step succeeded: the file is registered
                    ' with the project, linked NC programs are refreshed and the replay toolbar is
                    ' pointed at it.
                    If sRobSimFilePath <> "" Then

                        'Add the file in the PRI project
                        GlobalVariables.oPRIProject.ToolpathSimulationMap.AddToolpathSimulation(ActiveToolpathName, Path.GetFileNameWithoutExtension(sRobSimFilePath),
                                                           SimulationPlayer.SimulationStrategyOfTheLastSimulation, SimulationPlayer.WasIssueFoundForTheLastSimulation)

                        Dim UpdateCompoundProgram As Boolean = False

                        ' Only the first NC-program toolpath whose parent is the active toolpath
                        ' gets its simulation file refreshed, and such a match also triggers the
                        ' NC program update further down.
                        If PRI_ActiveNCProgramToolPathList IsNot Nothing Then
                            For Each actNCTP As ncToolpath In PRI_ActiveNCProgramToolPathList
                                If actNCTP.ParentToolpathName = ActiveToolpathName Then
                                    actNCTP.RefreshSimulationFile(True, False)
                                    UpdateCompoundProgram = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' The abrasive-finishing commands run on the saved file only when
                        ' AbrasiveFinishingSimulationPatching is set.
                        If AbrasiveFinishingSimulationPatching Then Functions.ThirdPartyApplications.RunAbrasiveFinishingSimulationPatchingCommands(ActiveToolpathName, sRobSimFilePath)

                        If UpdateCompoundProgram Then GlobalVariables.oPRIPost.UpdateNCProgram(False, True)

                        GlobalVariables.oReplayToolBarTP.FileToSimulate = sRobSimFilePath

                        ' If the recording itself had no issues but the replay toolbar reports a
                        ' safety issue once the file is loaded, the project entry's issue flag is
                        ' raised to True.
                        If Not SimulationPlayer.WasIssueFoundForTheLastSimulation Then
                            If GlobalVariables.oReplayToolBarTP.IsSafetyIssueFound Then
                                'Update PRI project with the new issue state.
                                GlobalVariables.oPRIProject.ToolpathSimulationMap.UpdateSimulationIssueState(ActiveToolpathName, Path.GetFileNameWithoutExtension(sRobSimFilePath), True)
                            End If
                        End If
                        bResult = True
                    End If
                End If
            End If

        End If

        ' These three steps run whether or not anything was saved.
        GlobalVariables.oReplayToolBarContainer.ShowReplayToolbarTP()
        ButRecordPreviousMoves.Enabled = True
        GlobalVariables.oAppConfig.IsGraphicsON = True

        If bResult Then
            Return sRobSimFilePath
        Else
            Return ""
        End If

    End Function
    '----------------------------
    Private Sub ButRecordPreviousMoves_Click(sender As Object, e As EventArgs) Handles ButRecordPreviousMoves.Click

        ' Interactive call, so the issue dialog and the orientation-vector prompt can appear; the
        ' returned path is not used here.
        SavePreviousSimulation(True)

    End Sub

#End Region

#Region " PowerMILL Parameters "

    '----------------------------
    Private Sub PatchRobSimFileWithPMParameters(ByVal sFileToPatch As String)

        ' Adds PowerMill point-parameter values to the first data line of a RobSim file. A missing
        ' file is left untouched.
        If File.Exists(sFileToPatch) = False Then Exit Sub

        Dim sTmp As String = ""
        If GlobalVariables.Robot.PostProcessor IsNot Nothing Then

            Dim oCodeToPrint As New Dictionary(Of String, String)
            ' Only enabled post-processor parameters with a PowerMILL mapping are counted. A
            ' repeated parameter name would make Dictionary.Add throw ArgumentException.
            For Each actParameter As RobotSimulationLibrary.NcProgram.PointParameter In GlobalVariables.Robot.PostProcessor.PointParameters
                If actParameter.Enabled Then
                    If actParameter.PowerMILLParameter <> "" Then
                        oCodeToPrint.Add(actParameter.Name, actParameter.PowerMILLParameter)
                    End If
                End If
            Next

            If oCodeToPrint.Count > 0 Then
                GlobalVariables.oDEBUG.AddMessage("Robsim file will be patched with parameters:", frmDEBUG.EnumDebugType.IsOther, oCodeToPrint)

                ' The list above only decides whether to patch and is logged. The values written
                ' come from a fresh dictionary read from PowerMill, joined as key=value with
                ' single spaces, so {Speed:100, Tool:3} becomes "Speed=100 Tool=3".
                oCodeToPrint = PowerMILLFun.PointParameters.ExtractPowerMILLPointParametersFromPowerMILL()
                For Each sKey As String In oCodeToPrint.Keys
                    sTmp &= sKey & "=" & oCodeToPrint.Item(sKey) & " "
                Next
                sTmp = sTmp.Trim()
            End If

            'Patch the robsim file
            Dim sr As New StreamReader(sFileToPatch)
            ' CChar keeps only the first character of vbCrLf, so the text is split on CR
            ' alone. Every piece after the first keeps its leading LF, which Trim() removes
            ' for the tests below. The pieces are written back with CR restored between them.
            Dim slSourceLines() As String = sr.ReadToEnd().Split(CChar(vbCrLf))
            sr.Close()
            Dim sw As New StreamWriter(sFileToPatch, False)

            ' Only the first piece that is neither blank nor starts with "(" receives the
            ' parameters; blank pieces and comment pieces pass through unchanged.
            Dim bInsertParameters As Boolean = True
            Dim bFirstPiece As Boolean = True
            For Each sSourceLine As String In slSourceLines

                ' A CR is written before every piece except the first, putting back the separators
                ' that Split removed.
                If Not bFirstPiece Then sw.Write(vbCr)
                bFirstPiece = False

                If sSourceLine.Trim().StartsWith("(") OrElse sSourceLine.Trim() = "" Then
                    'Comment line
                    sw.Write(sSourceLine)

                ElseIf bInsertParameters Then
                    'Insert parameters
                    sw.Write(sSourceLine & " " & sTmp)
                    ' When no parameter was collected, sTmp is empty and this line only gains a
                    ' trailing space.
                    bInsertParameters = False

                Else
                    'All other lines
                    sw.Write(sSourceLine)

                End If
            Next

            'Close the file
            sw.Close()
            ' After the extraction, the dictionary logged here holds the values read from
            ' PowerMill; otherwise it is the empty list built above.
            GlobalVariables.oDEBUG.AddMessage("Robsim file patched with parameters:", frmDEBUG.EnumDebugType.IsOther, oCodeToPrint)

        Else
            ' Without a post processor the file is not rewritten at all.
            GlobalVariables.oDEBUG.AddMessage("No parameter to patch to RobSim file...", frmDEBUG.EnumDebugType.IsOther, Nothing)
        End If
    End Sub

#End Region

    '---------------------------
    Private Sub OnOffTraceAxisLimits_CheckedChanged() Handles OnOffTraceAxisLimits.CheckedChanged

        ' Ignored while the plugin is loading, so setting the initial state neither stops a replay
        ' nor overwrites the stored setting.
        If GlobalVariables.IsPluginloading Then Exit Sub
        GlobalVariables.oReplayToolBarTP.StopSimulation()

        ' A change of trace mode stops the replay and clears the recorded axis ranges before the
        ' new setting is stored.
        ResetAxesRange()
        GlobalVariables.oAppConfig.IsTraceLimitOn = OnOffTraceAxisLimits.Checked

    End Sub
    '--------------------------
    Private Sub OnOffGraphicsLock_CheckedChanged() Handles OnOffGraphicsLock.CheckedChanged

        If GlobalVariables.IsPluginloading Then Exit Sub
        ' With graphics locked, Play follows PlayFast. When unlocked, Play is disabled and trace
        ' limits are unchecked, which raises OnOffTraceAxisLimits_CheckedChanged and so also stops
        ' the replay and resets the axis ranges.
        If OnOffGraphicsLock.Checked Then
            'Detect the state of the play button according to the axes limits state
            ButPlay.Enabled = ButPlayFast.Enabled
        Else
            'Deinactivate the play button
            ButPlay.Enabled = False
            'Deactivate the axes limits state
            OnOffTraceAxisLimits.Checked = False
        End If

    End Sub
    '--------------------------
    Private Sub usrPRIRemote_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Centres both panels horizontally within the tab control width, shifted 2 px left. CInt
        ' rounds halves to even: width 300 with panel 251 gives 24.5, which becomes 24, so Left is
        ' 22.
        Dim FlagShift As Integer = -2

        Dim TabWidth As Integer

        TabWidth = TabControlOptions.Width
        PnlToolControl.Left = CInt((TabWidth - PnlToolControl.Width) / 2) + FlagShift
        PnlJOG.Left = CInt((TabWidth - PnlJOG.Width) / 2) + FlagShift

    End Sub
    '-------------------------
    Private Sub TabControlOptions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlOptions.SelectedIndexChanged

        ' *** Tab width
        Dim FlagShift As Integer = -2

        Dim TabWidth As Integer

        TabWidth = TabControlOptions.Width

        ' Only the first control in the selected tab whose exact type is Panel is centred, using
        ' the same formula; subclasses of Panel fail the Is test.
        For Each ctrControl As Control In TabControlOptions.SelectedTab.Controls
            If ctrControl.GetType Is GetType(System.Windows.Forms.Panel) Then
                ctrControl.Left = CInt((TabWidth - ctrControl.Width) / 2) + FlagShift
                Exit For
            End If
        Next

    End Sub
    '-----------------------
    Private Sub CboToolpathMachineSpace_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboToolpathMachineSpace.SelectedIndexChanged

        ' Ignored while the plugin is loading.
        If GlobalVariables.IsPluginloading Then Exit Sub

        'Set the hob constraint space variable according to index
        If CboToolpathMachineSpace.SelectedIndex = 0 Then
            ' Index 0 selects the machine-tool space and any other index the toolpath space,
            ' matching the test in GetOrientationVectorConstrantFromCurrentPosition.
            GlobalVariables.oCurrentSpaceConstraint = Enumerators.SpaceConstraint.MachineTool
        Else
            GlobalVariables.oCurrentSpaceConstraint = Enumerators.SpaceConstraint.Toolpath
        End If

        ' When a vector constraint is in use, the boxes are refreshed in the new space without
        ' reactivating the constraint.
        If GlobalVariables.oCurrentToolOrientationVectorConstraint = Enumerators.ToolConstraint.Vector Or
           GlobalVariables.oCurrentToolOrientationVectorConstraint = Enumerators.ToolConstraint.Both Then
            'Update the constraint vector with the changes (if a vector constraint is currently active)
            GetOrientationVectorConstrantFromCurrentPosition(False)
        End If

        'Am I ON the active toolpath
        SetRewindButtonToWarningState()

    End Sub
    '-----------------------
    Private Sub TrackAuxVarTol_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TrackAuxVarTol.ValueChanged

        If GlobalVariables.IsPluginloading Then Exit Sub
        ' The slider value is sent to PowerMill as the auxiliary variable angle and shown with a
        ' degree sign.
        PowerMILLFun.SetAuxVarAngle(TrackAuxVarTol.Value)
        LabAuxVarTolValue.Text = TrackAuxVarTol.Value.ToString & "°"

        'Am I ON the active toolpath
        SetRewindButtonToWarningState()

    End Sub

#End Region


End Class
