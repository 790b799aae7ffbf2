''' <summary>
''' Enter in a form's field moves on to the next field, like Tab, without the system beep. The forms
''' call these from their KeyDown / KeyPress handlers (KeyPreview on).
''' </summary>
Friend Module TabKeyManagement

    Public Sub SendTabKey(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Public Sub RemoveBeep(ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then e.Handled = True
    End Sub

End Module
