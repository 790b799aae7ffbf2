' Drives the teach pendant's jog panel, its speed and information display, the undo and home
' moves, window dragging and the start of a new teach-and-learn program. DisplayJOG is the hub:
' each toolbar jog-type handler calls it, then sets LabCS and the toolbar image. DisplayJOG shows
' only the button groups for the chosen mode and remembers that mode in oCurrentJOGDisplayed. Each
' axis button's MouseDown hands one joint, a speed from JogSpeed and a direction to
' ExecuteAxisJog. The speed buttons step oCurrentJogSpeed between Speed1 and Speed5. The
' teach-and-learn part clears the point list and then enables its buttons from the list's item
' count and selection.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathObjects

Partial Friend Class frmTeachPendant
    Inherits System.Windows.Forms.Form

#Region "JOG"

    ''' <summary>
    ''' Switches the panel to a jog mode. It hides every group, resets the labels and the local
    ''' workplane matrix, and the Select Case then turns back on only what oJog needs. It returns at
    ''' once if oJog is already the displayed mode or no robot is loaded; the robot check matters
    ''' because the E1/E2 lines below read GlobalVariables.Robot.
    ''' </summary>
    Private Sub DisplayJOG(ByVal oJog As Jog)
        ''exit if already displayed
        If oJog = oCurrentJOGDisplayed OrElse GlobalVariables.Robot Is Nothing Then Exit Sub

        ' Every group is hidden first because each Case only turns groups on. Going from Robot to
        ' TCPTool, for example, would otherwise leave the A1-A6 boxes visible.
        BoxTCPMove.Visible = False
        BoxTCPRotate.Visible = False
        BoxRobotA1A3.Visible = False
        BoxRobotA4A6.Visible = False
        BoxRobotE1E3.Visible = False
        BoxRobotE4E6.Visible = False
        BoxRobotE7E9.Visible = False
        BoxRobotE10E12.Visible = False
        LabCS.Visible = True

        ' These label values are the defaults for the TCP and axis modes. TCPUser, HEAD and TABLE
        ' overwrite them in their Case blocks.
        LabUserWorkplaneName.Visible = False
        LabOriginWorkplaneName.Enabled = True
        LabOriginWorkplaneName.Text = Translate("Global transform")


        ''Reset the local workplane vector
        oMatrix = New WorkplaneMatrix

        ' The Bis copies of the E1/E2 buttons are live only for axes the robot actually has. A
        ' robot with E1 but no E2 gets two enabled Bis buttons and two greyed ones. The
        ' ExternalE1E6 case below turns all four off again.
        ButE1NegBis.Enabled = GlobalVariables.Robot.E1.Exists
        ButE1PosBis.Enabled = GlobalVariables.Robot.E1.Exists
        ButE2NegBis.Enabled = GlobalVariables.Robot.E2.Exists
        ButE2PosBis.Enabled = GlobalVariables.Robot.E2.Exists


        ''enable the lock external axes button
        TSLockExternalAxes.Enabled = True

        ' The menu is cleared here so that only TCPUser, HEAD and TABLE end up with a context menu
        ' on this label.
        LabUserWorkplaneName.ContextMenuStrip = Nothing

        ''Display Box according to jog type
        Select Case oJog
            ' The four TCP modes share the move and rotate boxes and differ only in the picture.
            ' TCPUser also shows the workplane label.
            Case Jog.TCPTool
                BoxTCPMove.Visible = True
                BoxTCPRotate.Visible = True
                PictJogType.Image = TSJOGTypeTool.Image

            Case Jog.TCPUser
                BoxTCPMove.Visible = True
                BoxTCPRotate.Visible = True
                ' TCPUser restores the last user workplane name shown rather than a default. It
                ' hides LabCS because the workplane label takes its place.
                LabUserWorkplaneName.Text = oLastLabUserWorkplaneNameDisplayed
                LabUserWorkplaneName.Visible = True
                LabUserWorkplaneName.ContextMenuStrip = CMSUser
                LabCS.Visible = False
                PictJogType.Image = TSJOGTypeUser.Image

            Case Jog.TCPWorld
                BoxTCPMove.Visible = True
                BoxTCPRotate.Visible = True
                PictJogType.Image = TSJOGTypeWorld.Image

            Case Jog.TCPRobot
                BoxTCPMove.Visible = True
                BoxTCPRotate.Visible = True
                PictJogType.Image = TSJOGTypeRobot.Image

            Case Jog.Robot
                BoxRobotA1A3.Visible = True
                BoxRobotA4A6.Visible = True
                PictJogType.Image = TSJOGTypeRobotAxis.Image

            ' The lock-external-axes button is turned off in both external modes and in TABLE.
            ' Every other mode leaves it enabled as set above.
            Case Jog.ExternalE1E6
                ''disable the lock external axes button
                TSLockExternalAxes.Enabled = False
                BoxRobotE1E3.Visible = True
                BoxRobotE4E6.Visible = True
                ' The Bis buttons are turned off here whatever the axis existence says, because
                ' BoxRobotE1E3 now shows the regular E1 and E2 buttons.
                ButE1NegBis.Enabled = False
                ButE1PosBis.Enabled = False
                ButE2NegBis.Enabled = False
                ButE2PosBis.Enabled = False
                PictJogType.Image = TSJOGTypeExternalAxisE1E6.Image

            Case Jog.ExternalE7E12
                ''disable the lock external axes button
                TSLockExternalAxes.Enabled = False
                BoxRobotE7E9.Visible = True
                BoxRobotE10E12.Visible = True
                PictJogType.Image = TSJOGTypeExternalAxisE7E12.Image

            ' HEAD and TABLE force oCurrentRobotSpace to RobotSpace.Robot and rename TSRobotSpace.
            ' PictJogType copies TSRobotSpace.Image, so that image must be set first, as it is
            ' here.
            Case Jog.HEAD
                LabOriginWorkplaneName.Enabled = False
                LabOriginWorkplaneName.Text = Translate("Machine tool space")
                LabUserWorkplaneName.Text = Translate("Tool")
                TSRobotSpace.Text = Translate("Tool")
                oCurrentRobotSpace = RobotSpace.Robot
                TSRobotSpace.Image = My.Resources.resIcon.Head24x24_1
                LabUserWorkplaneName.Visible = True
                LabUserWorkplaneName.ContextMenuStrip = CMSMachineSpace
                BoxTCPMove.Visible = True
                BoxTCPRotate.Visible = True
                PictJogType.Image = TSRobotSpace.Image

            Case Jog.TABLE
                LabOriginWorkplaneName.Enabled = False
                LabOriginWorkplaneName.Text = Translate("Machine tool space")
                LabUserWorkplaneName.Text = Translate("Table")
                TSRobotSpace.Text = Translate("Table")
                oCurrentRobotSpace = RobotSpace.Robot
                TSRobotSpace.Image = My.Resources.resIcon.TABLE24x24_1
                LabUserWorkplaneName.Visible = True
                LabUserWorkplaneName.ContextMenuStrip = CMSMachineSpace
                ''disable the lock external axes button
                TSLockExternalAxes.Enabled = False
                BoxTCPMove.Visible = True
                BoxTCPRotate.Visible = True
                PictJogType.Image = TSRobotSpace.Image
        End Select

        ''Save and display the current JOG
        oCurrentJOGDisplayed = oJog


        ' The space ball settings re-evaluate their axis lock labels and availability for the new
        ' mode. This step is skipped when that object hasn't been created.
        If GlobalVariables.oSpaceBallSettings IsNot Nothing Then
            GlobalVariables.oSpaceBallSettings.SetAxisLockLabelsAndAvailability()
        End If

        ' Redraws the whole pendant for the new mode, passing Nothing as the argument.
        UpdateTeachPendantDisplay(Nothing)
    End Sub


    ''' <summary>
    ''' Each robot-axis button starts a jog of its joint on MouseDown. All six joints A1-A6 use the
    ''' rotary jog speed; the direction comes from the button.
    ''' </summary>
    Private Sub ButA1Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA1Neg.MouseDown
        ExecuteAxisJog(Joint.A1, JogSpeed(AxisType.Rotary), Direction.NEGATIVE)
    End Sub

    Private Sub ButA1Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA1Pos.MouseDown
        ExecuteAxisJog(Joint.A1, JogSpeed(AxisType.Rotary), Direction.POSITIVE)
    End Sub

    Private Sub ButA2Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA2Neg.MouseDown
        ExecuteAxisJog(Joint.A2, JogSpeed(AxisType.Rotary), Direction.NEGATIVE)
    End Sub

    Private Sub ButA2Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA2Pos.MouseDown
        ExecuteAxisJog(Joint.A2, JogSpeed(AxisType.Rotary), Direction.POSITIVE)
    End Sub

    Private Sub ButA3Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA3Neg.MouseDown
        ExecuteAxisJog(Joint.A3, JogSpeed(AxisType.Rotary), Direction.NEGATIVE)
    End Sub

    Private Sub ButA3Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA3Pos.MouseDown
        ExecuteAxisJog(Joint.A3, JogSpeed(AxisType.Rotary), Direction.POSITIVE)
    End Sub

    Private Sub ButA4Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA4Neg.MouseDown
        ExecuteAxisJog(Joint.A4, JogSpeed(AxisType.Rotary), Direction.NEGATIVE)
    End Sub

    Private Sub ButA4Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA4Pos.MouseDown
        ExecuteAxisJog(Joint.A4, JogSpeed(AxisType.Rotary), Direction.POSITIVE)
    End Sub

    Private Sub ButA5Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA5Neg.MouseDown
        ExecuteAxisJog(Joint.A5, JogSpeed(AxisType.Rotary), Direction.NEGATIVE)
    End Sub

    Private Sub ButA5Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA5Pos.MouseDown
        ExecuteAxisJog(Joint.A5, JogSpeed(AxisType.Rotary), Direction.POSITIVE)
    End Sub

    Private Sub ButA6Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA6Neg.MouseDown
        ExecuteAxisJog(Joint.A6, JogSpeed(AxisType.Rotary), Direction.NEGATIVE)
    End Sub

    Private Sub ButA6Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButA6Pos.MouseDown
        ExecuteAxisJog(Joint.A6, JogSpeed(AxisType.Rotary), Direction.POSITIVE)
    End Sub


    ''' <summary>
    ''' External-axis buttons take the speed for that axis's own AxisType, so a linear external axis
    ''' gets the linear step and a rotary one the rotary step. The E1 and E2 handlers also serve the
    ''' Bis buttons through their Handles clauses.
    ''' </summary>
    Private Sub ButE1Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE1Neg.MouseDown, ButE1NegBis.MouseDown
        ExecuteAxisJog(Joint.E1, JogSpeed(GlobalVariables.Robot.E1.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE1Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE1Pos.MouseDown, ButE1PosBis.MouseDown
        ExecuteAxisJog(Joint.E1, JogSpeed(GlobalVariables.Robot.E1.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE2Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE2Neg.MouseDown, ButE2NegBis.MouseDown
        ExecuteAxisJog(Joint.E2, JogSpeed(GlobalVariables.Robot.E2.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE2Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE2Pos.MouseDown, ButE2PosBis.MouseDown
        ExecuteAxisJog(Joint.E2, JogSpeed(GlobalVariables.Robot.E2.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE3Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE3Neg.MouseDown
        ExecuteAxisJog(Joint.E3, JogSpeed(GlobalVariables.Robot.E3.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE3Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE3Pos.MouseDown
        ExecuteAxisJog(Joint.E3, JogSpeed(GlobalVariables.Robot.E3.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE4Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE4Neg.MouseDown
        ExecuteAxisJog(Joint.E4, JogSpeed(GlobalVariables.Robot.E4.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE4Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE4Pos.MouseDown
        ExecuteAxisJog(Joint.E4, JogSpeed(GlobalVariables.Robot.E4.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE5Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE5Neg.MouseDown
        ExecuteAxisJog(Joint.E5, JogSpeed(GlobalVariables.Robot.E5.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE5Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE5Pos.MouseDown
        ExecuteAxisJog(Joint.E5, JogSpeed(GlobalVariables.Robot.E5.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE6Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE6Neg.MouseDown
        ExecuteAxisJog(Joint.E6, JogSpeed(GlobalVariables.Robot.E6.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE6Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE6Pos.MouseDown
        ExecuteAxisJog(Joint.E6, JogSpeed(GlobalVariables.Robot.E6.AxisType), Direction.POSITIVE)
    End Sub


    ''' <summary>
    ''' E7 to E12 follow the same pattern as E1-E6. Their buttons sit in the boxes shown only in
    ''' ExternalE7E12 mode.
    ''' </summary>
    Private Sub ButE7Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE7Neg.MouseDown
        ExecuteAxisJog(Joint.E7, JogSpeed(GlobalVariables.Robot.E7.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE7Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE7Pos.MouseDown
        ExecuteAxisJog(Joint.E7, JogSpeed(GlobalVariables.Robot.E7.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE8Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE8Neg.MouseDown
        ExecuteAxisJog(Joint.E8, JogSpeed(GlobalVariables.Robot.E8.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE8Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE8Pos.MouseDown
        ExecuteAxisJog(Joint.E8, JogSpeed(GlobalVariables.Robot.E8.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE9Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE9Neg.MouseDown
        ExecuteAxisJog(Joint.E9, JogSpeed(GlobalVariables.Robot.E9.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE9Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE9Pos.MouseDown
        ExecuteAxisJog(Joint.E9, JogSpeed(GlobalVariables.Robot.E9.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE10Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE10Neg.MouseDown
        ExecuteAxisJog(Joint.E10, JogSpeed(GlobalVariables.Robot.E10.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE10Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE10Pos.MouseDown
        ExecuteAxisJog(Joint.E10, JogSpeed(GlobalVariables.Robot.E10.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE11Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE11Neg.MouseDown
        ExecuteAxisJog(Joint.E11, JogSpeed(GlobalVariables.Robot.E11.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE11Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE11Pos.MouseDown
        ExecuteAxisJog(Joint.E11, JogSpeed(GlobalVariables.Robot.E11.AxisType), Direction.POSITIVE)
    End Sub

    Private Sub ButE12Neg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE12Neg.MouseDown
        ExecuteAxisJog(Joint.E12, JogSpeed(GlobalVariables.Robot.E12.AxisType), Direction.NEGATIVE)
    End Sub

    Private Sub ButE12Pos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButE12Pos.MouseDown
        ExecuteAxisJog(Joint.E12, JogSpeed(GlobalVariables.Robot.E12.AxisType), Direction.POSITIVE)
    End Sub

    ''' <summary>
    ''' Steps the speed up by one enum value, stopping at Speed5. This assumes Speed1..Speed5 are
    ''' consecutive values. At Speed5 a click leaves the speed unchanged and only refreshes the
    ''' display.
    ''' </summary>
    Private Sub ButSpeedUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSpeedUp.Click
        If oCurrentJogSpeed < Enumerators.JogSpeed.Speed5 Then oCurrentJogSpeed += 1
        DisplayJogSpeedInformations()
    End Sub

    ''' <summary>
    ''' Mirror of ButSpeedUp: the speed steps down one value and stops at Speed1.
    ''' </summary>
    Private Sub ButSpeedDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSpeedDown.Click
        If oCurrentJogSpeed > Enumerators.JogSpeed.Speed1 Then oCurrentJogSpeed -= 1
        DisplayJogSpeedInformations()
    End Sub

    ''' <summary>
    ''' Chooses the icon for the current speed step. It then writes the linear step in mm and the
    ''' rotary step in degrees, both from JogSpeed, to the information label as normal black text.
    ''' </summary>
    Private Sub DisplayJogSpeedInformations()
        Select Case oCurrentJogSpeed
            Case Enumerators.JogSpeed.Speed1
                PicSpeed.Image = My.Resources.resIcon.Speed1
            Case Enumerators.JogSpeed.Speed2
                PicSpeed.Image = My.Resources.resIcon.Speed2
            Case Enumerators.JogSpeed.Speed3
                PicSpeed.Image = My.Resources.resIcon.Speed3
            Case Enumerators.JogSpeed.Speed4
                PicSpeed.Image = My.Resources.resIcon.Speed4
            Case Enumerators.JogSpeed.Speed5
                PicSpeed.Image = My.Resources.resIcon.Speed5
        End Select
        DisplayInformation(Translate("Speed") & "  " & Translate("Move") & ": " & JogSpeed(AxisType.Linear) & "mm " & Translate("Rotate") & ": " & JogSpeed(AxisType.Rotary) & "deg", False)
    End Sub

#End Region

#Region "Informations"

    ''' <summary>
    ''' Writes a status line, ignoring every call while a program is loading. An empty Text clears
    ''' the label only when a red warning is showing, so ordinary black messages survive a clear. A
    ''' non-empty Text replaces the text and sets red for warnings, black otherwise.
    ''' </summary>
    Friend Sub DisplayInformation(ByVal Text As String, Optional ByVal IsWarning As Boolean = False)
        If IsLoadingProgram = True Then Exit Sub

        If Text = "" Then
            ''Display a blank info only if there is an error info displayed
            If LabInformations.ForeColor = Color.Red Then LabInformations.Text = ""
        Else
            LabInformations.Text = Text
            If IsWarning = True Then
                LabInformations.ForeColor = Color.Red
            Else
                LabInformations.ForeColor = Color.Black
            End If
        End If
        ' Refresh repaints the label immediately, so the message shows even when the caller goes
        ' on working on the UI thread.
        LabInformations.Refresh()
    End Sub

