''' <summary>
''' Converts a speed between mm/min, mm/s, m/min and m/s: typing in any one of the four text boxes
''' recomputes the other three, with m/s rounded to six places and the rest to four. Each handler
''' acts only while its own box has focus, so the values it writes into the other boxes do not start
''' their handlers too. Empty or unreadable input sets the other three boxes to "0". Load disables
''' the ButUnitConverter buttons on oRemote and oRobotCell, and FormClosed enables them again and
''' clears oUnitConverter.
''' </summary>
Friend Class frmUnitConverter

    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    Private Sub TxtMmMin_TextChanged(sender As Object, e As EventArgs) Handles TxtMmMin.TextChanged
        ' Without this focus check, each value written below would fire that box's handler, and
        ' the rounded values would be converted back into the box being typed in.
        If TxtMmMin.Focused = True Then
            Try
                ' Empty text jumps to the Catch block, so clearing the box shows 0 in the other
                ' three; a failure while reading Value lands there as well.
                If TxtMmMin.Text = "" Then Throw New Exception
                Dim dMMMin As Double = TxtMmMin.Value
                ' Example: 1200 mm/min gives 1200/60 = 20 mm/s, 1200/1000 = 1.2 m/min and 1.2/60 =
                ' 0.02 m/s.
                TxtMmS.Text = Math.Round(dMMMin / (60 * 1), 4).ToString
                TxtMMin.Text = Math.Round(dMMMin / (1000 * 1), 4).ToString
                ' m/s gets six decimal places because its values are the smallest of the four
                ' units, and four places would lose digits.
                TxtMS.Text = Math.Round(dMMMin / (1000 * 1) / 60, 6).ToString
            Catch ex As Exception
                TxtMmS.Text = "0"
                TxtMMin.Text = "0"
                TxtMS.Text = "0"
            End Try
        End If
    End Sub 'TxtMmMin_TextChanged

    Private Sub TxtMmS_TextChanged(sender As Object, e As EventArgs) Handles TxtMmS.TextChanged
        If TxtMmS.Focused = True Then
            Try
                If TxtMmS.Text = "" Then Throw New Exception
                Dim dMMS As Double = TxtMmS.Value
                TxtMmMin.Text = Math.Round(dMMS * 60, 4).ToString
                ' Example: 20 mm/s is 0.02 m/s, and times 60 that is 1.2 m/min.
                TxtMMin.Text = Math.Round((dMMS / 1000) * 60, 4).ToString
                TxtMS.Text = Math.Round((dMMS / 1000) * 1, 6).ToString
            Catch ex As Exception
                TxtMmMin.Text = "0"
                TxtMMin.Text = "0"
                TxtMS.Text = "0"
            End Try
        End If
    End Sub 'TxtMmS_TextChanged

    Private Sub TxtMMin_TextChanged(sender As Object, e As EventArgs) Handles TxtMMin.TextChanged
        If TxtMMin.Focused = True Then
            Try
                If TxtMMin.Text = "" Then Throw New Exception
                Dim dMMin As Double = TxtMMin.Value
                TxtMmS.Text = Math.Round((dMMin / 60) * 1000, 4).ToString
                TxtMmMin.Text = Math.Round(dMMin * 1000, 4).ToString
                ' Example: 1.2 m/min divided by 60 gives 0.02 m/s.
                TxtMS.Text = Math.Round((dMMin / 60) * 1, 6).ToString
            Catch ex As Exception
                TxtMmS.Text = "0"
                TxtMmMin.Text = "0"
                TxtMS.Text = "0"
            End Try
        End If
    End Sub 'TxtMMin_TextChanged

    Private Sub TxtMS_TextChanged(sender As Object, e As EventArgs) Handles TxtMS.TextChanged
        If TxtMS.Focused = True Then
            Try
                If TxtMS.Text = "" Then Throw New Exception
                Dim dMS As Double = TxtMS.Value
                TxtMmS.Text = Math.Round((dMS * 1000), 4).ToString
                TxtMMin.Text = Math.Round((dMS * 60), 4).ToString
                ' Example: 0.02 m/s times 60000 gives 1200 mm/min, which matches the first
                ' handler.
                TxtMmMin.Text = Math.Round((dMS * 1000) * 60, 4).ToString
            Catch ex As Exception
                TxtMmS.Text = "0"
                TxtMMin.Text = "0"
                TxtMmMin.Text = "0"
            End Try
        End If
    End Sub 'TxtMS_TextChanged

    Private Sub frmUnitConverter_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This enables the buttons that Load disabled.
        oRemote.ButUnitConverter.Enabled = True
        oRobotCell.ButUnitConverter.Enabled = True
        MyBase.Dispose()
        oUnitConverter = Nothing
    End Sub

    Private Sub frmUnitConverter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        SendTabKey(e)
    End Sub

    Private Sub frmUnitConverter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        RemoveBeep(e)
    End Sub

    Private Sub frmUnitConverter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both buttons stay disabled for as long as this form is open.
        oRemote.ButUnitConverter.Enabled = False
        oRobotCell.ButUnitConverter.Enabled = False
        Me.Text = Translate("Speed unit converter")
        ButClose.Text = Translate("Close")
    End Sub

End Class
