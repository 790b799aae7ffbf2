''' <summary>
''' Lets the user tune space mouse jogging: translation and rotation sensitivity and amplitude, plus
''' six per-axis lock switches. On load, values come from GlobalVariables.oAppConfig and
''' PowerMILLEventsHandling.SpaceBall.SpaceBallSettings. Every change is written back straight away,
''' with no apply or cancel step. While the form is open, the teach pendant's TSSpaceBall control is
''' disabled, and closing the form enables it again. The lock labels and which locks are enabled
''' follow the teach pendant's current JogCoordinateSystem, so the same six checkboxes stand for
''' different axes in different jog modes.
''' </summary>
Friend Class frmSpaceballSettings
    ''' <summary>
    ''' One ToolTip serves all four trackbars; SetToolTip keeps separate text for each control, so
    ''' every trackbar shows its own last value.
    ''' </summary>
    Private oToolTip As New ToolTip
    ''' <summary>
    ''' Sets captions through Translations. Lock labels are mostly axis names, so they come from
    ''' SetAxisLockLabelsAndAvailability instead of the translation table.
    ''' </summary>
    Private Sub TranslateMe()
        Me.Text = Translations.Translate("Space mouse settings")
        Me.GrpSensitivity.Text = Translations.Translate("Sensitivity")
        Me.LabSensitivityTrans.Text = Translations.Translate("Translation")
        Me.LabSensitivityRot.Text = Translations.Translate("Rotation")
        Me.GrpAmplitude.Text = Translations.Translate("Amplitude")
        Me.LabAmplitudeTrans.Text = Translations.Translate("Translation")
        Me.LabAmplitudeRot.Text = Translations.Translate("Rotation")

        Me.GrpLock.Text = Translations.Translate("Lock")
        Me.ButDefault.Text = Translations.Translate("Default")

        Me.ButClose.Text = Translations.Translate("Close")
        ' Run last so the lock labels and enabled states match the jog mode before Load fills the
        ' checkboxes.
        SetAxisLockLabelsAndAvailability()
    End Sub

    ''' <summary>
    ''' Friend, so code outside the form can call it again to refresh the labels. It assigns only
    ''' labels and Enabled, never Checked, so existing lock states stay as they are.
    ''' </summary>
    Friend Sub SetAxisLockLabelsAndAvailability()
        ' Each joint mode maps checkbox slots 1 to 6 onto six joints in order. For example, in
        ' ExternalE7E12 slot 3 is labelled with E9's name and is enabled only if Robot.E9 exists.
        Select Case GlobalVariables.oTeachPendant.JogCoordinateSystem
            Case frmTeachPendant.Jog.Robot
                LabLock1.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.A1)
                LabLock2.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.A2)
                LabLock3.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.A3)
                LabLock4.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.A4)
                LabLock5.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.A5)
                LabLock6.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.A6)
                ' A slot whose joint does not exist on the current robot is disabled, but its
                ' checked state and stored lock flag are kept.
                ChkLock1.Enabled = GlobalVariables.Robot.A1.Exists
                ChkLock2.Enabled = GlobalVariables.Robot.A2.Exists
                ChkLock3.Enabled = GlobalVariables.Robot.A3.Exists
                ChkLock4.Enabled = GlobalVariables.Robot.A4.Exists
                ChkLock5.Enabled = GlobalVariables.Robot.A5.Exists
                ChkLock6.Enabled = GlobalVariables.Robot.A6.Exists
            Case frmTeachPendant.Jog.ExternalE1E6
                LabLock1.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E1)
                LabLock2.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E2)
                LabLock3.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E3)
                LabLock4.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E4)
                LabLock5.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E5)
                LabLock6.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E6)
                ChkLock1.Enabled = GlobalVariables.Robot.E1.Exists
                ChkLock2.Enabled = GlobalVariables.Robot.E2.Exists
                ChkLock3.Enabled = GlobalVariables.Robot.E3.Exists
                ChkLock4.Enabled = GlobalVariables.Robot.E4.Exists
                ChkLock5.Enabled = GlobalVariables.Robot.E5.Exists
                ChkLock6.Enabled = GlobalVariables.Robot.E6.Exists
            Case frmTeachPendant.Jog.ExternalE7E12
                LabLock1.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E7)
                LabLock2.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E8)
                LabLock3.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E9)
                LabLock4.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E10)
                LabLock5.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E11)
                LabLock6.Text = GetRobotAxisNameUsingCurrentConvention(RobotSimulationLibrary.Enumerators.Joint.E12)
                ChkLock1.Enabled = GlobalVariables.Robot.E7.Exists
                ChkLock2.Enabled = GlobalVariables.Robot.E8.Exists
                ChkLock3.Enabled = GlobalVariables.Robot.E9.Exists
                ChkLock4.Enabled = GlobalVariables.Robot.E10.Exists
                ChkLock5.Enabled = GlobalVariables.Robot.E11.Exists
                ChkLock6.Enabled = GlobalVariables.Robot.E12.Exists
            ' Any other jog system is treated as Cartesian. It uses fixed, untranslated X, Y, Z,
            ' Rx, Ry, Rz labels, and all six locks are enabled because no existence check applies.
            Case Else
                LabLock1.Text = "X"
                LabLock2.Text = "Y"
                LabLock3.Text = "Z"
                LabLock4.Text = "Rx"
                LabLock5.Text = "Ry"
                LabLock6.Text = "Rz"
                ChkLock1.Enabled = True
                ChkLock2.Enabled = True
                ChkLock3.Enabled = True
                ChkLock4.Enabled = True
                ChkLock5.Enabled = True
                ChkLock6.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Enables again the control that Load disabled. Because this handles FormClosed, it runs
    ''' however the form is closed, not only through the Close button.
    ''' </summary>
    Private Sub frmSpaceballSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GlobalVariables.oTeachPendant.TSSpaceBall.Enabled = True
    End Sub

    ''' <summary>
    ''' Keystrokes are passed to TabKeyManagement. KeyDown and KeyPress are separate events, so each
    ''' is forwarded on its own.
    ''' </summary>
    Private Sub frmSpaceballSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmSpaceballSettings_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    Private Sub frmSpaceballSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translation runs first, so labels and lock availability are set before any values are
        ' loaded.
        TranslateMe()
        ' TSSpaceBall stays disabled until FormClosed runs.
        GlobalVariables.oTeachPendant.TSSpaceBall.Enabled = False
        ' Each stored percentage must lie within that trackbar's Minimum to Maximum, or the
        ' TrackBar.Value assignment throws.
        TrackSensitivityLinear.Value = GlobalVariables.oAppConfig.SpaceballLinearSensitivityPercentage
        TrackSensitivityRotary.Value = GlobalVariables.oAppConfig.SpaceballRotarySensitivityPercentage
        TrackAmplitudeLinear.Value = GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage
        TrackAmplitudeRotary.Value = GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage

        ' Assigning a value that differs from the current Checked state raises CheckedChanged.
        ' That handler writes the same flag back and sets the matching lock icon.
        ChkLock1.Checked = PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis1Locked
        ChkLock2.Checked = PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis2Locked
        ChkLock3.Checked = PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis3Locked
        ChkLock4.Checked = PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis4Locked
        ChkLock5.Checked = PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis5Locked
        ChkLock6.Checked = PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis6Locked
    End Sub
    ''' <summary>
    ''' Handles ButClose, despite the handler's name.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.Close()
        ' Runs after Close returns and clears the global reference to this form, so code that
        ' reads GlobalVariables.oSpaceBallSettings afterwards finds Nothing.
        GlobalVariables.oSpaceBallSettings = Nothing
    End Sub

    ''' <summary>
    ''' Fires only when the user moves the trackbar, not when Value is set in code. The new value
    ''' goes straight into oAppConfig. For example, dragging to 75 sets the tooltip to "75" and
    ''' stores 75. The other three Scroll handlers follow the same pattern for their own settings.
    ''' </summary>
    Private Sub TrackSensitivityLinear_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSensitivityLinear.Scroll
        oToolTip.SetToolTip(TrackSensitivityLinear, TrackSensitivityLinear.Value.ToString)
        GlobalVariables.oAppConfig.SpaceballLinearSensitivityPercentage = TrackSensitivityLinear.Value
    End Sub

    Private Sub TrackSensitivityRotary_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackSensitivityRotary.Scroll
        oToolTip.SetToolTip(TrackSensitivityRotary, TrackSensitivityRotary.Value.ToString)
        GlobalVariables.oAppConfig.SpaceballRotarySensitivityPercentage = TrackSensitivityRotary.Value
    End Sub

    Private Sub TrackAmplitudeLinear_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackAmplitudeLinear.Scroll
        oToolTip.SetToolTip(TrackAmplitudeLinear, TrackAmplitudeLinear.Value.ToString)
        GlobalVariables.oAppConfig.SpaceballLinearAmplitudePercentage = TrackAmplitudeLinear.Value
    End Sub

    Private Sub TrackAmplitudeRotary_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackAmplitudeRotary.Scroll
        oToolTip.SetToolTip(TrackAmplitudeRotary, TrackAmplitudeRotary.Value.ToString)
        GlobalVariables.oAppConfig.SpaceballRotaryAmplitudePercentage = TrackAmplitudeRotary.Value
    End Sub

    ''' <summary>
    ''' The lock flag belongs to checkbox slot 1, not to a fixed joint. The same Axis1Locked flag
    ''' means A1, E1, E7 or X depending on the jog mode at the time. Handlers 2 to 6 repeat this for
    ''' their own slots.
    ''' </summary>
    Private Sub ChkLock1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLock1.CheckedChanged
        PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis1Locked = ChkLock1.Checked
        ' The icon mirrors the checked state: a lock-on icon when locked, a lock-off icon when
        ' free.
        If ChkLock1.Checked = True Then
            ChkLock1.Image = My.Resources.resIcon.LockOn24_1
        Else
            ChkLock1.Image = My.Resources.resIcon.LockOff24_1
        End If
    End Sub
    Private Sub ChkLock2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLock2.CheckedChanged
        PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis2Locked = ChkLock2.Checked
        If ChkLock2.Checked = True Then
            ChkLock2.Image = My.Resources.resIcon.LockOn24_1
        Else
            ChkLock2.Image = My.Resources.resIcon.LockOff24_1
        End If
    End Sub
    Private Sub ChkLock3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLock3.CheckedChanged
        PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis3Locked = ChkLock3.Checked
        If ChkLock3.Checked = True Then
            ChkLock3.Image = My.Resources.resIcon.LockOn24_1
        Else
            ChkLock3.Image = My.Resources.resIcon.LockOff24_1
        End If

    End Sub
    Private Sub ChkLock4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLock4.CheckedChanged
        PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis4Locked = ChkLock4.Checked
        If ChkLock4.Checked = True Then
            ChkLock4.Image = My.Resources.resIcon.LockOn24_1
        Else
            ChkLock4.Image = My.Resources.resIcon.LockOff24_1
        End If
    End Sub
    Private Sub ChkLock5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLock5.CheckedChanged
        PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis5Locked = ChkLock5.Checked
        If ChkLock5.Checked = True Then
            ChkLock5.Image = My.Resources.resIcon.LockOn24_1
        Else
            ChkLock5.Image = My.Resources.resIcon.LockOff24_1
        End If

    End Sub
    Private Sub ChkLock6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLock6.CheckedChanged
        PowerMILLEventsHandling.SpaceBall.SpaceBallSettings.Axis6Locked = ChkLock6.Checked
        If ChkLock6.Checked = True Then
            ChkLock6.Image = My.Resources.resIcon.LockOn24_1
        Else
            ChkLock6.Image = My.Resources.resIcon.LockOff24_1
        End If
    End Sub

    ''' <summary>
    ''' Restores the fixed defaults: 100 for both sensitivities, 50 for both amplitudes, and all six
    ''' locks off.
    ''' </summary>
    Private Sub ButDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButDefault.Click
        TrackSensitivityLinear.Value = 100
        ' The handler is called directly because setting TrackBar.Value in code does not raise
        ' Scroll. Without this call, oAppConfig would keep the old value and the tooltip would not
        ' update.
        TrackSensitivityLinear_Scroll(sender, e)
        TrackSensitivityRotary.Value = 100
        TrackSensitivityRotary_Scroll(sender, e)
        TrackAmplitudeLinear.Value = 50
        TrackAmplitudeLinear_Scroll(sender, e)
        TrackAmplitudeRotary.Value = 50
        TrackAmplitudeRotary_Scroll(sender, e)
        ' Setting Checked to False raises CheckedChanged only if the box was checked. The explicit
        ' call after it makes sure the flag and the lock-off icon are written either way. When the
        ' event did fire, the handler simply runs twice with the same result.
        ChkLock1.Checked = False
        ChkLock1_CheckedChanged(sender, e)
        ChkLock2.Checked = False
        ChkLock2_CheckedChanged(sender, e)
        ChkLock3.Checked = False
        ChkLock3_CheckedChanged(sender, e)
        ChkLock4.Checked = False
        ChkLock4_CheckedChanged(sender, e)
        ChkLock5.Checked = False
        ChkLock5_CheckedChanged(sender, e)
        ChkLock6.Checked = False
        ChkLock6_CheckedChanged(sender, e)
    End Sub

    Private Sub LabLock3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabLock3.Click

    End Sub
End Class
