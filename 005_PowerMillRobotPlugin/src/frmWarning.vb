''' <summary>
''' Shows the warnings of the post-processor (initialisation and end of the NC program output).
''' </summary>
Friend Class frmWarning

    Private Sub frmWarning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Translations.Translate("Warning")
        ButOK.Text = Translations.Translate("OK")
    End Sub

    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles ButOK.Click
        Me.Close()
    End Sub

End Class
