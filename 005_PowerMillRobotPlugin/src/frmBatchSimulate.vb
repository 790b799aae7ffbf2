''' <summary>
''' Batch simulation (Robot Control pane, "Simulate multiple toolpath"): each checked toolpath of
''' the project is activated, attached, simulated from its start the fast way and its simulation saved
''' in the library under the toolpath's name, as the pane's Attach, Play Fast and Record buttons do
''' for one toolpath. A simulation with an
''' issue is not saved; the list says which toolpaths were done.
''' </summary>
Friend Class frmBatchSimulate

    Private Sub frmBatchSimulate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Translations.Translate("Simulate multiple toolpath")
        ButSimulate.Text = Translations.Translate("Simulate")
        ButClose.Text = Translations.Translate("Close")
        ChkAll.Text = Translations.Translate("All")
        RefreshToolpathList()
    End Sub

    ''' <summary>
    ''' Lists the project's toolpaths again, keeping the checks of those still there. Called when
    ''' toolpaths are created, renamed or deleted.
    ''' </summary>
    Public Sub RefreshToolpathList()
        Dim oChecked As New List(Of String)
        For Each oItem As Object In ListToolpaths.CheckedItems
            oChecked.Add(oItem.ToString)
        Next
        ListToolpaths.Items.Clear()
        For Each sToolpath As String In GlobalVariables.Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Toolpath)
            ListToolpaths.Items.Add(sToolpath, oChecked.Contains(sToolpath))
        Next
        ButSimulate.Enabled = ListToolpaths.Items.Count > 0
    End Sub

    Private Sub ChkAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAll.CheckedChanged
        For i As Integer = 0 To ListToolpaths.Items.Count - 1
            ListToolpaths.SetItemChecked(i, ChkAll.Checked)
        Next
    End Sub

    Private Sub ButSimulate_Click(sender As Object, e As EventArgs) Handles ButSimulate.Click
        If GlobalVariables.Robot Is Nothing OrElse ListToolpaths.CheckedItems.Count = 0 Then Exit Sub
        If Not Functions.PowerMILLProjectExists(True) Then Exit Sub
        Dim oToolpaths As New List(Of String)
        For Each oItem As Object In ListToolpaths.CheckedItems
            oToolpaths.Add(oItem.ToString)
        Next
        ButSimulate.Enabled = False
        LabStatus.Text = ""
        Dim iDone As Integer = 0
        For Each sToolpath As String In oToolpaths
            LabStatus.Text = sToolpath & "..."
            LabStatus.Refresh()
            PowerMILLFun.ActivateToolpath(sToolpath)
            ' The host tells of the activation by its event: it is let in before the attach reads the
            ' active toolpath.
            System.Windows.Forms.Application.DoEvents()
            GlobalVariables.oRemote.SimulateAttachStart()
            GlobalVariables.oRemote.PlaySimulation(PowerMillRobot.SimulationPlayer.EnumSimulationPlayMode.Fast, False)
            If GlobalVariables.oRemote.SavePreviousSimulation(False, sToolpath) <> "" Then iDone += 1
        Next
        LabStatus.Text = iDone & " / " & oToolpaths.Count & " " & Translations.Translate("simulations saved")
        ButSimulate.Enabled = True
    End Sub

    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    Private Sub frmBatchSimulate_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        GlobalVariables.oBatchSimulate = Nothing
    End Sub

End Class
