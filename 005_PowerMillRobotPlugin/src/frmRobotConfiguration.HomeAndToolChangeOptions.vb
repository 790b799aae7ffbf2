' Fills and gates the home-position and tool-change controls on the robot configuration form. One
' handler copies the robot's home joint values into the text boxes, and the others enable or
' disable dependent controls, some on the oPRIPost form, from checkbox states and from whether the
' robot has external axes.
Option Strict Off
Imports System.Windows.Forms


Partial Friend Class frmRobotConfiguration
	Inherits System.Windows.Forms.Form

    '---- Home Page ----
    Private Sub ButLoadHomeFromCurrentCellConfig_Click(sender As System.Object, e As System.EventArgs) Handles ButLoadHomeFromCurrentCellConfig.Click
        ' Only the text boxes are filled here, each value turned to text with ToString, so the
        ' fields show the home position held by GlobalVariables.Robot when the button is clicked.
        TxtHomeA1.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.A1.ToString
        TxtHomeA2.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.A2.ToString
        TxtHomeA3.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.A3.ToString
        TxtHomeA4.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.A4.ToString
        TxtHomeA5.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.A5.ToString
        TxtHomeA6.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.A6.ToString

        ' All twelve external-axis boxes are filled even when the robot has no external axes.
        TxtHomeE1.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E1.ToString
        TxtHomeE2.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E2.ToString
        TxtHomeE3.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E3.ToString
        TxtHomeE4.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E4.ToString
        TxtHomeE5.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E5.ToString
        TxtHomeE6.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E6.ToString
        TxtHomeE7.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E7.ToString
        TxtHomeE8.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E8.ToString
        TxtHomeE9.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E9.ToString
        TxtHomeE10.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E10.ToString
        TxtHomeE11.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E11.ToString
        TxtHomeE12.Text = GlobalVariables.Robot.HomeFromCurrentCellConfiguration.E12.ToString
    End Sub

    Private Sub ChkAlwaysUsePartOrigin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkAlwaysUsePartOrigin.CheckedChanged
        ' One checkbox drives three controls: checking it disables the fixture-offset button here
        ' and the origin combo and fixture-offset button on oPRIPost, and unchecking re-enables
        ' all three.
        ButDisplayFixtureOffsetDatabase.Enabled = Not ChkAlwaysUsePartOrigin.Checked
        GlobalVariables.oPRIPost.CboOrigin.Enabled = Not ChkAlwaysUsePartOrigin.Checked
        GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase.Enabled = Not ChkAlwaysUsePartOrigin.Checked
    End Sub

    Private Sub ChkSimulateToolChangeAtHome_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSimulateToolChangeAtHome.CheckedChanged
        ' Both conditions must hold; for example, checked with HasExternalAxes False leaves the
        ' dependent box disabled, and only its Enabled state changes, not its Checked state.
        If ChkSimulateToolChangeAtHome.Checked AndAlso GlobalVariables.Robot.HasExternalAxes Then
            ChkSimulateToolChangeAtHomeNoExternal.Enabled = True
        Else
            ChkSimulateToolChangeAtHomeNoExternal.Enabled = False
        End If
    End Sub

    Private Sub ChkSimulateToolChangeAtHomeNoExternal_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSimulateToolChangeAtHomeNoExternal.CheckedChanged

    End Sub

End Class