#End Region

#Region "UNDO"

    ''' <summary>
    ''' Returns the robot to the stored undo point with a joint move after switching RTCP off. The
    ''' button is then disabled, so each stored point can be undone once; TSButHome stores the point
    ''' through SetCurrentPositionAsUndo before moving.
    ''' </summary>
    Private Sub ButUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUndo.Click
        If PowerMILLSimuPointOfUndoPosition IsNot Nothing Then
            PowerMillRobot.GlobalProperties.RTCP = False

            PowerMILLFun.GoToPowerMILLPoint(PowerMILLSimuPointOfUndoPosition, JogType.JOINT)

            ButUndo.Enabled = False
        End If

    End Sub

#End Region


#Region "MOUSE ACTION"

    ''' <summary>
    ''' Dragging the borderless area moves the window. MouseDown stores the negated click position,
    ''' and MouseMove with the left button adds it to the screen cursor position. A grab at (30,10)
    ''' with the cursor at screen (500,300) puts Location at (470,290), keeping the grab point under
    ''' the cursor.
    ''' </summary>
    Private Sub frmTeachPendant_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        mouse_offset = New System.Drawing.Point(-e.X, -e.Y)
    End Sub

    Private Sub frmTeachPendant_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter

    End Sub

    Private Sub frmTeachPendant_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim mousePos As System.Drawing.Point = MousePosition
            mousePos.Offset(mouse_offset.X, mouse_offset.Y)
            Location = mousePos
        End If
    End Sub

#End Region

    ''' <summary>
    ''' OBSOLETE IN V5
    ''' </summary>
    Private Sub RadAxis_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Does the same mode switch as TSJOGTypeRobotAxis_Click but leaves the toolbar image
        ' unchanged; the other Rad handlers below mirror their toolbar counterparts the same way.
        DisplayJOG(Jog.Robot)
        LabCS.Text = Translate("Robot")
    End Sub

    ''' <summary>
    ''' OBSOLETE IN V5
    ''' </summary>
    Private Sub RadExternal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayJOG(Jog.ExternalE1E6)
        LabCS.Text = Translate("External")
    End Sub

    ''' <summary>
    ''' OBSOLETE IN V5
    ''' </summary>
    Private Sub RadTool_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayJOG(Jog.TCPTool)
        LabCS.Text = Translate("Tool")
    End Sub

    ''' <summary>
    ''' OBSOLETE IN V5
    ''' </summary>
    Private Sub RadWorld_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayJOG(Jog.TCPWorld)
        LabCS.Text = Translate("World")
    End Sub

    ''' <summary>
    ''' OBSOLETE IN V5
    ''' </summary>
    Private Sub RadUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayJOG(Jog.TCPUser)
        LabCS.Text = Translate("User")
    End Sub

    ''' <summary>
    ''' OBSOLETE IN V5
    ''' </summary>
    Private Sub RadRobot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayJOG(Jog.TCPRobot)
        LabCS.Text = Translate("Robot origin")
    End Sub

    ''' <summary>
    ''' LabCS and the toolbar image are set even when DisplayJOG returns early, either because the
    ''' mode is unchanged or because no robot is loaded.
    ''' </summary>
    Private Sub TSJOGTypeRobotAxis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeRobotAxis.Click
        DisplayJOG(Jog.Robot)
        LabCS.Text = Translate("Robot")
        TSJogType.Image = TSJOGTypeRobotAxis.Image
    End Sub

    Private Sub TSJOGTypeExternalAxisE1E6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeExternalAxisE1E6.Click
        DisplayJOG(Jog.ExternalE1E6)
        ' The external modes add the axis range to the label so the two external groups can be
        ' told apart.
        LabCS.Text = Translate("External") & " (E1 - E6)"
        TSJogType.Image = TSJOGTypeExternalAxisE1E6.Image
    End Sub

    Private Sub TSJOGTypeExternalAxisE7E12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeExternalAxisE7E12.Click
        DisplayJOG(Jog.ExternalE7E12)
        LabCS.Text = Translate("External") & " (E7 - E12)"
        TSJogType.Image = TSJOGTypeExternalAxisE7E12.Image
    End Sub

    Private Sub TSJOGTypeTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeTool.Click
        DisplayJOG(Jog.TCPTool)
        LabCS.Text = Translate("Tool")
        TSJogType.Image = TSJOGTypeTool.Image
    End Sub

    Private Sub TSJOGTypeUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeUser.Click
        DisplayJOG(Jog.TCPUser)
        LabCS.Text = Translate("User")
        TSJogType.Image = TSJOGTypeUser.Image
    End Sub

    Private Sub TSJOGTypeWorld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeWorld.Click
        DisplayJOG(Jog.TCPWorld)
        LabCS.Text = Translate("World")
        TSJogType.Image = TSJOGTypeWorld.Image
    End Sub

    Private Sub TSJOGTypeRobot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeRobot.Click
        DisplayJOG(Jog.TCPRobot)
        LabCS.Text = Translate("Robot origin")
        TSJogType.Image = TSJOGTypeRobot.Image
    End Sub

    ''' <summary>
    ''' HEAD uses the same LabCS text as TCPTool. Only the toolbar image tells the two modes apart
    ''' here.
    ''' </summary>
    Private Sub TSJOGTypeHead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeHead.Click
        DisplayJOG(Jog.HEAD)
        LabCS.Text = Translate("Tool")
        TSJogType.Image = TSJOGTypeHead.Image
    End Sub

    Private Sub TSJOGTypeTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSJOGTypeTable.Click
        DisplayJOG(Jog.TABLE)
        LabCS.Text = Translate("Table")
        TSJogType.Image = TSJOGTypeTable.Image
    End Sub

    ''' <summary>
    ''' Flips the flag read while jogging. Nothing on screen is updated here.
    ''' </summary>
    Private Sub TSLockExternalAxes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSLockExternalAxes.Click
        LockExternalAxisWhileJogging = Not LockExternalAxisWhileJogging
    End Sub

    ''' <summary>
    ''' The button is disabled for the whole move so a second click can't start another home move.
    ''' The current position is saved as the undo point first, so ButUndo can return to it.
    ''' </summary>
    Private Sub TSButHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSButHome.Click
        TSButHome.Enabled = False
        SetCurrentPositionAsUndo()

        ''Reset RTCP
        If PowerMillRobot.GlobalProperties.RTCP = True Then
            PowerMillRobot.GlobalProperties.RTCP = False
        End If

        ''go to the home
        Dim oHomeAxisSet As New AxisSet(GlobalVariables.Robot.HomePosition)

        ''update the home position to match the current position
        For iJoint As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            ' Walks joint indexes 1 to _TotalNumberOfAxis. Each axis that exists and is not an
            ' externally controlled axis has its home value replaced by the current robot value.
            ' Every other axis keeps the value from Robot.HomePosition.
            Dim aJoint As Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iJoint)
            If GlobalVariables.Robot.Axis(aJoint).Exists AndAlso Not GlobalVariables.Robot.Configuration.IsExternalAxisControlled(aJoint) Then
                oHomeAxisSet.Axis(aJoint) = PowerMILLProject.CurrentRobotPosition(False).Axis(aJoint)
            End If
        Next

        ' The axis set is turned into a string to build the target point. The move is a joint jog
        ' from the current position, using the joint and linear smoothing speeds. The home button
        ' is re-enabled only after this call returns.
        PowerMILLFun.GoToPowerMILLPoint(New PowerMILLSimuPoint(oHomeAxisSet.ToString(), Nothing, Nothing, False), PowerMILLProject.CurrentRobotPosition(False), JogType.JOINT, JogSpeedSmoothing(RobotMoveType.Joint), JogSpeedSmoothing(RobotMoveType.Linear), True)
        TSButHome.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes only if the unsaved teach-and-learn check allows it. GlobalStop is set and tracing
    ''' switched off before Me.Close.
    ''' </summary>
    Private Sub TSClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSClose.Click
        ''If Teach and learn program has change then warn
        If WarnUserTeachAndLearnProgramChangedAndCanClose() = True Then

            GlobalStop = True

            If TraceOnWhileJogging = True Then
                TraceOnWhileJogging = False
            End If
            Me.Close()
        End If
    End Sub
