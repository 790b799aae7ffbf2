''' <summary>
''' Shows an About dialog with the product name, version and notice text, built when the form loads.
''' While the dialog is open, Load disables the About menu entry on oRobotCell and, when oOptions
''' exists, its About button. FormClosed turns both back on and clears the shared oAbout reference,
''' so Load and FormClosed must stay paired. The trademark button opens the credits file and falls
''' back to the help folder if that fails.
''' </summary>
Friend Class frmAbout

    ''' <summary>
    ''' Despite its name, this handles this form's own FormClosed event and undoes the disabling
    ''' done in Load.
    ''' </summary>
    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Set the button to active state.
        oRobotCell.MenuAbout.Enabled = True
        ' oOptions is checked first because it may be Nothing.
        If Not oOptions Is Nothing Then
            oOptions.ButAbout.Enabled = True
        End If
        ' Clears the shared reference to this dialog, so code reading oAbout finds Nothing after
        ' it closes.
        oAbout = Nothing
    End Sub

    Private Sub TranslateMe()
        ' Translate this form
        Me.Text = Translate("About") & " PowerMill Robot"
        Me.ButOk.Text = Translate("OK")
    End Sub

    Private Sub frmAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Send tab key 
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmAbout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Ensure a single beep is used
        TabKeyManagement.RemoveBeep(e)
    End Sub

    Private Sub frmConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TranslateMe()
        ' The first line holds the major version, and the second line holds the full version
        ' string.
        LabProductName.Text = "PowerMill Robot " & clsApplication._ApplicationVersionMajor & " " & " " & Environment.NewLine & "Version " & clsApplication._ApplicationVersion
        ' The info box repeats the label text, then adds the notice and a pointer to the trademark
        ' button.
        TxtInfo.Text = LabProductName.Text & _
        Environment.NewLine & Environment.NewLine & _
            "© " & 2026 & " Autodesk Inc. All rights reserved" & _
            Environment.NewLine & Environment.NewLine & _
            "Press the 'Trademark and credits' button for further information."

        'Set the button to inactive state.
        oRobotCell.MenuAbout.Enabled() = False
        If Not oOptions Is Nothing Then
            oOptions.ButAbout.Enabled() = False
        End If
    End Sub

    Private Sub ButClose_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to ButOk.
    ''' </summary>
    Private Sub ButCancel_Click(sender As Object, e As System.EventArgs) Handles ButOk.Click
        Me.Close()
    End Sub

    Private Sub ButTrademark_Click(sender As System.Object, e As System.EventArgs) Handles ButTrademark.Click
        Try
            ' The credits file is opened with whatever program is associated with it; any
            ' exception, such as a missing file, is caught.
            Process.Start(oFiles.CreditsFile)
        Catch ex As Exception
            PublicFunctions.OpenHelpFolder() ' Open help folder
        End Try
    End Sub

End Class
