' On load, a warning panel is docked to fill the control and raised above its siblings; resizing
' does nothing.
Partial Class usrPRIPost
    Inherits System.Windows.Forms.UserControl

    Private Sub PRINcProgram_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PnlWarning.Dock = DockStyle.Fill
        ' Raising the filled panel makes it cover the other child controls.
        PnlWarning.BringToFront()

        Me.BackColor = Color.White

    End Sub

    Private Sub usrPRINcProgram_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

    End Sub

End Class