#Region "TEACHandLEARN"

    ''' <summary>
    ''' Update the status of the TL buttons 
    ''' </summary>
    Private Sub UpdateTLButtonStatus()
        ' Sets the teach-and-learn buttons and does nothing while a program is loading. New is
        ' always on, and Save needs at least one point. Delete, Play and the move buttons need
        ' exactly one selected item; Move up is off on the first item and Move down on the last.
        ' With three points and index 2 selected, up is on and down is off; a lone selected point
        ' gets neither.
        If IsLoadingProgram = True Then Exit Sub

        ButTLNew.Enabled = True
        If ListPoints.Items.Count > 0 Then
            ButTLSave.Enabled = True
            If ListPoints.SelectedItems.Count = 1 Then
                TSTeachDelete.Enabled = True
                ButTLPlay.Enabled = True
                If ListPoints.SelectedIndex = 0 Then
                    TSTeachMoveUp.Enabled = False
                Else
                    TSTeachMoveUp.Enabled = True
                End If
                If ListPoints.SelectedIndex = ListPoints.Items.Count - 1 Then
                    TSTeachMoveDown.Enabled = False
                Else
                    TSTeachMoveDown.Enabled = True
                End If

                ButTLPlay.Enabled = True

            Else
                ButTLPlay.Enabled = False
                TSTeachDelete.Enabled = False
                TSTeachMoveUp.Enabled = False
                TSTeachMoveDown.Enabled = False
            End If
        Else
            ButTLPlay.Enabled = False
            TSTeachDelete.Enabled = False
            TSTeachMoveUp.Enabled = False
            TSTeachMoveDown.Enabled = False
            ButTLSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A new program is started only after the unsaved-changes check agrees.
    ''' </summary>
    Private Sub ButTLNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTLNew.Click
        ''If Teach and learn program has change then warn
        If WarnUserTeachAndLearnProgramChangedAndCanClose() = True Then
            NewTL()
        End If
    End Sub

    Private Sub NewTL()
        ' Replaces the point memory and empties the list. This must happen before
        ' UpdateTLButtonStatus so it sees zero items and disables Save, Play, Delete and the move
        ' buttons.
        oTLMemory = New PowerMILLSimuPointList

        ''Clear the listpoint
        ListPoints.Items.Clear()

        UpdateTLButtonStatus()

        ' The feedrate box is prefilled from PowerMILL's cutting feedrate parameter.
        TxtFeedrate.Text = Pmill.GetParameterValueTerse("Feedrate.Cutting.Value")

        ''display the program screen
        DisplayScreen(enumScreen.Program)

        TraceOnWhileJogging = False

        DisplayJogSpeedInformations()

        ' The changed flag is cleared after the reset steps, so a fresh empty program doesn't
        ' trigger the unsaved-changes warning.
        TeachAndLearnProgramHasChanged = False

        ' Marks teach-and-learn as active. The robot setup combo and the cell configuration button
        ' are disabled while it is active.
        oCurrentlyTeachAndLearnActive = True

        GlobalVariables.oRobotCell.CboRobotSetup.Enabled = False
        GlobalVariables.oRobotCell.ButOpenRobotCellConfig.Enabled = False

    End Sub

#End Region

End Class
