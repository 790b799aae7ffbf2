' Builds a three-level tree of robot manufacturers, robot models and .mtd files, then loads the
' file the user double-clicks as the active machine tool. The tree comes from two sources in
' order: first the standard library folder on disk, which may be copied to the ProgramData
' location when the default folder is not writable, and then the user-defined XML list held in
' GlobalVariables.oRobotLibrary. Manufacturer nodes are keyed by name, so the second pass can add
' entries under manufacturers found in the first. Each file node's Tag records its source, and the
' double-click handler uses it to rebuild the full .mtd path before import. Collision checking is
' switched off during import, and node icons track loading (11), loaded (8) and failed (16)
' states. Removing a robot edits the XML list, saves it and rebuilds the whole tree through
' RefreshListOfRobots.
Imports System.IO
Imports System.Xml
Imports RobotSimulationLibrary

Friend Class usrPRILibrary
    Dim StopDynamicJog As Boolean = True
    Dim WasDynamicReadingOn As Boolean
    Public IsSimulationToolBarLoading As Boolean = True
    Dim RobotProgramTabPage As TabPage = Nothing
    ''' <summary>
    ''' The file node last double-clicked. Before another node takes its place, its ImageIndex is
    ''' copied back from its SelectedImageIndex.
    ''' </summary>
    Dim oCurrentRobotNode As TreeNode
    ''' <summary>
    ''' Set only after a successful import, together with the icon the node had before loading, so
    ''' ResetLastRobotLoadedIcon can put that icon back.
    ''' </summary>
    Dim LastRobotNodeActivated As TreeNode = Nothing
    Dim LastRobotNodeActivatedImageIndex As Integer
    Public oToolTip As New ToolTip

    Private Enum UserSettings
        UserDefineSettings
        UserParameters
    End Enum

