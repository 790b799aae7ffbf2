''' <summary>
''' Editor entry for a free-text command: on load it marks itself as a CustomAction entity, and
''' editing its text flags the project as changed.
''' </summary>
Friend Class ncCustomAction


    Private Sub ncCustomAction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NcEntityType = enumNcEntityType.CustomAction
    End Sub


    Private Sub TxtAction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtAction.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The line break goes at the end of the text, so the caret is moved to the end and
            ' scrolled into view.
            TxtAction.Text &= vbCrLf
            TxtAction.Select(TxtAction.Text.Length, 0)
            TxtAction.ScrollToCaret()
        End If


    End Sub

    Private Sub ButGetCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButGetCommand.Click
        MessageBox.Show("Functionality not implemented yet", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

    Private Sub TxtAction_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAction.TextChanged
        ' Edits count as program changes only while the shared NC flow panel holds controls; with
        ' an empty panel the flag is left as it is.
        If GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Count > 0 Then
            PowerMILLProject.NcProgramHasChanged = True
        End If

    End Sub
End Class
