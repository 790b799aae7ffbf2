' Drives a replay toolbar container that shows one of two panels of SplitContainer2 at a time, and
' shows or hides an advanced section on two shared toolbars held in GlobalVariables. Two private
' flags hold the state. IsReplayToolbarToolpathVisible records which panel is showing, and
' IsAdvancedShown records whether the advanced section is open. Switch flips the panel and then
' reapplies the advanced state, so the tab height and the two toolbars stay in step. A shared
' helper turns a simulation point into one text line of joint values.
Option Explicit On
Option Infer Off

Imports System
Imports System.Drawing.Image



Imports RobotSimulationLibrary

''' <summary>
''' Holds the panel and advanced-section state, and reacts to clicks on the TSSwitch and TSAdvance
''' buttons.
''' </summary>
Friend Class SimulationReplayToolBarContainer

    ''' <summary>
    ''' Switches only when panel 2 is showing, so calling it while panel 1 is visible changes no
    ''' layout. The trace is still cleared in that case.
    ''' </summary>
    Public Sub ShowReplayToolbarTP()

        'clear trace before switching
        PowerMILLFun.SimulateTraceClear()

        'if we are currently not replaying a toolpath 

        If Not Me.IsReplayToolbarToolpathVisible Then
            Switch()
        End If

    End Sub


    ''' <summary>
    ''' Mirror of ShowReplayToolbarTP: it switches only when panel 1 is showing, and always clears
    ''' the trace first.
    ''' </summary>
    Public Sub ShowReplayToolbarNC()


        'clear trace before switching
        PowerMILLFun.SimulateTraceClear()

        'if we are currently replaying a toolpath 

        If Me.IsReplayToolbarToolpathVisible Then
            Switch()
        End If


    End Sub


    ''' <summary>
    ''' Each call flips the layout, so the caller must check the flag first if it wants a particular
    ''' panel rather than a toggle.
    ''' </summary>
    Public Sub Switch()

        If Me.IsReplayToolbarToolpathVisible Then
            ' The panel being hidden is collapsed before the other is expanded, so the two panels
            ' are never collapsed together.
            Me.SplitContainer2.Panel1Collapsed = True
            Me.SplitContainer2.Panel2Collapsed = False
            'replace the image of the button
            Me.TSSwitch.Image = My.Resources.resIcon.TPNC_NC32_1
            Me.IsReplayToolbarToolpathVisible = False
        Else
            Me.SplitContainer2.Panel2Collapsed = True
            Me.SplitContainer2.Panel1Collapsed = False
            'replace the image of the button
            Me.TSSwitch.Image = My.Resources.resIcon.TPNC_TP32_1
            Me.IsReplayToolbarToolpathVisible = True
        End If

        ' This reruns the matching show or hide routine rather than only keeping the flag. That
        ' resets the plugin tab height, the panel visibility on both toolbars and the advanced
        ' icon after the swap.
        If Me.IsAdvancedShown Then
            DisplayAdvance()
        Else
            HideAdvance()
        End If

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Starts as True, so the first Switch collapses panel 1. The Show methods trust this flag to
    ''' match the real layout.
    ''' </summary>
    Private IsReplayToolbarToolpathVisible As Boolean = True

    Private Sub ButSwitch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSSwitch.Click
        Switch()
    End Sub

    ''' <summary>
    ''' Read by Switch and the advance button to decide which of HideAdvance or DisplayAdvance runs.
    ''' Only those two routines and Load change it.
    ''' </summary>
    Private IsAdvancedShown As Boolean = False

    Private Sub ButAdvance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSAdvance.Click

        If Me.IsAdvancedShown Then
            HideAdvance()
        Else
            DisplayAdvance()
        End If

    End Sub


    ''' <summary>
    ''' Resizes the tab using the SizeClose value of the TP toolbar for both toolbars. It then shows
    ''' the safety panels in place of the advanced ones on both toolbars.
    ''' </summary>
    Private Sub HideAdvance()

        PowerMILLPlugIn.AdjustPluginTabHeight(PowerMILLPlugIn.enumTab.Replay, GlobalVariables.oReplayToolBarTP.SizeClose)

        GlobalVariables.oReplayToolBarTP.PnlAdvanced.Visible = False
        GlobalVariables.oReplayToolBarNC.PnlAdvanced.Visible = False

        GlobalVariables.oReplayToolBarTP.PnlSafety.Visible = True
        GlobalVariables.oReplayToolBarNC.PnlSafety.Visible = True

        TSAdvance.Image = My.Resources.resIcon.Open16x32_3

        Me.IsAdvancedShown = False

        GlobalVariables.oReplayToolBarTP.Refresh()
        GlobalVariables.oReplayToolBarNC.Refresh()


    End Sub

    ''' <summary>
    ''' Hides the safety panels before the tab grows to SizeOpen, and only then shows the advanced
    ''' panels. Both toolbars get the same change.
    ''' </summary>
    Private Sub DisplayAdvance()

        GlobalVariables.oReplayToolBarTP.PnlSafety.Visible = False
        GlobalVariables.oReplayToolBarNC.PnlSafety.Visible = False

        PowerMILLPlugIn.AdjustPluginTabHeight(PowerMILLPlugIn.enumTab.Replay, GlobalVariables.oReplayToolBarTP.SizeOpen)

        GlobalVariables.oReplayToolBarTP.PnlAdvanced.Visible = True
        GlobalVariables.oReplayToolBarNC.PnlAdvanced.Visible = True

        TSAdvance.Image = My.Resources.resIcon.Close26x32_3

        Me.IsAdvancedShown = True

        GlobalVariables.oReplayToolBarTP.Refresh()
        GlobalVariables.oReplayToolBarNC.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the flag only. Panel visibility and tab height are left as they are until one of the
    ''' advanced routines runs.
    ''' </summary>
    Private Sub SimulationReplayToolBarContainer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Me.BackColor = Color.White
        Me.IsAdvancedShown = False

    End Sub

    ''' <summary>
    ''' Builds a line of axis-name and value pairs for every axis the robot has, in order A1 to A6,
    ''' then E1 to E12. Axes whose Exists flag is false are skipped. For example, if only A1 (12.5)
    ''' and A2 (-3) exist, the result is "&lt;name A1&gt; 12.500 &lt;name A2&gt; -3.000".
    ''' </summary>
    Friend Shared Function GetFormattedJointAngles(oPoint As PowerMILLSimuPoint) As String

        Dim sLine As String = ""
        ' Goes between a name and its value. A separate space follows each value and is trimmed at
        ' the end.
        Dim sSep As String = " "

        If GlobalVariables.Robot.A1.Exists = True Then
            ' The "0.000" format follows the current culture, so a comma decimal separator appears
            ' as "12,500". Replace turns that into "12.500", giving a dot separator whatever the
            ' culture.
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.A1) + sSep + Format(oPoint.A1, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.A2.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.A2) + sSep + Format(oPoint.A2, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.A3.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.A3) + sSep + Format(oPoint.A3, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.A4.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.A4) + sSep + Format(oPoint.A4, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.A5.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.A5) + sSep + Format(oPoint.A5, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.A6.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.A6) + sSep + Format(oPoint.A6, "0.000").ToString.Replace(",", ".") + " "
        End If

        ' The external axes E1 to E12 follow the same pattern as A1 to A6, each only when its
        ' Exists flag is true.
        If GlobalVariables.Robot.E1.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E1) + sSep + Format(oPoint.E1, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E2.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E2) + sSep + Format(oPoint.E2, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E3.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E3) + sSep + Format(oPoint.E3, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E4.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E4) + sSep + Format(oPoint.E4, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E5.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E5) + sSep + Format(oPoint.E5, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E6.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E6) + sSep + Format(oPoint.E6, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E7.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E7) + sSep + Format(oPoint.E7, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E8.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E8) + sSep + Format(oPoint.E8, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E9.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E9) + sSep + Format(oPoint.E9, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E10.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E10) + sSep + Format(oPoint.E10, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E11.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E11) + sSep + Format(oPoint.E11, "0.000").ToString.Replace(",", ".") + " "
        End If

        If GlobalVariables.Robot.E12.Exists = True Then
            sLine += Functions.GetRobotAxisNameUsingCurrentConvention(Enumerators.Joint.E12) + sSep + Format(oPoint.E12, "0.000").ToString.Replace(",", ".") + " "
        End If

        ' Trim drops the trailing space after the last value. When no axis exists, the result is
        ' an empty string.
        Return sLine.Trim


    End Function

End Class
