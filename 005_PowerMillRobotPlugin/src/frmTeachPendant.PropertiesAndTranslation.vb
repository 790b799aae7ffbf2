' The form's properties pair a private backing field with a side effect: setting the move type or
' the external-axis lock swaps a toolbar icon, setting the trace changes the PowerMILL trace, and
' setting the undo point enables or disables the Undo button. When the form closes, focus first
' goes back to the remote form. After it has closed, the launch and setup controls on the other
' global forms are enabled again and the global reference to this form is cleared. TranslateMe
' sets captions and tooltips through Translate. Two helpers reuse one row of six external-axis
' label and text-box pairs for either axis bank E1–E6 or E7–E12.
Imports RobotSimulationLibrary.Enumerators

Partial Friend Class frmTeachPendant
    Inherits Form

    ''' <summary>
    ''' The move-type drop-down borrows the image of the chosen menu item, so it always shows what
    ''' is selected. Any value other than Linear is shown with the joint icon.
    ''' </summary>
    Private Property CurrentMoveSelected() As RobotMoveType
        Get
            Return Me.oCurrentMoveSelected
        End Get
        Set(ByVal value As RobotMoveType)
            Me.oCurrentMoveSelected = value
            'Image
            If value = RobotMoveType.Linear Then
                ' linear
                Me.TSMenuMoveType.Image = Me.TSMenuLinearMove.Image
            Else
                ' joint
                Me.TSMenuMoveType.Image = Me.TSMenuJointMove.Image
            End If
        End Set
    End Property
    ''' <summary>
    ''' Read-only here; oCurrentJOGDisplayed is read but never assigned in this file.
    ''' </summary>
    Friend ReadOnly Property JogCoordinateSystem As Jog
        Get
            Return Me.oCurrentJOGDisplayed
        End Get
    End Property
    Friend Property LockExternalAxisWhileJogging() As Boolean
        Get
            ' In TABLE jog mode the getter reports False whatever is stored, and the stored choice
            ' is kept. For example, store True and jog in TABLE: the getter returns False. Switch
            ' to any other system and it returns True again.
            If Me.JogCoordinateSystem = Jog.TABLE Then
                Return False
            Else
                Return Me.oLockExternalAxisWhileJogging
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter stores the value and sets the icon from it without checking the jog
            ' system, so the icon shows the stored choice, not the getter's TABLE result.
            Me.oLockExternalAxisWhileJogging = value
            If Me.oLockExternalAxisWhileJogging Then
                Me.TSLockExternalAxes.Image = My.Resources.resIcon.LockExternalAxisJogOn24_1
            Else
                Me.TSLockExternalAxes.Image = My.Resources.resIcon.LockExternalAxisJogOff24_1
            End If
        End Set
    End Property
    Private Property TraceOnWhileJogging() As Boolean
        Get
            Return Me.oTraceOnWhileJogging
        End Get
        Set(ByVal value As Boolean)
            Me.oTraceOnWhileJogging = value
            ' The trace is cleared on every assignment, on or off, so turning it on again starts a
            ' fresh trace with no earlier path left.
            PowerMILLFun.SimulateTraceClear()
            If Me.oTraceOnWhileJogging Then
                'Trace is activated
                PowerMILLFun.SimulateTraceColor(GlobalVariables.oAppConfig.SimulationTraceColour) ' Set Trace colour
                ' The colour from the app configuration is applied before the trace is switched
                ' on.
                PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusON) 'Activate PowerMILL tool path trace
                Me.TSTraceState.Image = My.Resources.resIcon.TCPTraceOn24_1
            Else
                'Trace is deactivated
                PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)
                Me.TSTraceState.Image = My.Resources.resIcon.TCPTraceOff24_1
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds the position that Undo returns to. Assigning Nothing is the only way, in this file, to
    ''' disable Undo.
    ''' </summary>
    Private Property PowerMILLSimuPointOfUndoPosition() As RobotSimulationLibrary.PowerMILLSimuPoint
        Get
            Return Me.oPowerMILLSimuPointOfUndoPosition
        End Get
        Set(ByVal value As RobotSimulationLibrary.PowerMILLSimuPoint)
            Me.oPowerMILLSimuPointOfUndoPosition = value
            If Me.oPowerMILLSimuPointOfUndoPosition Is Nothing Then
                'Disable undo button
                Me.ButUndo.Enabled = False
            Else
                'Enable undo button
                Me.ButUndo.Enabled = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Name of the PowerMILL workplane selected by user which will be used for linear move
    ''' </summary>
    Friend Property UserJOGWorkplane() As String
        Get
            ' A plain pass-through with no check that the named workplane exists or that the
            ' string is not empty.
            Return Me.oUserJOGWorkplane
        End Get
        Set(ByVal value As String)
            Me.oUserJOGWorkplane = value
        End Set
    End Property
    ''' <summary>
    ''' Runs before the form goes away, while the remote form can still take focus.
    ''' </summary>
    Private Sub frmTeachPendant_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Setting back the focus to remote control form to avoid asking confirmation message on STOP button using F1 key
        GlobalVariables.oRemote.Focus()
    End Sub
    ''' <summary>
    ''' Reverses the lock-out of the teach-pendant launch and setup controls on the robot cell,
    ''' remote and post forms, which are all reached through globals.
    ''' </summary>
    Private Sub frmTeachPendant_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Re-enable Teach Pendant button from robot cell form
        PowerMillRobot.IsTeachPendantOpen = False
        GlobalVariables.oRobotCell.ButTeachPendant.Enabled = True
        GlobalVariables.oRemote.ButTeachPendant.Enabled = True
        GlobalVariables.oPRIPost.MenuOpenTeachPendantTransition.Enabled = True
        GlobalVariables.oRobotCell.CboRobotSetup.Enabled = True
        GlobalVariables.oRobotCell.ButOpenRobotCellConfig.Enabled = True
        ' Cleared last, after the controls are enabled again, so the global stops pointing at a
        ' closed form.
        GlobalVariables.oTeachPendant = Nothing
    End Sub
    ''' <summary>
    ''' Captions are set in code, not in the designer, so each is passed through Translate.
    ''' </summary>
    Private Sub TranslateMe()
        '*** Tool strip menu
        TSRTCP.ToolTipText = "RTCP"
        Me.TSButHome.ToolTipText = Translate("Go to HOME position")
        Me.TSJogType.ToolTipText = Translate("Coordinate system")
        Me.TSLockExternalAxes.ToolTipText = Translate("Lock external axes while moving")
        Me.TSTraceState.ToolTipText = Translate("Tool tip trace display")
        Me.TSSpaceBall.ToolTipText = Translate("3D space mouse settings")
        Me.TSClose.ToolTipText = Translate("Close")

        '*** Tool tip
        Me.oToolTip.SetToolTip(Me.ButSwitchScreen, Translate("Display next screen"))
        Me.oToolTip.SetToolTip(Me.ButSpeedUp, Translate("Increase speed"))
        Me.oToolTip.SetToolTip(Me.ButSpeedDown, Translate("Decrease speed"))
        Me.oToolTip.SetToolTip(Me.ButUndo, Translate("Undo"))
        Me.oToolTip.SetToolTip(Me.ButTLNew, Translate("New"))
        Me.oToolTip.SetToolTip(Me.ButTLOpen, Translate("Open"))
        Me.oToolTip.SetToolTip(Me.ButTLSave, Translate("Save"))
        Me.oToolTip.SetToolTip(Me.ButTLPlay, Translate("Play"))
        Me.oToolTip.SetToolTip(Me.ButTLStop, Translate("Stop"))
        Me.oToolTip.SetToolTip(Me.ButTLClose, Translate("Close"))

        Me.TSMenuMoveType.ToolTipText = Translate("Type of move")
        Me.TSTeachAdd.ToolTipText = Translate("Insert current position")
        Me.TSTeachAddEnd.ToolTipText = Translate("Add current position")
        Me.TSTeachMoveUp.ToolTipText = Translate("Move up")
        Me.TSTeachMoveDown.ToolTipText = Translate("Move down")
        Me.TSTeachDelete.ToolTipText = Translate("Delete")

        'Display methods
        Me.TSMenuLinearMove.Text = Translate("Linear move")
        Me.TSMenuJointMove.Text = Translate("Joint move")

        'Menu coordinate system 
        Me.TSJOGTypeRobotAxis.Text = Translate("Axis") + " - " + Translate("Robot")
        ' The "(E1 - E6)" and "(E7 - E12)" range suffixes are added after translation, so they
        ' stay literal in every language.
        Me.TSJOGTypeExternalAxisE1E6.Text = Translate("Axis") + " - " + Translate("External") + " (E1 - E6)"
        Me.TSJOGTypeExternalAxisE7E12.Text = Translate("Axis") + " - " + Translate("External") + " (E7 - E12)"
        Me.TSJOGTypeTool.Text = Translate("Tool") + " - " + Translate("Tool")
        Me.TSJOGTypeUser.Text = Translate("Tool") + " - " + Translate("User")
        Me.TSJOGTypeWorld.Text = Translate("Tool") + " - " + Translate("World")
        Me.TSJOGTypeRobot.Text = Translate("Tool") + " - " + Translate("Robot")
        Me.TSJOGTypeHead.Text = Translate("Robot") + " - " + Translate("Tool")
        Me.TSJOGTypeTable.Text = Translate("Robot") + " - " + Translate("Table")

        'Joint move
        Me.LabFeedrate.Text = Translate("Feed rate") + " (mm/min)"

        ' Headers are set by column position, so the list must have at least two columns or this
        ' throws.
        Me.ListPointParam.Columns(0).Text = Translate("Parameter")
        Me.ListPointParam.Columns(1).Text = Translate("Value")

        oToolTip.SetToolTip(Me.ButPPAdd, Translate("Add point parameter"))
        oToolTip.SetToolTip(Me.ButPPDelete, Translate("Remove point parameter"))

    End Sub
    ''' <summary>
    ''' Each label names two axes, for example LabE1E7 names E1 or E7. Any state other than
    ''' RadDisplayE1E6 checked shows the E7–E12 names. With E1–E6 unchecked, LabE3E9 gets the name
    ''' of E9.
    ''' </summary>
    Private Sub SetExternalAxisJointNaming()
        If Me.RadDisplayE1E6.Checked Then
            Me.LabE1E7.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E1)
            Me.LabE2E8.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E2)
            Me.LabE3E9.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E3)
            Me.LabE4E10.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E4)
            Me.LabE5E11.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E5)
            Me.LabE6E12.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E6)
        Else
            Me.LabE1E7.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E7)
            Me.LabE2E8.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E8)
            Me.LabE3E9.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E9)
            Me.LabE4E10.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E10)
            Me.LabE5E11.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E11)
            Me.LabE6E12.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E12)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same radio test and the same label mapping as SetExternalAxisJointNaming, so
    ''' running the two together keeps names and visibility in step.
    ''' </summary>
    Private Sub DislpayAvailableExternalAxis()
        If Me.RadDisplayE1E6.Checked Then
            ' Each label and its text box follow the same Exists flag, so an axis is shown or
            ' hidden as a pair. For example, if only E1 and E2 exist, four of the six pairs are
            ' hidden.
            Me.LabE1E7.Visible = GlobalVariables.Robot.E1.Exists
            Me.TxtE1E7.Visible = GlobalVariables.Robot.E1.Exists
            Me.LabE2E8.Visible = GlobalVariables.Robot.E2.Exists
            Me.TxtE2E8.Visible = GlobalVariables.Robot.E2.Exists
            Me.LabE3E9.Visible = GlobalVariables.Robot.E3.Exists
            Me.TxtE3E9.Visible = GlobalVariables.Robot.E3.Exists
            Me.LabE4E10.Visible = GlobalVariables.Robot.E4.Exists
            Me.TxtE4E10.Visible = GlobalVariables.Robot.E4.Exists
            Me.LabE5E11.Visible = GlobalVariables.Robot.E5.Exists
            Me.TxtE5E11.Visible = GlobalVariables.Robot.E5.Exists
            Me.LabE6E12.Visible = GlobalVariables.Robot.E6.Exists
            Me.TxtE6E12.Visible = GlobalVariables.Robot.E6.Exists
        Else
            ' In the E7–E12 bank, slot one maps to E7 and slot six to E12, the same mapping the
            ' naming method uses.
            Me.LabE1E7.Visible = GlobalVariables.Robot.E7.Exists
            Me.TxtE1E7.Visible = GlobalVariables.Robot.E7.Exists
            Me.LabE2E8.Visible = GlobalVariables.Robot.E8.Exists
            Me.TxtE2E8.Visible = GlobalVariables.Robot.E8.Exists
            Me.LabE3E9.Visible = GlobalVariables.Robot.E9.Exists
            Me.TxtE3E9.Visible = GlobalVariables.Robot.E9.Exists
            Me.LabE4E10.Visible = GlobalVariables.Robot.E10.Exists
            Me.TxtE4E10.Visible = GlobalVariables.Robot.E10.Exists
            Me.LabE5E11.Visible = GlobalVariables.Robot.E11.Exists
            Me.TxtE5E11.Visible = GlobalVariables.Robot.E11.Exists
            Me.LabE6E12.Visible = GlobalVariables.Robot.E12.Exists
            Me.TxtE6E12.Visible = GlobalVariables.Robot.E12.Exists
        End If
    End Sub
End Class
