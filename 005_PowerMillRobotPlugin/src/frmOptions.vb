' When the options form closes, re-enables the options button and menu item on oRobotCell and sets
' the shared oOptions reference to Nothing.
Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        oRobotCell.ButOption.Enabled = True
        oRobotCell.MenuOptions.Enabled = True
        oOptions = Nothing
    End Sub

End Class
