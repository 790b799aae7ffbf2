''' <summary>
''' A dialog for viewing and editing simulation safety and collision-checking settings. On load it
''' translates its captions and copies the current values from PowerMILLFun.Collisions,
''' PowerMillRobot.GlobalProperties and PowerMillRobot.SimulationSafety into the controls. Accept
''' validates the fields and writes them back, while Cancel closes without writing. Checkbox
''' handlers enable or disable the group boxes that hold dependent options. A second pair of buttons
''' stores the safety options, but not the collision settings, as defaults in
''' GlobalVariables.oAppConfig or loads them back into the controls, and a shared method copies
''' those defaults into the live settings.
''' </summary>
Public Class frmSimulationSafety

    ''' <summary>
    ''' Replaces the captions of the form, its labels, a group and its checkboxes and buttons with
    ''' translated text; it is called once from Load, and ButAccept's caption is changed again later
    ''' by ButAccept_Click.
    ''' </summary>
    Private Sub TranlateMe()
        Me.Text = Translations.Translate("Simulation safety")

        LabCollisionChecking.Text = Translations.Translate("Collision checking")
        GrpCollisionSettings.Text = Translations.Translate("Collision checking properties")
        ChkStopForSafetyReasons.Text = Translations.Translate("Stop simulation for safety reasons")
        ChkStopOnCollision.Text = Translations.Translate("Collision detected")
        LabMachineToolClearance.Text = Translations.Translate("Machine tool clearance")
        ChkCheckToolAndHolder.Text = Translations.Translate("Check the tool and holder")
        LabHolderClearance.Text = Translations.Translate("Holder clearance")
        LabShankClearance.Text = Translations.Translate("Shank clearance")
        ChkStopOnSingularity.Text = Translations.Translate("Singularity detected")
        LabStopOnSingularityAngle.Text = Translations.Translate("Angle")
        ChkStopOnAxisLimit.Text = Translations.Translate("Axis limit")
        ChkStopOnAxisLimitRobot.Text = Translations.Translate("Robot axes")
        ChkStopOnAxisLimitExternal.Text = Translations.Translate("External axes")
        LabInfoAxisLimitReached.Text = Translations.Translate("Not available in fast simulation mode")
        ChkCheckReconfiguringMoves.Text = Translations.Translate("Check for reconfiguration moves")
        ButGetDefault.Text = Translations.Translate("Load default")
        ButSetDefault.Text = Translations.Translate("Set as default")
        ButAccept.Text = Translations.Translate("Accept")
        ButCancel.Text = Translations.Translate("Cancel")
    End Sub

    ''' <summary>
    ''' Runs on every close, whether through Accept, Cancel or the window's own close button, so
    ''' GlobalVariables.oSimulationSafetyForm no longer points at this closed form.
    ''' </summary>
    Private Sub frmSimulationSafety_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        GlobalVariables.oSimulationSafetyForm = Nothing
    End Sub

    Private Sub frmSimulationSafety_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each key-down goes to TabKeyManagement.SendTabKey; the KeyPress handler below passes the
        ' matching key presses to RemoveBeep.
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmSimulationSafety_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    Private Sub frmSimulationSafety_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TranlateMe()
        ' Setting Checked in LoadSettings raises the CheckedChanged handlers, which set each
        ' group's Enabled state from the loaded values; CheckedChanged fires only when the value
        ' actually changes, so a group keeps its designer state when the loaded value equals the
        ' designer's.
        LoadSettings()
    End Sub


    Private Sub ChkStopForSafetyReasons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkStopForSafetyReasons.CheckedChanged
        ' A disabled group keeps its values, and SaveSettings still writes them.
        GrpSafety.Enabled = ChkStopForSafetyReasons.Checked
    End Sub

    Private Sub ButAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAccept.Click
        ' Fields are validated before anything is saved or the form is disabled.
        Functions.ValidateAllEvaluatedFields(Me)
        ButAccept.Text = Translations.Translate("Applying changes...")
        ' Disabling and refreshing paints the "Applying changes..." caption before SaveSettings
        ' runs on the UI thread; without Refresh the new caption would not show until the handler
        ' returned.
        Me.Enabled = False
        Me.Refresh()
        SaveSettings()
        ' Enabled again first: under Mono a disabled modal form does not close.
        Me.Enabled = True
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.Close()
    End Sub

    Private Sub ChkOnOffCollisionChecking_CheckedChanged() Handles ChkOnOffCollisionChecking.CheckedChanged
        ' Turning the master switch on or off also sets ChkStopOnCollision to match, so after any
        ' change the two boxes agree, as LoadSettings also ensures.
        GrpCollisionSettings.Enabled = ChkOnOffCollisionChecking.Checked
        ChkStopOnCollision.Checked = ChkOnOffCollisionChecking.Checked
    End Sub

    Private Sub ChkStopOnSingularity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkStopOnSingularity.CheckedChanged
        GrpSingularity.Enabled = ChkStopOnSingularity.Checked
    End Sub

    ''' <summary>
    ''' Called only from ButAccept_Click, after validation. Numeric fields are read through Value,
    ''' not Text. ChkStopOnCollision is not saved, because it only mirrors the collision on/off
    ''' switch.
    ''' </summary>
    Private Sub SaveSettings()
        PowerMILLFun.Collisions.CollisionClearance = TxtMachineToolClearance.Value
        PowerMILLFun.Collisions.CollisionCheckToolAndHolder = ChkCheckToolAndHolder.Checked
        PowerMILLFun.Collisions.CollisionHolderClearance = TxtHolderClearance.Value
        PowerMILLFun.Collisions.CollisionShankClearance = TxtShankClearance.Value

        PowerMillRobot.GlobalProperties.CollisionChecking = ChkOnOffCollisionChecking.Checked

        PowerMillRobot.SimulationSafety.StopSimulationForSafetyReasons = ChkStopForSafetyReasons.Checked
        PowerMillRobot.SimulationSafety.StopSimulationOnSingularity = ChkStopOnSingularity.Checked
        ' Only the magnitude is stored: an entered angle of -5 is saved as 5.
        PowerMillRobot.SimulationSafety.StopSimulationOnSingularityAngle = Math.Abs(TxtStopOnSingularityAngle.Value)
        PowerMillRobot.SimulationSafety.StopSimulationOnAxisLimit = ChkStopOnAxisLimit.Checked
        PowerMillRobot.SimulationSafety.StopSimulationOnRobotAxisLimit = ChkStopOnAxisLimitRobot.Checked
        PowerMillRobot.SimulationSafety.StopSimulationOnExternalAxisLimit = ChkStopOnAxisLimitExternal.Checked
        PowerMillRobot.SimulationSafety.StopSimulationOnReconfiguringMoves = ChkCheckReconfiguringMoves.Checked
    End Sub

    Private Sub LoadSettings()
        ' Numeric boxes are filled through Text with ToString, while SaveSettings reads them back
        ' through Value.
        TxtMachineToolClearance.Text = PowerMILLFun.Collisions.CollisionClearance.ToString()
        ChkCheckToolAndHolder.Checked = PowerMILLFun.Collisions.CollisionCheckToolAndHolder
        TxtHolderClearance.Text = PowerMILLFun.Collisions.CollisionHolderClearance.ToString()
        TxtShankClearance.Text = PowerMILLFun.Collisions.CollisionShankClearance.ToString()

        ChkOnOffCollisionChecking.Checked = PowerMillRobot.GlobalProperties.CollisionChecking
        ChkStopOnCollision.Checked = PowerMillRobot.GlobalProperties.CollisionChecking

        ChkStopForSafetyReasons.Checked = PowerMillRobot.SimulationSafety.StopSimulationForSafetyReasons

        ChkStopOnSingularity.Checked = PowerMillRobot.SimulationSafety.StopSimulationOnSingularity
        TxtStopOnSingularityAngle.Text = PowerMillRobot.SimulationSafety.StopSimulationOnSingularityAngle.ToString

        ChkStopOnAxisLimit.Checked = PowerMillRobot.SimulationSafety.StopSimulationOnAxisLimit
        ChkStopOnAxisLimitRobot.Checked = PowerMillRobot.SimulationSafety.StopSimulationOnRobotAxisLimit
        ChkStopOnAxisLimitExternal.Checked = PowerMillRobot.SimulationSafety.StopSimulationOnExternalAxisLimit

        ChkCheckReconfiguringMoves.Checked = PowerMillRobot.SimulationSafety.StopSimulationOnReconfiguringMoves

        ' For a robot without external axes, the external-limit box is forced off and locked
        ' whatever value is stored, so Accept then saves False for it.
        If Not GlobalVariables.Robot.HasExternalAxes Then
            ChkStopOnAxisLimitExternal.Checked = False
            ChkStopOnAxisLimitExternal.Enabled = False
        End If
    End Sub


    Private Sub ChkAxisLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkStopOnAxisLimit.CheckedChanged
        GrpAxisLimit.Enabled = ChkStopOnAxisLimit.Checked
    End Sub

    Private Sub ButSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSetDefault.Click
        ' Only the safety options become defaults, and the collision clearances and on/off switch
        ' are left out. The values are taken directly from the controls without
        ' ValidateAllEvaluatedFields, and the live settings stay unchanged until Accept.
        GlobalVariables.oAppConfig.SimulationSafety_StopOnIssue = ChkStopForSafetyReasons.Checked
        GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularity = ChkStopOnSingularity.Checked
        ' Stored as a magnitude, just as in SaveSettings.
        GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularityAngle = Math.Abs(TxtStopOnSingularityAngle.Value)
        GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimit = ChkStopOnAxisLimit.Checked
        GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimitRobot = ChkStopOnAxisLimitRobot.Checked
        GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimitExternal = ChkStopOnAxisLimitExternal.Checked
        GlobalVariables.oAppConfig.SimulationSafety_StopSimulationOnReconfiguringMoves = ChkCheckReconfiguringMoves.Checked
    End Sub

    Private Sub ButGetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButGetDefault.Click
        ' Only the controls are filled here; the live settings change only if the user then
        ' presses Accept, and the collision controls keep their current values.
        ChkStopForSafetyReasons.Checked = GlobalVariables.oAppConfig.SimulationSafety_StopOnIssue
        ChkStopOnSingularity.Checked = GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularity
        TxtStopOnSingularityAngle.Text = GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularityAngle.ToString
        ChkStopOnAxisLimit.Checked = GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimit
        ChkStopOnAxisLimitRobot.Checked = GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimitRobot
        ' AndAlso HasExternalAxes keeps the box unchecked for a robot without external axes even
        ' when the stored default is True, and LoadSettings has already disabled it in that case.
        ChkStopOnAxisLimitExternal.Checked = GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimitExternal AndAlso GlobalVariables.Robot.HasExternalAxes
        ChkCheckReconfiguringMoves.Checked = GlobalVariables.oAppConfig.SimulationSafety_StopSimulationOnReconfiguringMoves
    End Sub

    ''' <summary>
    ''' Shared, so it can run with no form open; it copies the stored defaults from oAppConfig into
    ''' the live SimulationSafety settings, the opposite direction to ButSetDefault_Click. Unlike
    ''' ButGetDefault_Click, it does not clear the external-axis flag for a robot without external
    ''' axes.
    ''' </summary>
    Friend Shared Sub SetCurrentSettingsAsDefault()
        PowerMillRobot.SimulationSafety.StopSimulationForSafetyReasons = GlobalVariables.oAppConfig.SimulationSafety_StopOnIssue
        PowerMillRobot.SimulationSafety.StopSimulationOnSingularity = GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularity
        PowerMillRobot.SimulationSafety.StopSimulationOnSingularityAngle = GlobalVariables.oAppConfig.SimulationSafety_StopOnSingularityAngle
        PowerMillRobot.SimulationSafety.StopSimulationOnAxisLimit = GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimit
        PowerMillRobot.SimulationSafety.StopSimulationOnRobotAxisLimit = GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimitRobot
        PowerMillRobot.SimulationSafety.StopSimulationOnExternalAxisLimit = GlobalVariables.oAppConfig.SimulationSafety_StopOnAxisLimitExternal
        PowerMillRobot.SimulationSafety.StopSimulationOnReconfiguringMoves = GlobalVariables.oAppConfig.SimulationSafety_StopSimulationOnReconfiguringMoves
    End Sub

    Private Sub ChkOnOffCollisionChecking_Load(sender As Object, e As EventArgs) Handles ChkOnOffCollisionChecking.Load

    End Sub

    Private Sub ChkCheckToolAndHolder_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCheckToolAndHolder.CheckedChanged
        ' Turning this off only prevents editing the holder and shank clearances, and SaveSettings
        ' still writes their current values on Accept.
        GrpToolHolderClearance.Enabled = ChkCheckToolAndHolder.Checked
    End Sub

    Private Sub TxtMachineToolClearance_TextChanged(sender As Object, e As EventArgs) Handles TxtMachineToolClearance.TextChanged

    End Sub
End Class
