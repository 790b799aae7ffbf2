' Event handlers for the options form keep its controls consistent and run its helper actions.
' Selecting a tree node switches the matching tab, and radio buttons or check boxes enable or
' disable the controls that depend on them. Buttons open the config folder, help, the about window
' or a folder picker, and one resets the jog speed fields to defaults. The handlers work only on
' this form's controls plus the shared oFiles, oAppConfig and oAbout objects.
Imports System.IO
Imports System.Windows.Markup

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the folder that holds the application config file; any exception from resolving the
    ''' path or starting the process is caught, so a failed click has no visible effect.
    ''' </summary>
    Private Sub ButOpenConfigDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpenConfigDir.Click
        Try
            Process.Start(Path.GetDirectoryName(oFiles.ApplicationConfigFilePath))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared by all three radio buttons so every change re-evaluates the rule: choosing Never
    ''' disables the cell origin check box, and switching back to Ask or Always enables it again.
    ''' </summary>
    Private Sub RadLoadSimuSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadLoadSimuSettingsAlways.CheckedChanged, RadLoadSimuSettingsAsk.CheckedChanged, RadLoadSimuSettingsNever.CheckedChanged
        ChkLoadCellOrigin.Enabled = Not RadLoadSimuSettingsNever.Checked
    End Sub

    Private Sub TreeViewOptions_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewOptions.AfterSelect
        ' Uses the node's position among its siblings as the tab index, so the tree's node order
        ' must match the tab order.
        TabControlMain.SelectedIndex = e.Node.Index
    End Sub

    ''' <summary>
    ''' Copies the background resource onto a new bitmap of the same size, draws sText at offset (4,
    ''' 6) in a 12 point regular font, and shows the result in PicTitle.
    ''' </summary>
    Private Sub SetTitleText(ByVal sText As String)
        ' Obrient bitmap de la ressource et l'indique à l'objet Image
        Dim myImage As Image
        myImage = My.Resources.resPictures.TitleBackgroung420x32_1
        ' Open the image
        Dim myBitmap As Bitmap
        ' Drawing onto a new bitmap rather than onto myImage leaves the resource image unchanged.
        myBitmap = New Bitmap(myImage.Size.Width, myImage.Size.Height)
        Dim oGC As Graphics
        oGC = Me.CreateGraphics
        oGC.Dispose()

        ' Create the canvas (of type Graphics) for the destination bitmap
        Dim g As Graphics = Graphics.FromImage(myBitmap)
        ' Draw the background portion of the image
        g.DrawImage(myImage, 0, 0)
        Using oFont As New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            g.DrawString(sText, oFont, Brushes.Black, 4, 6)
        End Using
        g.Dispose()
        ' La passe à l'object présent dans le FORMS
        PicTitle.Image = myBitmap
    End Sub

    Private Sub ButHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButHelp.Click
        PublicFunctions.OpenHelpFolder()
    End Sub

    Private Sub ButAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAbout.Click
        ' Each click builds a new about window, stores it in oAbout and shows it modeless with
        ' this form as owner.
        oAbout = New frmAbout
        oAbout.Show(Me)
    End Sub

    Private Sub ButOutputDirUserDefined_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOutputDirUserDefined.Click
        Dim oFolderBrowserDialog As New FolderBrowserDialog

        ' The picker opens at the current library path, and the text box only changes when the
        ' user confirms with OK.
        oFolderBrowserDialog.SelectedPath = oAppConfig.CurrentLibraryPath
        If oFolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtOutputDirUserDefined.Text = oFolderBrowserDialog.SelectedPath
        End If
    End Sub

    Private Sub RadOutputDirUserDefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadOutputDirUserDefined.CheckedChanged
        ' The path box and its browse button are usable only while the user-defined option is
        ' selected.
        TxtOutputDirUserDefined.Enabled = RadOutputDirUserDefined.Checked
        ButOutputDirUserDefined.Enabled = RadOutputDirUserDefined.Checked
    End Sub

    Private Sub RadDirUserLib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadDirUserLib.CheckedChanged
        TxtDirUserLib.Enabled = RadDirUserLib.Checked
        ButDirUserLib.Enabled = RadDirUserLib.Checked
    End Sub

    Private Sub ChkLoadToolpathSimulation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLoadToolpathSimulation.CheckedChanged
        ' The size limit box is usable only when both boxes are checked; unchecking the main box
        ' disables both dependents, but the size check box keeps its checked state.
        ChkLoadToolpathSimulationMaxFileSize.Enabled = ChkLoadToolpathSimulation.Checked
        If ChkLoadToolpathSimulation.Checked And ChkLoadToolpathSimulationMaxFileSize.Checked _
            Then TxtLoadToolpathSimulationMaxFileSize.Enabled = True Else TxtLoadToolpathSimulationMaxFileSize.Enabled = False
    End Sub

    Private Sub ChkLoadToolpathSimulationMaxFileSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLoadToolpathSimulationMaxFileSize.CheckedChanged
        ' Repeats the rule from the main check box's handler so that a change to either box
        ' updates the size text box.
        If ChkLoadToolpathSimulation.Checked And ChkLoadToolpathSimulationMaxFileSize.Checked _
                       Then TxtLoadToolpathSimulationMaxFileSize.Enabled = True Else TxtLoadToolpathSimulationMaxFileSize.Enabled = False
    End Sub

    Private Sub ButLoadDefaultJogSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLoadDefaultJogSpeed.Click
        ' Only the field values change here: five linear steps, five rotational steps, five smooth
        ' linear steps, and the third home speed option.
        TxtLin1.Text = "0.1"
        TxtLin2.Text = "1"
        TxtLin3.Text = "10"
        TxtLin4.Text = "25"
        TxtLin5.Text = "50"

        TxtRot1.Text = "0.1"
        TxtRot2.Text = "0.5"
        TxtRot3.Text = "1"
        TxtRot4.Text = "2"
        TxtRot5.Text = "5"

        TxtSmoothLin1.Text = "1"
        TxtSmoothLin2.Text = "5"
        TxtSmoothLin3.Text = "10"
        TxtSmoothLin4.Text = "25"
        TxtSmoothLin5.Text = "50"
        RadJogHomeSpeed3.Checked = True
    End Sub

    Private Sub ChkTCPTrace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTCPTrace.CheckedChanged
        ' Disabling the group box also makes every control inside it unusable.
        BoxTCPTrace.Enabled = ChkTCPTrace.Checked
    End Sub

    Private Sub ChkDisplayToolLengthAndDiameterInToolDatabase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDisplayToolLengthAndDiameterInToolDatabase.CheckedChanged
    End Sub

End Class
