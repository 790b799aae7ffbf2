' Dialog that lists licenses with their codes and a status, filled by a background worker after
' the form loads. Load translates captions, shows a Loading placeholder and starts the worker;
' DoWork disables the list and fills it from the robot-language licensing result, and
' RunWorkerCompleted enables it again. CheckLicense builds rows for two fixed license codes
' through the PowerMill automation object in the same column layout.
Imports System.ComponentModel
Public Class frmLicenseCheck
    Private WithEvents BackgroundWorkerLicenseCheck As New BackgroundWorker
    Private Sub TranslateMe()
        Me.Text = "PowerMill Robot - " & Translations.Translate("Licenses")

        ColRobot.Text = Translations.Translate("Robot")
        ColPafCode.Text = Translations.Translate("License code")
        ColDays.Text = Translations.Translate("Remaining days")

        ButClose.Text = Translations.Translate("Close")
    End Sub

    Private Sub frmLicenseCheck_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub
    Private Sub frmLicenseCheck_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    Private Sub frmLicenseCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Translate the communication
        TranslateMe()

        'Clear the list
        ListLicense.Items.Clear()
        Dim Dummy As ListViewItem
        ' The placeholder row uses image index 2 and stays until CheckLicenseRobotLanguages clears
        ' the list.
        Dummy = New ListViewItem(Translations.Translate("Loading..."), 2)
        ListLicense.Items.Add(Dummy)
        ' Refresh paints the placeholder now, before the worker starts.
        Me.Refresh()

        ' Disposing the header removes the remaining-days column from the list; TranslateMe
        ' already ran, so its caption is set before the disposal.
        ColDays.Dispose()

        'Call asynchronously the license check
        BackgroundWorkerLicenseCheck.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so the list stays disabled while rows are added and is enabled
    ''' again only in the completed handler.
    ''' </summary>
    Private Sub BackgroundWorkerSpaceBallPositionCheck_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerLicenseCheck.DoWork
        'Disable the list
        ListLicense.Enabled = False

        'Start the check
        ListLicense.Refresh()

        CheckLicenseRobotLanguages()
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the thread that started it, here the UI thread.
    ''' </summary>
    Private Sub BackgroundWorkerSpaceBallPositionCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerLicenseCheck.RunWorkerCompleted
        'Enable the list
        ListLicense.Enabled = True
    End Sub

    Private Sub CheckLicense()
        'Check for PowerMill ROBOT license
        Dim Status As PowerMILLAutomation.enumLicenceStatus
        Dim Days As Integer = 0
        ' Status and Days are reused for both queries; a NotValid status shows the translated
        ' message instead of the day count.
        GlobalVariables.Pmill.CheckPAF("ROBOT--SIMULATION", Status, Days)
        Dim tLV As ListViewItem
        tLV = New ListViewItem
        tLV.UseItemStyleForSubItems = False
        tLV.Text = "PowerMill Robot"
        tLV.SubItems.Add("ROBOT--SIMULATION")
        If Status = PowerMILLAutomation.enumLicenceStatus.NotValid Then
            tLV.SubItems.Add(Translations.Translate("No license available"))
        Else
            tLV.SubItems.Add(Days.ToString)
        End If
        ListLicense.Items.Add(tLV)
        GlobalVariables.Pmill.CheckPAF("POWERMILL--ADVSIM", Status, Days)
        tLV = New ListViewItem
        tLV.UseItemStyleForSubItems = False
        tLV.Text = "PowerMill ADVSIM"
        tLV.SubItems.Add("POWERMILL--ADVSIM")
        If Status = PowerMILLAutomation.enumLicenceStatus.NotValid Then
            tLV.SubItems.Add(Translations.Translate("No license available"))
        Else
            tLV.SubItems.Add(Days.ToString)
        End If
        ListLicense.Items.Add(tLV)
    End Sub

    Private Sub CheckLicenseRobotLanguages()
        'Check robot available
        Dim robotLanguages As Dictionary(Of String, Integer) = New RobotSimulationLibrary.PRILicensingCheckResult().GetLicenseCheckResult()

        ' Clearing first drops the Loading placeholder before real rows are added.
        ListLicense.Items.Clear()
        For Each robotLicense As String In robotLanguages.Keys
            ' Each key holds a name and a license code separated by a pipe; keys that do not split
            ' into exactly two parts, for example with no pipe or with two pipes, are skipped.
            Dim LicenseTab() As String = robotLicense.Split("|"c)
            If LicenseTab.Length = 2 Then
                Dim tLV As ListViewItem
                tLV = New ListViewItem
                tLV.UseItemStyleForSubItems = False
                tLV.Text = LicenseTab(0)
                tLV.SubItems.Add(LicenseTab(1))
                ' The value is the remaining count: for example 30 shows 30 with image 0, while 0
                ' or a negative value shows the translated no-license text with image 1.
                If robotLanguages(robotLicense) > 0 Then
                    tLV.SubItems.Add(robotLanguages(robotLicense).ToString)
                    tLV.ImageIndex = 0
                Else
                    tLV.SubItems.Add(Translations.Translate("No license available"))
                    tLV.ImageIndex = 1
                End If
                ListLicense.Items.Add(tLV)
                ' Refreshing after each row makes rows appear one by one as they are added.
                ListLicense.Refresh()
            End If
        Next
    End Sub

    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub
End Class
