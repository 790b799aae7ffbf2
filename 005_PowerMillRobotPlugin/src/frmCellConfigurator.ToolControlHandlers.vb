' Handles the tool-workplane constraint buttons of the cell configurator form. Each Set routine
' lights one button's ON image, dims the others, enables or disables the machine-space combo box
' and records the mode in ToolConstraintSelected. Vector and Fixed share one icon and differ only
' by space. Clicking the Vector button therefore reads the combo's current index to pick between
' them, and a later combo change swaps them and sets SpaceConstraintSelected. The remaining
' handlers forward to tool-axis setters or do nothing.
Imports System.Math
Imports PowerMILL
Imports RobotSimulationLibrary
Partial Friend Class frmCellConfigurator
    Inherits System.Windows.Forms.Form

#Region "Connectors Handling"

    Private Sub SetToolWorkplaneFollow()
        ' Toolpath Change Constraint Selection options
        Me.CboToolpathMachineSpace.Enabled = False
        Me.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        Me.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40ON_1
        Me.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        Me.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        ToolConstraintSelected = Enumerators.ToolConstraint.Follow
    End Sub

    Private Sub SetToolWorkplaneVector()
        ' Toolpath Change Constraint Selection options
        Me.CboToolpathMachineSpace.Enabled = True
        Me.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        Me.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        Me.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40ON_1
        Me.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        ToolConstraintSelected = Enumerators.ToolConstraint.Vector
    End Sub

    Private Sub SetToolWorkplaneFixed()
        ' Toolpath Change Constraint Selection options
        Me.CboToolpathMachineSpace.Enabled = True
        Me.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        Me.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        ' Fixed reuses the Vector ON icon, so the buttons look the same for Vector and Fixed; only
        ' ToolConstraintSelected tells them apart.
        Me.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40ON_1
        Me.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        ToolConstraintSelected = Enumerators.ToolConstraint.Fixed
    End Sub

    Private Sub ButToolWpOrientationVector_Click(ByVal sender As Object,
                                             ByVal e As EventArgs) Handles ButToolWpOrientationVector.Click
        ' Orientation-vector mode has its own setter and, unlike the Vector button, does not
        ' depend on the combo index.
        SetToolWorkplaneGiven()
    End Sub

    Private Sub ButToolWpVector_Click(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles ButToolWpVector.Click
        ' Index 0 gives Fixed and 1 gives Vector. With no selection (-1) or any other index, the
        ' click changes nothing and leaves the previous mode and images in place.
        Select Case CboToolpathMachineSpace.SelectedIndex
            Case 0 ' WORLD
                SetToolWorkplaneFixed()
            Case 1 ' MACHINE
                SetToolWorkplaneVector()
        End Select
    End Sub

    Private Sub ButToolWpFollow_Click(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles ButToolWpFollow.Click
        SetToolWorkplaneFollow()
    End Sub

    Private Sub ButToolWpFree_Click(ByVal sender As Object,
                                ByVal e As EventArgs) Handles ButToolWpFree.Click
        SetToolWorkplaneFree()
    End Sub

    ''' <summary>
    ''' Swaps Vector and Fixed so the mode matches the new space. For example, Vector with
    ''' MachineTool chosen becomes Fixed. No image changes because both modes share the Vector icon. Follow
    ''' and the other modes stay as they are. Any index other than 0, including -1, counts as
    ''' Toolpath.
    ''' </summary>
    Private Sub CboToolpathMachineSpace_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboToolpathMachineSpace.SelectedIndexChanged
        If CboToolpathMachineSpace.SelectedIndex = 0 Then
            SpaceConstraintSelected = Enumerators.SpaceConstraint.MachineTool
            If ToolConstraintSelected = Enumerators.ToolConstraint.Vector Then
                ToolConstraintSelected = Enumerators.ToolConstraint.Fixed
            End If
        Else
            SpaceConstraintSelected = Enumerators.SpaceConstraint.Toolpath
            If ToolConstraintSelected = Enumerators.ToolConstraint.Fixed Then
                ToolConstraintSelected = Enumerators.ToolConstraint.Vector
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' This has no Handles clause, so it runs only if attached with AddHandler; like several
    ''' handlers below, it performs no action.
    ''' </summary>
    Private Sub CboToolControlType_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub ChkUseByDefault_CheckedChanged(sender As Object, e As EventArgs) Handles ChkUseByDefault.CheckedChanged
    End Sub

    Private Sub TxtOverlay_LostFocus(sender As Object, e As EventArgs) Handles TxtOverlay.LostFocus
        ' The overlay text box is hidden as soon as it loses focus; TxtOverlay_TextChanged is
        ' empty, so no text is applied by these handlers.
        TxtOverlay.Visible = False
    End Sub

    Private Sub TxtOverlay_TextChanged(sender As Object, e As EventArgs) Handles TxtOverlay.TextChanged
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutomaticSingularityAvoidance.CheckedChanged
    End Sub

    Private Sub TxtToolControlAUXVAR_TextChanged(sender As Object, e As EventArgs) Handles TxtToolControlAUXVAR.TextChanged
    End Sub

    Private Sub LabToolControlAuxVar_Click(sender As Object, e As EventArgs) Handles LabToolControlAuxVar.Click

    End Sub

    ''' <summary>
    ''' Each tool-axis button forwards to its matching SetToolAxis routine, mirroring the workplane
    ''' buttons above.
    ''' </summary>
    Private Sub ButToolAxisVector_Click(sender As Object, e As EventArgs) Handles ButToolAxisVector.Click
        SetToolAxisVector()
    End Sub

    Private Sub TabPageZAxis_Click(sender As Object, e As EventArgs) Handles TabPageZAxis.Click

    End Sub

    Private Sub ButToolAxisFree_Click(sender As Object, e As EventArgs) Handles ButToolAxisFree.Click
        SetToolAxisFree()
    End Sub

    Private Sub ButToolAxisPlane_Click(sender As Object, e As EventArgs) Handles ButToolAxisPlane.Click

        SetToolAxisPlane()

    End Sub

End Class
