Partial Friend Class frmCellConfigurator
    Inherits System.Windows.Forms.Form

#Region "Ui functions"

    Private Sub frmEditRobotCellConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Counterpart of the disable done in Load. Without it, the main interface's button stays
        ' greyed out after this form closes.
        oRobotCell.ButOpenRobotCellConfig.Enabled = True
    End Sub

    Private Sub frmAddRobotCellConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The main interface's setup list is rebuilt only when something was saved. Closing
        ' without saving leaves its list and selection untouched.
        If HasSomethingBeenSaved = True Then
            'Keep a copy of the currently selected Setup name.
            Dim CurrentSetupName As String = oRobotCell.CboRobotSetup.Text

            'Reload the Setups list -> the combobox will be reset to its default value ("Default### (as *.mtd)").
            LoadRobotCellConfigurationList()

            'Try to restore the selection that was made by the user in the main interface before 
            '"frmAddRobotCellConfig" was opened. This will not work if the current Config has been deleted.
            Try
                oRobotCell.CboRobotSetup.Text = CurrentSetupName
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

#Region "Translation"

    Private Sub TranslateMe()

        'ToolTip
        oToolTip.SetToolTip(ButLoadCurrentCellConfig, Translate("Load current configuration"))
        oToolTip.SetToolTip(ButLoadAsHome, Translate("Load current position as HOME"))
        oToolTip.SetToolTip(ButDelete, Translate("Delete current configuration"))
        oToolTip.SetToolTip(ButToolWpFree, Translate("Set tool control: Free"))
        oToolTip.SetToolTip(ButToolWpOrientationVector, Translate("Set tool control: Orientation Vector"))
        oToolTip.SetToolTip(ButToolWpVector, Translate("Set tool control: Vector"))
        oToolTip.SetToolTip(ButToolWpFollow, Translate("Set tool control: Follow"))

        oToolTip.SetToolTip(ButToolAxisFree, Translate("Set tool axis control: Free"))
        oToolTip.SetToolTip(ButToolAxisPlane, Translate("Set tool axis control: Plane"))
        oToolTip.SetToolTip(ButToolAxisVector, Translate("Set tool axis control: Vector"))

        'Tab
        TabPageXAxis.Text = Translate("Orientation vector")
        TabPageZAxis.Text = Translate("Tool axis")


        'Tool axis or workpiece
        LabCtrlToolAxisPlane.Text = Translate("Plane")
        LabCtrlToolAxisVect.Text = Translate("Vector")
        RadOther.Text = Translate("Other")

        'Window
        Me.Text = Translate("Robot cell configurations")
        RadEdit.Text = Translate("Edit")
        RadNew.Text = Translate("New")
        ChkHeadAttachPoint.Text = Translate("Head attach point")
        ChkTableAttachPoint.Text = Translate("Table attach point")
        ButClose.Text = Translate("Close")
        ButSave.Text = Translate("Save")
        ChkUseByDefault.Text = Translate("Use this configuration by default")

        ColAxis.Text = Translate("Axis")

        'Tool Control
        ChkToolControl.Text = Translate("Tool Control")
        LabCtrlToolVect.Text = Translate("Vector")
        LabToolControlAngle.Text = Translate("Angle")
        LabToolControlAuxVar.Text = Translate("Tolerance")
        ChkWristSingularityAvoidance.Text = Translate("Wrist singularity avoidance")
        ChkAutomaticSingularityAvoidance.Text = Translate("Automatic singularity avoidance")

        LabInfo.Text = Translate("HOME position is currently defined in the home position tab in robot configuration form. This will override any home position defined here.")
        ' The label and the picture share the same flag, so the notice and its icon are always
        ' shown or hidden together.
        LabInfo.Visible = Robot.Configuration.UseGlobalHome
        PicInfo.Visible = Robot.Configuration.UseGlobalHome


    End Sub
#End Region

#Region "KeyUp"

    Private Sub frmCellConfigurator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmCellConfigurator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

#End Region

#Region "Pain load Add"

    Private Sub frmAddRobotSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This button stays disabled while the form is open. It is re-enabled only in FormClosed.
        oRobotCell.ButOpenRobotCellConfig.Enabled = False

        CboToolpathMachineSpace.Items.Clear()
        CboToolpathMachineSpace.Items.Add(Translate("Machine tool space"))
        CboToolpathMachineSpace.Items.Add(Translate("Toolpath space"))
        ' Index 1 is "Toolpath space", so the order of the two Add calls decides the default
        ' choice.
        CboToolpathMachineSpace.SelectedIndex = 1

        'Load a copy of the current MTD into memory in order to work on it. The 'Robot.Configuration.XmlDOM' will be updated only when configuration is saved.
        oSetup = Robot.Configuration.XmlDOM

        'Translate must happen after '"Dim oSetup"
        TranslateMe()
        ' This call leaves "New" checked and the default entry selected, so the form always opens
        ' in New mode.
        LoadRobotSetupList()

        'THIS GUI LOADING IS NOT COMPLETE:
        '-> It does not load the HOME position nor the "Tool alignment constraint".
        LoadGrid(True)

        'Enable or disable the "Save" button depending on the state of the form.
        UpdateSaveButtonState()

    End Sub

    Private Sub LoadRobotSetupList()

        CboRobotSetup.Items.Clear()
        ' Index 0 is always this hard-coded default entry, and the item count test below relies on
        ' that. Example: two setups in the file give three items.
        CboRobotSetup.Items.Add(Translate("Default (as *.mtd)"))

        'GET AVAILABLE SETUP IN MTD FILE.
        Dim SetupNode As Xml.XmlNode = Robot.Configuration.XmlDOM.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
        ' With no Setups node, or an empty one, the list holds only the default entry.
        If SetupNode IsNot Nothing Then
            If SetupNode.HasChildNodes = True Then
                ' This loop variable is a local XML node that shadows the form's oSetup field, so
                ' inside the loop oSetup is not the working copy of the configuration.
                For Each oSetup As Xml.XmlNode In SetupNode.ChildNodes
                    ' Comment nodes under Setups are skipped. The invariant-culture upper-casing
                    ' keeps the "#COMMENT" test independent of the user's culture. Every other
                    ' child node is expected to carry a "Name" attribute.
                    If oSetup.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then
                        CboRobotSetup.Items.Add(oSetup.Attributes("Name").InnerText)
                    End If
                Next
            End If
        End If

        ' Every reload selects the default entry again, which discards any previous selection.
        CboRobotSetup.SelectedIndex = 0

        'Check the "New" radio button to begin with.
        RadNew.Checked = True

        'Toggle radio buttons in the main interface.
        If CboRobotSetup.Items.Count <= 1 Then         'One item is hard coded, ie "Default (as *.mtd)".
            ' Edit and "use by default" need at least one stored setup. With only the default
            ' entry there is nothing to edit or mark as default.
            RadEdit.Enabled = False         'Radio button
            ChkUseByDefault.Enabled = False
        Else
            RadEdit.Enabled = True          'Radio button
            ChkUseByDefault.Enabled = True
        End If

    End Sub

#End Region

End Class
