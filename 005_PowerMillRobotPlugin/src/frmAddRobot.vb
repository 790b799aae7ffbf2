' Lets the user add a robot entry to a library kept either as subkeys and values under a registry
' key in the local machine hive or as an XML document, depending on
' oAppConfig.StoreRobotsLibraryIntoRegistry. On load it fills the folder combo with folder names
' from the active store and selects the first one. Each edit to the folder, name or directory
' fields decides again whether the add button is enabled. The add handler writes the entry to the
' active store and then asks oLibrary to refresh its list of robots.
Imports System
Imports System.Xml

Friend Class frmAddRobot

    ''' <summary>
    ''' In registry mode this points regedit's remembered position, stored under the current user,
    ''' at the robots key and starts regedit. In file mode it opens the library file with its
    ''' associated program and falls back to the containing directory.
    ''' </summary>
    Private Sub ButOpenRegistry_Click(sender As Object, e As EventArgs) Handles ButOpenLibraryFile.Click
        If oAppConfig.StoreRobotsLibraryIntoRegistry Then
            Try
                Dim Reg As Microsoft.Win32.RegistryKey
                ' The registry view follows the process bitness, so a 64-bit process uses the
                ' 64-bit view and a 32-bit process the 32-bit view.
                If Environment.Is64BitProcess Then
                    Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)
                Else
                    Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry32)
                End If

                Using Reg
                    Using regeditKey = Reg.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit", True)
                        ' LastKey is the path regedit shows when it starts, and this path is the
                        ' same local machine key that the load and add handlers use.
                        regeditKey.SetValue("LastKey", "HKEY_LOCAL_MACHINE\SOFTWARE\Autodesk\PowerMill Robot\Robots") 'KeyName
                    End Using
                End Using

                ' A failure to start regedit is swallowed here, so only registry errors reach the
                ' message box below.
                Try
                    Diagnostics.Process.Start("Regedit")
                Catch ex As Exception
                End Try
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message, "PowerMill Robot")
            End Try
        Else
            Try
                ' If the file cannot be opened, for example because it is missing or has no
                ' associated program, the directory is opened instead, and a failure there is
                ' ignored.
                Diagnostics.Process.Start(oFiles.RobotLibraryFilePath)
            Catch ex As Exception
                Try
                    Diagnostics.Process.Start(System.IO.Path.GetDirectoryName(oFiles.RobotLibraryFilePath))
                Catch ex2 As Exception
                End Try
            End Try
        End If
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        Me.Close()
    End Sub

    Private Sub TranslateMe()
        LabRobotFolder.Text = Translate("Folder")
        LabRobotName.Text = Translate("Robot name")
        LabDirRobotFolder.Text = Translate("Directory containing the *.mtd files")
        ButOk.Text = Translate("Add robot to library")
        ButCancel.Text = Translate("Close")
        ' The caption follows the storage mode so that it names what ButOpenRegistry_Click will
        ' actually open.
        If oAppConfig.StoreRobotsLibraryIntoRegistry Then
            ButOpenLibraryFile.Text = Translate("Open registry")
        Else
            ButOpenLibraryFile.Text = Translate("Open library file")
        End If
        Me.Text = Translate("Add robot to library")
    End Sub

    Private Sub frmAddRobot_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmAddRobot_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub


    Private Sub frmAddRobot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TranslateMe()

        If oAppConfig.StoreRobotsLibraryIntoRegistry Then
            Try
                Dim Reg As Microsoft.Win32.RegistryKey
                If Environment.Is64BitProcess Then
                    Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
                Else
                    Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)
                End If

                Using Reg
                    ' This ensures the Robots key exists before it is opened read-only, so
                    ' OpenSubKey does not return Nothing on first use. An access failure here is
                    ' caught below and shown as a message.
                    Reg.CreateSubKey("SOFTWARE\Autodesk\PowerMill Robot\Robots\", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree).Close()
                    Using RobotsKey As Microsoft.Win32.RegistryKey = Reg.OpenSubKey("SOFTWARE\Autodesk\PowerMill Robot\Robots\")
                        ' Each subkey of Robots is a folder name, and the robots in that folder
                        ' are stored as value names under it.
                        For Each RobotFolder As String In RobotsKey.GetSubKeyNames()
                            CboRobotFolder.Items.Add(RobotFolder)
                        Next
                    End Using
                End Using
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message, "PowerMill Robot")
            End Try
        Else
            ' Many robots can share a folder, so each Folder attribute is added only once. A child
            ' node without a Folder attribute throws on InnerText and is skipped by the empty
            ' Catch.
            Dim rootAttributes As XmlNode = oRobotLibrary.Xml.DocumentElement.SelectSingleNode("/Robots")
            For Each rootAttribute As Xml.XmlNode In rootAttributes.ChildNodes
                Try
                    Dim RobotFolder As String = rootAttribute.Attributes("Folder").InnerText
                    If Not CboRobotFolder.Items.Contains(RobotFolder) Then
                        CboRobotFolder.Items.Add(RobotFolder)
                    End If
                Catch ex As Exception
                End Try
            Next
        End If

        Try
            ' When no folders were found, Items(0) throws, and the combo text is left empty.
            CboRobotFolder.Text = CboRobotFolder.Items(0).ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButDirRobotFolder_Click(sender As Object, e As EventArgs) Handles ButDirRobotFolder.Click
        Dim frmDir As New FolderBrowserDialog()
        ' Setting TxtDirRobotFolder.Text raises its TextChanged event, which re-checks the add
        ' button.
        frmDir.ShowNewFolderButton = False
        If frmDir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TxtDirRobotFolder.Text = frmDir.SelectedPath
        End If
    End Sub

    Private Sub ButOk_Click(sender As Object, e As EventArgs) Handles ButOk.Click
        ' Because Or evaluates all three tests, a blank or whitespace-only field in any of them
        ' ends the click without writing anything.
        If CboRobotFolder.Text.Trim = "" Or TxtDirRobotFolder.Text.Trim = "" Or TxtRobotName.Text.Trim = "" Then
            Exit Sub
        End If

        ' The button is disabled and repainted at once so the click shows as in progress while the
        ' store is written.
        ButOk.Enabled = False
        ButOk.Refresh()

        Dim FirstErrorDetected As Boolean = False
        If oAppConfig.StoreRobotsLibraryIntoRegistry Then
            Try
                Dim Reg As Microsoft.Win32.RegistryKey
                If Environment.Is64BitProcess Then
                    Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
                Else
                    Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)
                End If

                Using Reg
                Using RegRobots As Microsoft.Win32.RegistryKey = Reg.CreateSubKey("SOFTWARE\Autodesk\PowerMill Robot\Robots\", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
                Using RegPowerMill As Microsoft.Win32.RegistryKey = RegRobots.CreateSubKey(CboRobotFolder.Text, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)

                ' Each value name under the folder key is a robot name, and its data is the MTD
                ' directory. The match is trimmed and case-insensitive, so "irb1 " matches "IRB1".
                Dim RobotFolders As String() = RegPowerMill.GetValueNames()
                Dim Trouve As Boolean = False
                For Each RobotFolder As String In RobotFolders
                    If TxtRobotName.Text.Trim().ToUpper() = RobotFolder.Trim().ToUpper() Then
                        Trouve = True
                    End If
                Next

                If Trouve Then
                    If Windows.Forms.MessageBox.Show(Translate("This robot already exists! Would you like to replace it?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                        ButOk.Enabled = True
                        ' Declining leaves the form open, and leaving the Using blocks disposes
                        ' the three keys.
                        Exit Sub
                    End If
                End If

                Try
                    ' SetValue on an existing name overwrites it, which carries out the replace.
                    ' An error here is shown but does not set FirstErrorDetected, so the form
                    ' still closes.
                    RegPowerMill.SetValue(TxtRobotName.Text, TxtDirRobotFolder.Text)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error while adding robot to the library: " & ex.Message, "PowerMill Robot", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                End Try
                End Using
                End Using
                End Using

            Catch ex As Exception
                FirstErrorDetected = True
                System.Windows.Forms.MessageBox.Show(ex.Message, "PowerMill Robot")
            End Try
        Else
            Try
                Dim rootAttributes As XmlNode = oRobotLibrary.Xml.DocumentElement.SelectSingleNode("/Robots")

                ' Each click appends a new Robot element with Folder, Name and MTDDirectory
                ' attributes. The replace prompt applies only to the registry store.
                Dim newRobot As XmlNode = oRobotLibrary.Xml.CreateElement("Robot")

                ' AppendChild returns the appended node, so newRobot then refers to the element
                ' inside the document.
                newRobot = rootAttributes.AppendChild(newRobot)
                Dim folderAttributes As XmlAttribute = oRobotLibrary.Xml.CreateAttribute("Folder")
                folderAttributes.Value = CboRobotFolder.Text
                newRobot.Attributes.Append(folderAttributes)

                Dim nameAttributes As XmlAttribute = oRobotLibrary.Xml.CreateAttribute("Name")
                nameAttributes.Value = TxtRobotName.Text
                newRobot.Attributes.Append(nameAttributes)

                Dim mtdAttributes As XmlAttribute = oRobotLibrary.Xml.CreateAttribute("MTDDirectory")
                mtdAttributes.Value = TxtDirRobotFolder.Text
                newRobot.Attributes.Append(mtdAttributes)

                ' If Save throws, the new element is still present in the in-memory document.
                oRobotLibrary.Save()
            Catch ex As Exception
                FirstErrorDetected = True
                System.Windows.Forms.MessageBox.Show(ex.Message, "PowerMill Robot")
            End Try
        End If

        ' The form closes only when no error was flagged. The list is refreshed in either case,
        ' and the button is re-enabled for when the form stays open.
        If Not FirstErrorDetected Then
            Me.Close()
        End If

        oLibrary.RefreshListOfRobots()
        ButOk.Enabled = True
    End Sub

    Private Sub CheckButOkState()
        ' All three fields must be non-blank and the directory must exist. For example, an
        ' existing directory holding only .txt files still leaves the button disabled, because
        ' GetFiles looks for *.mtd in that directory only.
        If CboRobotFolder.Text.Trim() <> "" AndAlso TxtRobotName.Text.Trim() <> "" AndAlso TxtDirRobotFolder.Text.Trim() <> "" AndAlso IO.Directory.Exists(TxtDirRobotFolder.Text) Then
            If IO.Directory.GetFiles(TxtDirRobotFolder.Text, "*.mtd").Length > 0 Then
                ButOk.Enabled = True
            Else
                ButOk.Enabled = False
            End If
        Else
            ButOk.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The combo can be typed into as well as picked from, so both its SelectedIndexChanged and
    ''' TextChanged events re-run the check.
    ''' </summary>
    Private Sub CboRobotFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboRobotFolder.SelectedIndexChanged
        CheckButOkState()
    End Sub

    Private Sub CboRobotFolder_TextChanged(sender As Object, e As EventArgs) Handles CboRobotFolder.TextChanged
        CheckButOkState()
    End Sub

    Private Sub TxtRobotName_TextChanged(sender As Object, e As EventArgs) Handles TxtRobotName.TextChanged
        CheckButOkState()
    End Sub

    Private Sub TxtDirRobotFolder_TextChanged(sender As Object, e As EventArgs) Handles TxtDirRobotFolder.TextChanged
        CheckButOkState()
    End Sub

End Class