#Region "Form Events"

    Private Sub ButRobotInfo_Click(sender As Object, e As EventArgs)
        PublicFunctions.DisplayRobotConfigurationForm(False)
    End Sub

    Private Sub ButRefreshListOfRobots_Click(sender As Object, e As EventArgs) Handles ButRefreshListOfRobots.Click
        RefreshListOfRobots()
    End Sub

    Private Sub ButAddRobot_Click(sender As Object, e As EventArgs) Handles ButAddRobot.Click
        Dim f As New frmAddRobot
        ' Modal dialog owned by the library control; the tree is not rebuilt here after it closes.
        f.ShowDialog(GlobalVariables.oLibrary)
    End Sub

    Private Sub ButUnloadCurrentRobot_Click(sender As Object, e As EventArgs) Handles ButUnloadCurrentRobot.Click
        UnloadRobotFromInterface()
    End Sub

    ''' <summary>
    ''' Level 1 is a robot node under a manufacturer. Removal is enabled only there because
    ''' ButRemoveRobot_Click reads the selected node's Text and its parent's Text as the XML Name
    ''' and Folder.
    ''' </summary>
    Private Sub TreeRobot_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeRobot.AfterSelect
        If e.Node.Level = 1 Then
            ButRemoveRobot.Enabled = True
        Else
            ButRemoveRobot.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until at least one robot has loaded successfully, because
    ''' LastRobotNodeActivated is assigned only on that path.
    ''' </summary>
    Friend Sub ResetLastRobotLoadedIcon()
        If Not LastRobotNodeActivated Is Nothing Then
            LastRobotNodeActivated.ImageIndex = LastRobotNodeActivatedImageIndex
            LastRobotNodeActivated.SelectedImageIndex = LastRobotNodeActivatedImageIndex
            TreeRobot.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Only level-2 nodes (manufacturer &gt; robot &gt; file) load anything. The path is built from
    ''' three parts: Parent.Parent.Text is the manufacturer, Parent.Text is the robot and the node's
    ''' own Text is the .mtd base name.
    ''' </summary>
    Private Sub TreeRobot_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeRobot.NodeMouseDoubleClick
        Dim TreeUser As TreeNode = e.Node
        If TreeUser.Level <> 2 Then Exit Sub
        ' Captured before the icon changes to 11, so the original file icon (7 or 20 from
        ' LoadRobotTree) can be restored later.
        Dim ImageIndex As Integer = TreeUser.ImageIndex
        If Not oCurrentRobotNode Is Nothing Then
            oCurrentRobotNode.ImageIndex = oCurrentRobotNode.SelectedImageIndex
        End If
        oCurrentRobotNode = TreeUser
        oCurrentRobotNode.ImageIndex = 11
        oCurrentRobotNode.SelectedImageIndex = oCurrentRobotNode.ImageIndex
        TreeRobot.Refresh()
        'Read the selected node and open the mtd file in powermill
        Dim sManu As String = TreeUser.Parent.Parent.Text
        Dim sRobot As String = TreeUser.Parent.Text
        Dim sFileMTD As String = ""
        Dim sFileRobConfig As String = ""
        ' The Tag picks how the base folder is found. If no case matches, both paths keep their
        ' initial values and the import below receives that value.
        Dim Tag As String = TreeUser.Tag.ToString
        Select Case Tag
            Case "LIBRARY"
                ' Example: manufacturer "Maker", robot "ModelA", node "Cell1" gives
                ' <LibraryOfRobots>\Maker\ModelA\Cell1.mtd, with Cell1.RobConfig beside it.
                sFileMTD = Path.Combine(GlobalVariables.oAppConfig.LibraryOfRobots, sManu & "\" & sRobot & "\" & TreeUser.Text & ".mtd")
                sFileRobConfig = Path.Combine(GlobalVariables.oAppConfig.LibraryOfRobots, sManu & "\" & sRobot & "\" & TreeUser.Text & ".RobConfig")
            Case "APPLICATION"
                ' Same folder choice as LoadRobotTree and MenuOpenDefaultLibraryDirectory: either
                ' the ProgramData library path or the Robots subfolder of the application library.
                If GlobalVariables.oAppConfig.RobotLibraryLocation = RobotLibraryLocation.ProgramData Then
                    sFileMTD = Path.Combine(GlobalVariables.oFiles.RobotLibraryProgramDataPath, sManu & "\" & sRobot & "\" & TreeUser.Text & ".mtd")
                    sFileRobConfig = Path.Combine(GlobalVariables.oFiles.RobotLibraryProgramDataPath, sManu & "\" & sRobot & "\" & TreeUser.Text & ".RobConfig")
                Else
                    sFileMTD = Path.Combine(Path.Combine(GlobalVariables.oAppConfig.ApplicationLibraryPath, "Robots"), sManu & "\" & sRobot & "\" & TreeUser.Text & ".mtd")
                    sFileRobConfig = Path.Combine(Path.Combine(GlobalVariables.oAppConfig.ApplicationLibraryPath, "Robots"), sManu & "\" & sRobot & "\" & TreeUser.Text & ".RobConfig")
                End If
            Case "LIBRARYFILE"
                ' User-defined entries carry their own MTDDirectory. The first XML entry whose
                ' Folder and Name match the manufacturer and robot texts supplies it; comment
                ' nodes are skipped because they have no attributes.
                Dim RobotListNode As XmlNode = GlobalVariables.oRobotLibrary.Xml.DocumentElement.SelectSingleNode("/Robots")
                If Not RobotListNode Is Nothing AndAlso RobotListNode.HasChildNodes Then
                    For Each oNode As XmlNode In RobotListNode.ChildNodes
                        If oNode.Name.ToUpper <> "#COMMENT" Then
                            Dim Folder As String = oNode.Attributes("Folder").InnerText
                            Dim Name As String = oNode.Attributes("Name").InnerText
                            If Folder = sManu AndAlso Name = sRobot Then
                                Dim MTDDirectory As String = oNode.Attributes("MTDDirectory").InnerText
                                sFileMTD = Path.Combine(MTDDirectory, TreeUser.Text & ".mtd")
                                sFileRobConfig = Path.Combine(MTDDirectory, TreeUser.Text & ".RobConfig")
                                Exit For
                            End If
                        End If
                    Next
                End If
            Case "REGISTRYLIST"
                Try
                    ' Reads the 32-bit view of HKLM. The value named after the robot, under the
                    ' manufacturer's subkey, holds the folder. Any failure, such as a missing key
                    ' or value, is swallowed and leaves both paths unset.
                    Using localKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)
                        Using robotsKey As Microsoft.Win32.RegistryKey = localKey.OpenSubKey("SOFTWARE\Autodesk\PowerMill Robot\Robots\" & sManu, False)
                            sFileMTD = Path.Combine(clsRegistry.CollapseSeparators(robotsKey.GetValue(sRobot).ToString), TreeUser.Text & ".mtd")
                            sFileRobConfig = Path.Combine(clsRegistry.CollapseSeparators(robotsKey.GetValue(sRobot).ToString), TreeUser.Text & ".RobConfig")
                        End Using
                    End Using
                Catch ex As Exception
                End Try
        End Select
        ' ImportMachineTool fills this with details on failure; it is appended to the error box
        ' below.
        Dim ErrorInfo As String = ""
        ' Snapshot taken before the import, so the catch block and the AsCurrent case can restore
        ' the user's setting.
        Dim oCollisionWasOn As Boolean = PowerMillRobot.GlobalProperties.CollisionChecking
        Try
            ' Collision checking is switched off during the import. After a successful import
            ' Collision_ON always runs a check, Collision_AsCurrent turns it back on only if it was
            ' on before, and any other setting leaves it off. A failure restores the previous state.
            If oCollisionWasOn Then
                PowerMillRobot.GlobalProperties.CollisionChecking = False
            End If
            ' A False return is turned into an exception so that failed imports and thrown errors
            ' share one recovery path in the Catch.
            If ImportMachineTool(sFileMTD, ErrorInfo) Then
                Select Case GlobalVariables.oAppConfig.CollisionStateOnRobotLoading
                    Case CollisionState.Collision_ON
                        Collisions.CheckCollision(True)
                    Case CollisionState.Collision_AsCurrent
                        If oCollisionWasOn Then
                            PowerMillRobot.GlobalProperties.CollisionChecking = True
                        End If
                End Select
            Else
                Throw New Exception("TreeRobot_NodeMouseDoubleClick -> " & ErrorInfo)
            End If
            ' Recorded only after success, so the last-loaded marker never points at a node that
            ' failed to load.
            LastRobotNodeActivatedImageIndex = ImageIndex
            LastRobotNodeActivated = oCurrentRobotNode
            oCurrentRobotNode.ImageIndex = 8
            oCurrentRobotNode.SelectedImageIndex = oCurrentRobotNode.ImageIndex
        Catch ex As Exception
            If oCollisionWasOn Then
                PowerMillRobot.GlobalProperties.CollisionChecking = True
            End If
            ' Icon 16 marks the failed node, and clearing GlobalVariables.Robot leaves no
            ' half-loaded robot active.
            oCurrentRobotNode.ImageIndex = 16
            oCurrentRobotNode.SelectedImageIndex = oCurrentRobotNode.ImageIndex
            GlobalVariables.Robot = Nothing
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & ErrorInfo,
                            "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        TreeRobot.Refresh()
    End Sub
#End Region

#Region "Initialize Robot Library"
    ''' <summary>
    ''' Rebuilds the tree from scratch. The first pass reads the standard folder only when
    ''' DisplayStandardRobotLibrary is on and the chosen folder is writable. The second pass always
    ''' reads the XML list, and its exceptions are rethrown to RefreshListOfRobots.
    ''' </summary>
    Private Sub LoadRobotTree()
        TreeRobot.Nodes.Clear()
        Dim sGenericFileFilter As String = "*.mtd"
        Dim ImageIndex As Integer = 0
        If GlobalVariables.oAppConfig.DisplayStandardRobotLibrary Then
            Dim RobotLibraryFolder As String = Path.Combine(GlobalVariables.oAppConfig.ApplicationLibraryPath, "Robots")
            Dim CanAddRobot As Boolean = True
            Dim RobotLibraryFolderUsed As String = RobotLibraryFolder
            ' In ProgramData mode that folder is listed only when it is writable; otherwise the
            ' first pass adds nothing.
            If GlobalVariables.oAppConfig.RobotLibraryLocation = RobotLibraryLocation.ProgramData Then
                RobotLibraryFolderUsed = GlobalVariables.oFiles.RobotLibraryProgramDataPath
                CanAddRobot = Functions.IsDirectoryWriteAccess(RobotLibraryFolderUsed)
                GlobalVariables.oDEBUG.AddMessage("Robot library directory '" & RobotLibraryFolderUsed & "' has write access = " & CanAddRobot.ToString, frmDEBUG.EnumDebugType.IsOther, Nothing)
            Else
                ' The application folder is listed when writable. If it is not, the library
                ' switches to ProgramData when that location is writable. The folders are copied
                ' there only if ProgramData has no subfolders yet, and the original folder is left
                ' in place. A missing application folder gives no standard entries.
                If Directory.Exists(RobotLibraryFolder) Then
                    CanAddRobot = Functions.IsDirectoryWriteAccess(RobotLibraryFolder)
                    GlobalVariables.oDEBUG.AddMessage("Default Robot library directory '" & RobotLibraryFolder & "' has write access = " & CanAddRobot.ToString, frmDEBUG.EnumDebugType.IsOther, Nothing)
                    If Not CanAddRobot Then
                        'Check if program data directory is writable and if it is empty, if not, move robot library there
                        CanAddRobot = Functions.IsDirectoryWriteAccess(GlobalVariables.oFiles.RobotLibraryProgramDataPath)
                        GlobalVariables.oDEBUG.AddMessage("Robot library directory '" & GlobalVariables.oFiles.RobotLibraryProgramDataPath & "' has write access = " & CanAddRobot.ToString, frmDEBUG.EnumDebugType.IsOther, Nothing)
                        If CanAddRobot Then
                            'Check if the robot library folder is empty
                            Dim ProgramDataLibInfo As New IO.DirectoryInfo(GlobalVariables.oFiles.RobotLibraryProgramDataPath)
                            If ProgramDataLibInfo.GetDirectories().Length > 0 Then
                                'Robot library already exists
                                GlobalVariables.oDEBUG.AddMessage("Sub folders already exists in '" & GlobalVariables.oFiles.RobotLibraryProgramDataPath & "': nothing is moved!", frmDEBUG.EnumDebugType.IsOther, Nothing)
                            Else
                                'Move robot library to program data
                                GlobalVariables.oDEBUG.AddMessage("Moving robot library...", frmDEBUG.EnumDebugType.IsOther, Nothing)
                                ' A copy with overwrite False; the log wording says "moved" but
                                ' the source folder stays.
                                My.Computer.FileSystem.CopyDirectory(RobotLibraryFolder, GlobalVariables.oFiles.RobotLibraryProgramDataPath, False)
                                GlobalVariables.oDEBUG.AddMessage("Robot library moved from '" & RobotLibraryFolder & "' to '" & GlobalVariables.oFiles.RobotLibraryProgramDataPath & "'", frmDEBUG.EnumDebugType.IsOther, Nothing)
                            End If
                            ' The location switches even when nothing was copied, so later lookups
                            ' in this control and in the double-click handler use the ProgramData
                            ' path.
                            GlobalVariables.oAppConfig.RobotLibraryLocation = RobotLibraryLocation.ProgramData
                            RobotLibraryFolderUsed = GlobalVariables.oFiles.RobotLibraryProgramDataPath
                        End If
                    End If
                Else
                    CanAddRobot = False
                End If
            End If

            If CanAddRobot Then
                If Directory.Exists(RobotLibraryFolderUsed) Then
                    For Each sRobotFolderPath As String In Directory.GetDirectories(RobotLibraryFolderUsed)
                        Dim sCurrentManufacturer As String = Path.GetFileName(sRobotFolderPath)
                        ' The icon is looked up from the manufacturer folder name and reused for
                        ' both the manufacturer node and its robot nodes.
                        ImageIndex = RobotDependencies.GetManufacturerIconIndexFromName(sCurrentManufacturer)
                        ' Added with the folder name as the key, which GetExistingManufacturerNode
                        ' matches in the second pass.
                        Dim CurrentManufacturerNode As TreeNode = TreeRobot.Nodes.Add(sCurrentManufacturer, sCurrentManufacturer)
                        CurrentManufacturerNode.ForeColor = Color.Black
                        CurrentManufacturerNode.ImageIndex = ImageIndex
                        CurrentManufacturerNode.SelectedImageIndex = CurrentManufacturerNode.ImageIndex
                        CurrentManufacturerNode.Text = sCurrentManufacturer
                        For Each sRobotModelDirectory As String In Directory.GetDirectories(sRobotFolderPath)
                            Dim CurrentRobot As String = Path.GetFileName(sRobotModelDirectory)
                            Dim CurrentManufacturerRobotNode As TreeNode = CurrentManufacturerNode.Nodes.Add(CurrentRobot)
                            CurrentManufacturerRobotNode.ForeColor = Color.Black
                            CurrentManufacturerRobotNode.ImageIndex = ImageIndex
                            CurrentManufacturerRobotNode.SelectedImageIndex = CurrentManufacturerRobotNode.ImageIndex
                            CurrentManufacturerRobotNode.Text = CurrentRobot

                            For Each sRobotFileModelPath As String In Directory.GetFiles(sRobotModelDirectory, sGenericFileFilter)
                                Dim CurrentRobotMTDFile As String = Path.GetFileNameWithoutExtension(sRobotFileModelPath)
                                Dim CurrentManufacturerRobotMTDFileNode As TreeNode = CurrentManufacturerRobotNode.Nodes.Add(CurrentRobotMTDFile)
                                CurrentManufacturerRobotMTDFileNode.ForeColor = Color.Black
                                CurrentManufacturerRobotMTDFileNode.Text = CurrentRobotMTDFile
                                ' Icon 20 marks an .mtd that has a .PRIPost file with the same
                                ' base name in the same folder. For example, Cell1.mtd with
                                ' Cell1.PRIPost beside it gets 20, and Cell1.mtd alone gets 7.
                                If File.Exists(Path.Combine(Path.GetDirectoryName(sRobotFileModelPath), Path.GetFileNameWithoutExtension(sRobotFileModelPath) & ".PRIPost")) Then
                                    CurrentManufacturerRobotMTDFileNode.ImageIndex = 20
                                Else
                                    CurrentManufacturerRobotMTDFileNode.ImageIndex = 7
                                End If
                                CurrentManufacturerRobotMTDFileNode.SelectedImageIndex = CurrentManufacturerRobotMTDFileNode.ImageIndex
                                ' Tells the double-click handler to rebuild the path from the
                                ' standard library location.
                                CurrentManufacturerRobotMTDFileNode.Tag = "APPLICATION"
                            Next
                        Next
                    Next
                End If
            End If
        End If

        Try
            Dim RobotListNode As XmlNode = GlobalVariables.oRobotLibrary.Xml.DocumentElement.SelectSingleNode("/Robots")
            If Not RobotListNode Is Nothing AndAlso RobotListNode.HasChildNodes Then
                For Each oNode As XmlNode In RobotListNode.ChildNodes
                    If oNode.Name.ToUpper <> "#COMMENT" Then
                        Dim Folder As String = oNode.Attributes("Folder").InnerText
                        Dim Name As String = oNode.Attributes("Name").InnerText
                        Dim MTDDirectory As String = oNode.Attributes("MTDDirectory").InnerText
                        ' An XML entry whose Folder matches an existing manufacturer key is placed
                        ' under that node. Otherwise a new root with icon 6 is created and keyed
                        ' by Folder, so later entries with the same Folder reuse it.
                        Dim InsertFileInManufacturerNode As TreeNode = GetExistingManufacturerNode(Folder)
                        Dim InsertFileInRobotNode As TreeNode = Nothing
                        If InsertFileInManufacturerNode Is Nothing Then
                            InsertFileInRobotNode = TreeRobot.Nodes.Add(Folder, Folder)
                            InsertFileInRobotNode.ForeColor = Color.Black
                            InsertFileInRobotNode.ImageIndex = 6
                            InsertFileInRobotNode.SelectedImageIndex = InsertFileInRobotNode.ImageIndex
                            InsertFileInRobotNode.Text = Folder
                        Else
                            InsertFileInRobotNode = InsertFileInManufacturerNode
                        End If

                        Dim CanAddRobot As Boolean = False
                        ' The robot node is added only when MTDDirectory exists and holds at least
                        ' one .mtd. A manufacturer root created above for this entry stays in the
                        ' tree even when empty.
                        If Directory.Exists(MTDDirectory) AndAlso Not (Directory.GetFiles(MTDDirectory, sGenericFileFilter).Length = 0) Then
                            CanAddRobot = True
                        End If
                        If CanAddRobot Then
                            Dim InsertFileInNode As TreeNode = InsertFileInRobotNode.Nodes.Add(Name)
                            InsertFileInNode.ForeColor = Color.Black
                            InsertFileInNode.ImageIndex = 6
                            InsertFileInNode.SelectedImageIndex = InsertFileInNode.ImageIndex
                            InsertFileInNode.Text = Name

                            Dim RobotMTDDirectoriesList As String() = Directory.GetFiles(MTDDirectory, sGenericFileFilter)
                            For Each sRobotMTDFile As String In RobotMTDDirectoriesList
                                Dim CurrentRobotMTDFile As String = Path.GetFileNameWithoutExtension(sRobotMTDFile)
                                Dim VersionNode As TreeNode = InsertFileInNode.Nodes.Add(CurrentRobotMTDFile)
                                VersionNode.ForeColor = Color.Black
                                VersionNode.Text = CurrentRobotMTDFile
                                If File.Exists(Path.Combine(Path.GetDirectoryName(sRobotMTDFile), Path.GetFileNameWithoutExtension(sRobotMTDFile) & ".PRIPost")) Then
                                    VersionNode.ImageIndex = 20
                                Else
                                    VersionNode.ImageIndex = 7
                                End If
                                VersionNode.SelectedImageIndex = VersionNode.ImageIndex
                                VersionNode.Tag = "LIBRARYFILE"
                                'Read image index on RobConfig file
                                Dim sRobConfigFile As String = Path.Combine(MTDDirectory, Path.GetFileNameWithoutExtension(sRobotMTDFile) & ".RobConfig")
                                If File.Exists(sRobConfigFile) Then
                                    ' The robot node's icon comes from the MANUFACTURER recorded
                                    ' in a RobConfig file rather than from the folder name. With
                                    ' several .mtd files, the last one that has a RobConfig sets
                                    ' it.
                                    InsertFileInNode.ImageIndex = GetManufacturerIconIndexRobConfig(sRobConfigFile)
                                    InsertFileInNode.SelectedImageIndex = InsertFileInNode.ImageIndex
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

        ' Only root (manufacturer) nodes get the manufacturer font; deeper nodes keep the tree's
        ' default.
        For Each oChildNode As TreeNode In TreeRobot.Nodes
            oChildNode.NodeFont = GlobalVariables.FontManufacturer
            oChildNode.Text = oChildNode.Text & String.Empty
        Next
        TreeRobot.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the MANUFACTURER attribute of the Robot element through XmlDOM and maps that name to
    ''' an icon index the same way folder names are mapped.
    ''' </summary>
    Private Function GetManufacturerIconIndexRobConfig(ByVal oRobConfigFilePath As String) As Integer
        Dim oManufacturerInRobConfig As String = New XmlDOM(oRobConfigFilePath).ReadAttribute("Robot", "MANUFACTURER")
        Return RobotDependencies.GetManufacturerIconIndexFromName(oManufacturerInRobConfig)
    End Function

    ''' <summary>
    ''' Searches only root nodes and compares the key (Name), not the displayed Text. It returns the
    ''' first match, or Nothing when no manufacturer has that key.
    ''' </summary>
    Private Function GetExistingManufacturerNode(ByVal sName As String) As TreeNode
        For Each TreeNodeFound As TreeNode In TreeRobot.Nodes
            If TreeNodeFound.Name = sName Then
                Return TreeNodeFound
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The button is disabled and repainted at once so it shows as busy during the synchronous
    ''' reload. Errors from reading the XML or building the tree end in one message box, and the
    ''' button is re-enabled in every case.
    ''' </summary>
    Public Sub RefreshListOfRobots()
        ButRefreshListOfRobots.Enabled = False
        ButRefreshListOfRobots.Refresh()

        Try
            GlobalVariables.oRobotLibrary = New XmlDOM(GlobalVariables.oFiles.RobotLibraryFilePath, "Robots")
            LoadRobotTree()
        Catch ex As Exception
            MessageBox.Show(Translate("Error while loading robot library") & Environment.NewLine & Environment.NewLine & ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ButRefreshListOfRobots.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the tool workplane display and any replay file, then calls ImportMachineTool with
    ''' Nothing to remove the current machine tool. The returned info text is not used.
    ''' </summary>
    Private Sub UnloadRobotFromInterface()
        ButUnloadCurrentRobot.Enabled = False
        ButUnloadCurrentRobot.Refresh()
        DisplayToolWorkplane(False)
        If Not GlobalVariables.oReplayToolBarTP Is Nothing Then
            GlobalVariables.oReplayToolBarTP.FileToSimulate = ""
        End If
        Dim Info As String = ""
        ImportMachineTool(Nothing, Info)
        If Not oCurrentRobotNode Is Nothing Then
            oCurrentRobotNode.ImageIndex = oCurrentRobotNode.SelectedImageIndex
        End If
        GlobalVariables.Robot = Nothing
        ButUnloadCurrentRobot.Enabled = True
    End Sub

    Private Sub UnloadForm(ByVal oForm As Form)
        If Not oForm Is Nothing Then
            oForm.Dispose()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' If the XML list cannot be read here, the error is ignored and oRobotLibrary keeps its
    ''' previous value. RefreshListOfRobots reports the same failure to the user.
    ''' </summary>
    Private Sub usrPRILibrary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = Color.White
        TxtRobotMTDName.BackColor = Me.BackColor
        Try
            GlobalVariables.oRobotLibrary = New XmlDOM(GlobalVariables.oFiles.RobotLibraryFilePath, "Robots")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles robot display. On hide, the tool workplane checkbox state is saved and then cleared;
    ''' on show, the saved state is put back. The shared IsRobotDisplayed flag flips only after the
    ''' display call.
    ''' </summary>
    Private Sub ButDrawMachineTool_Click(sender As Object, e As EventArgs) Handles ButDrawMachineTool.Click
        ButDrawMachineTool.Enabled = False
        If GlobalVariables.IsRobotDisplayed Then
            DisplayRobot(False)
            GlobalVariables.WasToolWorkplaneDisplayed = GlobalVariables.oRobotCell.ChkOnOffDisplayToolWorkplane.Checked
            GlobalVariables.oRobotCell.ChkOnOffDisplayToolWorkplane.Checked = False
        Else
            DisplayRobot(True)
            GlobalVariables.oRobotCell.ChkOnOffDisplayToolWorkplane.Checked = GlobalVariables.WasToolWorkplaneDisplayed
        End If
        GlobalVariables.IsRobotDisplayed = Not GlobalVariables.IsRobotDisplayed
        ButDrawMachineTool.Enabled = True
    End Sub

    Private Sub ButLibraryOpen_Click(sender As Object, e As EventArgs) Handles ButLibraryOpen.Click
        ' MousePosition is in screen coordinates, so the menu opens under the cursor.
        MenuOpen.Show(MousePosition)
    End Sub

    ''' <summary>
    ''' Opens the XML list with the shell's associated program. If that fails, its folder is opened
    ''' instead, and a second failure is silent.
    ''' </summary>
    Private Sub MenuOpenUserDefinedLibraryFile_Click(sender As Object, e As EventArgs) Handles MenuOpenUserDefinedLibraryFile.Click
        Try
            System.Diagnostics.Process.Start(GlobalVariables.oFiles.RobotLibraryFilePath)
        Catch ex As Exception
            Try
                System.Diagnostics.Process.Start(Path.GetDirectoryName(GlobalVariables.oFiles.RobotLibraryFilePath))
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same location rule as LoadRobotTree and does nothing when the folder does not
    ''' exist.
    ''' </summary>
    Private Sub MenuOpenDefaultLibraryDirectory_Click(sender As Object, e As EventArgs) Handles MenuOpenDefaultLibraryDirectory.Click
        Dim RobotLibraryDirectory As String = ""
        If GlobalVariables.oAppConfig.RobotLibraryLocation = RobotLibraryLocation.ProgramData Then
            RobotLibraryDirectory = GlobalVariables.oFiles.RobotLibraryProgramDataPath
        Else
            RobotLibraryDirectory = Path.Combine(GlobalVariables.oAppConfig.ApplicationLibraryPath, "Robots")
        End If
        If Not Directory.Exists(RobotLibraryDirectory) Then
            Exit Sub
        End If
        System.Diagnostics.Process.Start(RobotLibraryDirectory)
    End Sub

    ''' <summary>
    ''' Works only while a robot is loaded and its .mtd file still exists on disk.
    ''' </summary>
    Private Sub MenuOpenCurrentRobotDirectory_Click(sender As Object, e As EventArgs) Handles MenuOpenCurrentRobotDirectory.Click
        If GlobalVariables.Robot Is Nothing Then
            Exit Sub
        End If
        Dim MTDFilePath As String = GlobalVariables.Robot.MTDFile.MTDFilePath
        If Not File.Exists(MTDFilePath) Then
            Exit Sub
        End If
        Try
            System.Diagnostics.Process.Start(Path.GetDirectoryName(MTDFilePath))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only user-defined robots are in the XML list. A standard-folder robot finds no matching
    ''' entry, so the only effect is the refresh. Comment nodes have no attributes, and the per-item
    ''' Try skips them.
    ''' </summary>
    Private Sub ButRemoveRobot_Click(sender As Object, e As EventArgs) Handles ButRemoveRobot.Click
        ButRemoveRobot.Enabled = False
        Dim MTDFileName As String = TreeRobot.SelectedNode.Text
        Dim Folder As String = TreeRobot.SelectedNode.Parent.Text
        Dim RobotListNode As XmlNode = GlobalVariables.oRobotLibrary.Xml.DocumentElement.SelectSingleNode("/Robots")
        ' RobotListNode is used without a Nothing check, unlike the other readers of the same
        ' list.
        For Each oNode As XmlNode In RobotListNode.ChildNodes
            Try
                If oNode.Attributes("Folder").InnerText = Folder AndAlso oNode.Attributes("Name").InnerText = MTDFileName Then
                    If MessageBox.Show(Translate("This action will remove the robot from library \nDo you want to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The Exit For right after RemoveChild stops the loop from going on over
                        ' the child list it just changed.
                        RobotListNode.RemoveChild(oNode)
                        GlobalVariables.oRobotLibrary.Save()
                    End If
                    ' Leaves after the first match whether or not the user confirmed, so at most
                    ' one entry is removed per click.
                    Exit For
                End If
            Catch ex As Exception
            End Try
        Next
        ' Runs even when nothing was removed, reloading the XML from disk and rebuilding the tree.
        RefreshListOfRobots()
    End Sub
End Class
