' Edits the orientation vectors of the active toolpath through a dialog with three methods, one
' per tab: whole selected segments, a local point with blend distances, or a boundary region.
' CurrentTabSelected records the chosen tab, and the Apply handler uses it to pick which library
' routine runs. On load, the form translates its captions and fills the combo boxes before
' selecting their first items. It then loads the current TCP into the text fields and sizes itself
' for the checkbox state. After an edit, the handler refreshes the remote panel, moves the robot
' back to its recorded position and re-simulates the nearest point. Load disables the remote
' panel's edit button and close re-enables it and clears
' GlobalVariables.oOrientationVectorsEditor, so the editor can only be reopened after it has
' closed.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.BasicObjects
Imports RobotSimulationLibrary.MathObjects

Friend Class frmOrientationVectorsEditor
    ''' <summary>
    ''' Last tab chosen, set by the TabControl.Selected handler. Its initial value of 0 sends Apply
    ''' to the segment branch until another tab is picked.
    ''' </summary>
    Private CurrentTabSelected As Integer = 0

    ''' <summary>
    ''' Undoes what the load handler set up, so the remote button can create a fresh editor.
    ''' </summary>
    Private Sub frmEditOrientationVectors_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'The form is not opened by the user from the Tooltool panel
        GlobalVariables.oRemote.ButEditOrientationVectors.Enabled = True
        GlobalVariables.oOrientationVectorsEditor = Nothing
    End Sub

    Private Sub ButApplyOriVectorsAngle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButApplyOriVectorsAngle.Click
        Dim oCurrentPos As PowerMILLSimuPoint

        ' The button is disabled and repainted at once so it shows greyed while the edit runs.
        ' Both the early exit and the normal end enable it again.
        ButApplyOriVectorsAngle.Enabled = False
        ButApplyOriVectorsAngle.Refresh()
        ' Field values are validated before any .Value below is read.
        ValidateAllEvaluatedFields(Me)

        If ActiveToolpathName = "" Then
            MessageBox.Show(Translate("No active toolpath exists"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ButApplyOriVectorsAngle.Enabled = True
            Exit Sub
        End If

        ' When the checkbox is ticked, the coordinate box is hidden (see the CheckedChanged
        ' handler), so the point and vector are reloaded from the robot instead of typed.
        If ChkAutomaticUpdateLocalPoint.Checked = True Then LoadCurrentTCPPosition()

        'Get Current position cause Simulate toolpath nearestpoint is apply on contact point instead of current tcp position
        oCurrentPos = PowerMILLProject.CurrentRobotPosition(False)

        ' Undo stays disabled unless the fixed-direction segment branch or the region branch runs.
        ' After a contact-normal or local-point edit it remains off.
        TSUndo.Enabled = False
        If CurrentTabSelected = 0 Then
            ' Index 0 is "Fixed direction" and 1 is "From contact normals", in the order
            ' TranslateMe adds them. Reordering those items changes which branch runs.
            If CboOrientationVectorType.SelectedIndex = 0 Then
                'If only one OV was selected, apply the same OV on all selected segments
                'If two OV were selected, apply the OV on the first half and the second OV on the second half
                ApplyOrientationVectorOnSelectedSegments(New Vector(TxtI.Value, TxtJ.Value, TxtK.Value))
                TSUndo.Enabled = True
            ElseIf CboOrientationVectorType.SelectedIndex = 1 Then
                ' Only the offset angle is passed here. The I, J, K fields are not used by this
                ' method.
                ApplyOrientationVectorAlongContactNormals(TxtOriVectOffsetAngle.Value)
            End If
        ElseIf CurrentTabSelected = 1 Then
            ' The local point takes X, Y, Z and I, J, K in the frame shown by
            ' LabLocalCoordinateSystem, plus the blend distances before and after the point.
            ApplyOrientationVectorOnLocalPoint(New RobotSimulationLibrary.MathObjects.Point(TxtX.Value, TxtY.Value, TxtZ.Value), New Vector(TxtI.Value, TxtJ.Value, TxtK.Value), TxtDistBefore.Value, TxtDistAfter.Value)
        ElseIf CurrentTabSelected = 2 Then
            ' Index 0 is "Active Workplane"; any other index, in practice "View Plane", projects
            ' the boundary along the current view.
            If CboAreaProjection.SelectedIndex = 0 Then
                ApplyOrientationVectorInBoundary(CboAreaBoundary.Text, New Vector(TxtI.Value, TxtJ.Value, TxtK.Value), TxtAreaBlend.Value, Enums.DirectionOption.ActiveWorkplane)
            Else
                ApplyOrientationVectorInBoundary(CboAreaBoundary.Text, New Vector(TxtI.Value, TxtJ.Value, TxtK.Value), TxtAreaBlend.Value, Enums.DirectionOption.CurrentView)
            End If
            TSUndo.Enabled = True
        End If
        GlobalVariables.oRemote.OnToolWpOrientationVector_Click()
        ' Returns the robot to the TCP position captured before the edit, rather than to a contact
        ' point.
        GoToPowerMILLPoint(oCurrentPos, JogType.TCP)
        SimulateToolpathNearestPoint(";")
        ButApplyOriVectorsAngle.Enabled = True
    End Sub


    ''' <summary>
    ''' Cancelling keeps focus on the control until it holds a number.
    ''' </summary>
    Private Sub CboOriVectOffsetAngle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If IsControlNumberValid(sender) = False Then e.Cancel = True
    End Sub

    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    Private Sub ButDisplayOrientationVectors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSDisplayOrientationVectors.Click
        DisplayOrientationVectors(True)
    End Sub

    Private Sub ButHideOrientationVectors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSHideOrientationVectors.Click
        DisplayOrientationVectors(False)
    End Sub

    Private Sub ButLoadCurrentOrientation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSLoadCurrentOrientation.Click
        UpdatePosition()
    End Sub

    ''' <summary>
    ''' Public entry for reloading the fields from the robot's current TCP.
    ''' </summary>
    Public Sub UpdatePosition()
        LoadCurrentTCPPosition()
    End Sub

    Friend Sub DisplayLocalToolpathWorkplaneName(ByVal Name As String)
        ' Nothing, empty or whitespace-only names all show the world workplane.
        If Name Is Nothing OrElse Name.Trim = "" Then
            LabLocalCoordinateSystem.Text = Translate("Coordinate system") + ": " + Translate("World workplane")
        Else
            LabLocalCoordinateSystem.Text = Translate("Coordinate system") + ": " + Name
        End If
        LabLocalCoordinateSystem.Refresh()
    End Sub

    Friend Sub LoadCurrentTCPPosition()
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim I As Double
        Dim J As Double
        Dim K As Double
        Dim LocalWorkplaneName As String = ""

        Try
            ' The text boxes are only written after this call returns. If it throws, the message
            ' is shown and the old field values stay.
            GetCurrentTCPPosition(X, Y, Z, I, J, K, LocalWorkplaneName)

            'Do not update GUI if an error occurs
            TxtX.Text = Math.Round(X, 3).ToString("0.###")
            ' Positions are rounded to 3 decimals and vectors to 8; "0.###" drops trailing zeros,
            ' so 12.5 shows as "12.5" and 0.70710678118 as "0.70710678".
            TxtY.Text = Math.Round(Y, 3).ToString("0.###")
            TxtZ.Text = Math.Round(Z, 3).ToString("0.###")
            TxtI.Text = Math.Round(I, 8).ToString("0.########")
            TxtJ.Text = Math.Round(J, 8).ToString("0.########")
            TxtK.Text = Math.Round(K, 8).ToString("0.########")

            DisplayLocalToolpathWorkplaneName(LocalWorkplaneName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub TranslateMe()
        ' Clearing first keeps a repeated call from duplicating items. Item order defines the
        ' SelectedIndex values tested in the Apply handler.
        CboOrientationVectorType.Items.Clear()
        'CboOrientationVectorType.Items.Add and CboModifyDirection.Items.Add must be in the same order than in SelectPowerMillObject()
        CboOrientationVectorType.Items.Add(Translate("Fixed direction"))
        CboOrientationVectorType.Items.Add(Translate("From contact normals"))

        Me.Text = Translate("Orientation vector editor")
        TabPageFullSegment.Text = Translate("Selected segment")
        TabPageLocalPoint.Text = Translate("Local point")
        TabPageLocalZone.Text = Translate("Region")
        LabPoint.Text = Translate("Point")
        LabOrientationVector.Text = Translate("Orientation vector")
        LabBendDistanceBefore.Text = Translate("Blend distance before")
        LabBendDistanceAfter.Text = Translate("Blend distance after")
        LabOVMethod.Text = Translate("Method")

        ButApplyOriVectorsAngle.Text = Translate("Apply orientation vectors")
        ButClose.Text = Translate("Close")
        ButExpert.Text = Translate("Expert")
        ChkAutomaticUpdateLocalPoint.Text = Translate("Use current robot position")

        TSLoadCurrentOrientation.ToolTipText = Translate("Load current robot position")
        TSDisplayOrientationVectors.ToolTipText = Translate("Display orientation vectors")
        TSHideOrientationVectors.ToolTipText = Translate("Hide orientation vectors")
        TSDeleteOrientationVectors.ToolTipText = Translate("Remove orientation vectors from active toolpath")

        LabAngle.Text = Translate("Angle")

        LabAreaBoundary.Text = Translate("Boundary")
        LabAreaProjection.Text = Translate("Projection")
        LabAreaBlend.Text = Translate("Blend distance")

        'CboAreaProjection.Items.Add and CboAreaProjection.Items.Add must be in the same order than in SelectPowerMillObject()
        CboAreaProjection.Items.Clear()
        CboAreaProjection.Items.Add(Translate("Active Workplane"))
        CboAreaProjection.Items.Add(Translate("View Plane"))
    End Sub

    Private Sub frmOrientationVectorsEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key handling is delegated to the shared helpers SendTabKey and RemoveBeep.
        SendTabKey(e)
    End Sub

    Private Sub frmOrientationVectorsEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        RemoveBeep(e)
    End Sub

    Private Sub frmEditOrientationVectors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'The form is opened by the user from the Tooltool panel not automatically as is done at the start of PowerMill
        GlobalVariables.oRemote.ButEditOrientationVectors.Enabled = False
        ' TranslateMe must run before the SelectedIndex assignments, since the combo boxes are
        ' empty until it fills them. Setting CboOrientationVectorType to 0 fires its handler,
        ' which disables the angle field.
        TranslateMe()
        UpdateAllBoundaryCombobox()
        CboOrientationVectorType.SelectedIndex = 0
        CboAreaProjection.SelectedIndex = 0
        UpdatePosition()
        ' Called directly to size the form for the initial checkbox state. The handler ignores
        ' sender and e, so Nothing is accepted.
        ChkAutomaticUpdateLocalPoint_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub ButExpert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButExpert.Click
        ' Pushes the current TCP into PowerMill, opens the tool axis edit form set to a
        ' fixed-direction orientation vector with polar milling off, then closes this editor.
        UpdatePowerMILLOrientationVectorWithCurrentTCP()
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS ORIENTATIONVECTOR")
        Pmill.Execute("EDIT TOOLAXIS ORIENTATION ON")
        Pmill.EditParameter("PolarMilling.Active", 0.0)
        Pmill.EditParameter("OrientationVector.Type", "fixed_direction")
        Pmill.Execute("FORM TPEDITTOOLAXIS")
        Me.Close()
    End Sub

    Private Sub ButDeleteOrientationVectors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSDeleteOrientationVectors.Click
        Dim iButton As Integer
        iButton = MessageBox.Show(Translate("This command will remove the orientation vectors from active toolpath \nDo you want to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Removal runs only on Yes; No leaves the toolpath unchanged.
        If iButton = Windows.Forms.DialogResult.Yes Then
            RemoveOrientationVectors("")
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the Selected event and stores the new tab index for the Apply
    ''' handler.
    ''' </summary>
    Private Sub TabControl_TabIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.Selected
        CurrentTabSelected = TabControl.SelectedIndex
    End Sub

    Private Sub frmEditOrientationVectors_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
    End Sub

    Private Sub ChkAutomaticUpdateLocalPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAutomaticUpdateLocalPoint.CheckedChanged
        BoxLocalEditCoord.Enabled = Not ChkAutomaticUpdateLocalPoint.Checked
        If ChkAutomaticUpdateLocalPoint.Checked = True Then
            BoxLocalEditCoord.Visible = False
            ' Ticked: the form ends 45 pixels below the checkbox plus the button height. Unticked:
            ' it ends 50 pixels below the coordinate box plus the button height.
            Me.Height = ChkAutomaticUpdateLocalPoint.Top + ChkAutomaticUpdateLocalPoint.Height + ButApplyOriVectorsAngle.Height + 45
        Else
            Me.Height = BoxLocalEditCoord.Top + BoxLocalEditCoord.Height + ButApplyOriVectorsAngle.Height + 50
            BoxLocalEditCoord.Visible = True
        End If
    End Sub

    Private Sub CboAreaBoundary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboAreaBoundary.SelectedIndexChanged
        ' Picking a boundary activates it in PowerMill right away, passing False as the second
        ' argument.
        ActivateBoundary(CboAreaBoundary.Text, False)
    End Sub

    Private Sub CboOrientationVectorType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboOrientationVectorType.SelectedIndexChanged
        ' The angle field is only used by the contact-normal method, so it is enabled only for
        ' index 1.
        If CboOrientationVectorType.SelectedIndex = 0 Then
            TxtOriVectOffsetAngle.Enabled = False
        Else
            TxtOriVectOffsetAngle.Enabled = True
        End If
    End Sub

    Private Sub TSUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSUndo.Click
        Undo()
        ' Undo is disabled after one use, so only the latest edit can be undone.
        TSUndo.Enabled = False
    End Sub

    Private Sub TxtX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtX.TextChanged

    End Sub
End Class
