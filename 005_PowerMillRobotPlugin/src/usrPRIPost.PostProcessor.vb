Imports System.IO

Partial Friend Class usrPRIPost
    Inherits UserControl

#Region "Post processor"

    'Holds the valid versions of postprocessors. Key = name, Value = full path

    'Fonts used in the textbox, changes depending on the program being in the NC folder

    Friend Structure NCPointData
        Public Index As Integer
        Public Point As RobotSimulationLibrary.PowerMILLSimuPoint
        Public Toolpath As ncToolpath
        Public Time As Double
    End Structure

    ''' <summary>
    ''' Returns True only when a postprocessor file was found and LoadCurrentSelectedPostProcessor
    ''' succeeded; sError holds the reason otherwise.
    ''' </summary>
    Public Function LoadPostProcessor(ByRef sError As String) As Boolean
        sError = ""
        Dim blnPostProcessorLoaded As Boolean = False
        ' The dictionary is reset first, so it is empty when the search below throws.
        oPostProcessorDictionary = New Dictionary(Of String, String)

        'Find all the valid, all versions
        Try
            oPostProcessorDictionary = PRIPostProcessorLibrary.GetPostProcessorDictionary(GlobalVariables.Robot)
        Catch ex As Exception
            ' On failure the library's message is passed back and the NC switch button keeps its
            ' current state.
            sError = ex.Message
            Return False
        End Try

        'If no postprocessor previously set by the user (e.g. a "ROBOT" postprocessor has been used), try and find an MTD file with the same name as the project.
        If GlobalVariables.Robot.Configuration.PostProcessorName = "" Then
            Dim sMTDFilePath As String
            ' For example, "Cell.mtd" gives "Cell.PRIPost" in the same folder. Only the name is
            ' kept; the file is looked up again by name in the dictionary below.
            sMTDFilePath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GlobalVariables.Robot.MTDFile.MTDFilePath), System.IO.Path.GetFileNameWithoutExtension(GlobalVariables.Robot.MTDFile.MTDFilePath) & ".PRIPost")
            If System.IO.File.Exists(sMTDFilePath) Then
                GlobalVariables.Robot.Configuration.PostProcessorName = System.IO.Path.GetFileNameWithoutExtension(sMTDFilePath)
            Else
                'set to the 1st PRIPostProcessor found in the new search path else set to "" so the user has to selected manually from the combo box.
                If oPostProcessorDictionary.Keys.Count > 0 Then
                    ' Takes whichever key the dictionary enumerates first, then stops.
                    For Each sPP As String In oPostProcessorDictionary.Keys
                        GlobalVariables.Robot.Configuration.PostProcessorName = sPP
                        Exit For
                    Next
                End If
            End If
        End If

        'Set the robot configuration settings to match the Post Processor settings.
        If GlobalVariables.Robot.Configuration.PostProcessorName <> "" Then
            'Using PostProcessorName find the full path including filename and set the PostProcessorFilePath property to that.
            'This is required for LoadPostProcessorUserParameters function, which called from frmOptions.ShowDialog(). Before any NC program or Post processor has been selected by the user.
            GlobalVariables.Robot.Configuration.PostProcessorFilePath = "" 'Instilled on the newly created PRIPP that it doesn't exists

            ' A name match counts only when its file also exists on disk; otherwise the file path
            ' stays "" and the fallback below runs.
            For Each sPostProcName As String In oPostProcessorDictionary.Keys
                If sPostProcName = GlobalVariables.Robot.Configuration.PostProcessorName AndAlso System.IO.File.Exists(oPostProcessorDictionary.Item(sPostProcName)) Then
                    GlobalVariables.Robot.Configuration.PostProcessorFilePath = oPostProcessorDictionary.Item(sPostProcName)
                    Exit For
                End If
            Next
            'The highest version found by the software, will be assigned as the current post processor, if not valid is found through the MTD file name.
            '(The post processor drop down is filled in in Alphebetical order.)
            If Not System.IO.File.Exists(GlobalVariables.Robot.Configuration.PostProcessorFilePath) Then
                ' The fallback also overwrites PostProcessorName, so a saved name that is not
                ' found is replaced by the dictionary's first entry.
                If oPostProcessorDictionary.Keys.Count > 0 Then 'i.e. A version 2.0 post was found, but does not match the program name.
                    For Each sPostProcName As String In oPostProcessorDictionary.Keys
                        GlobalVariables.Robot.Configuration.PostProcessorName = sPostProcName
                        GlobalVariables.Robot.Configuration.PostProcessorFilePath = oPostProcessorDictionary.Item(sPostProcName) 'Allows time for setting the post processor using the drop down list.(does not load a PP until the tool shown.)
                        Exit For
                    Next
                End If
            End If

            'Check the filepath is valid and the messages for usual nc file and the pass back.
            If System.IO.File.Exists(GlobalVariables.Robot.Configuration.PostProcessorFilePath) Then 'i.e. If a version 2.0 post was found and has been set succesfully just now:
                blnPostProcessorLoaded = LoadCurrentSelectedPostProcessor(sError)
                ' This is enabled whenever the file exists, even when the load above failed and
                ' False is returned.
                GlobalVariables.oReplayToolBarContainer.ToolStripSwitchTpNc.Enabled = True
            Else
                If sError = "" Then sError = Translations.Translate("No postprocessor (supporting PRIPost v2.0 or above) has been found for this robot!") & Environment.NewLine & Environment.NewLine & Translations.Translate("The file does not exist") & Environment.NewLine & GlobalVariables.Robot.Configuration.PostProcessorFilePath
                GlobalVariables.oReplayToolBarContainer.ToolStripSwitchTpNc.Enabled = False
                blnPostProcessorLoaded = False
            End If
        Else
            If sError = "" Then sError = Translations.Translate("No postprocessor (supporting PRIPost v2.0 or above) has been found for this robot!")
            GlobalVariables.oReplayToolBarContainer.ToolStripSwitchTpNc.Enabled = False
            blnPostProcessorLoaded = False
        End If

        Return blnPostProcessorLoaded
    End Function

    Public Function GetCurrentPostProcessorParametersValues() As Dictionary(Of String, String)
        'Fill in the dictionary with parameters tags and values used in the NC program header
        'Use the Tag as they can be longer than the argument name. (as it is possible to construct a not too user friendly tag).
        Dim bTagsAreDuplicated As Boolean = False
        Dim bVariablesAreDuplicated As Boolean = False
        Dim oDictionaryParametersValues As New Dictionary(Of String, String)

        For Each oListViewItem As ListViewItem In GlobalVariables.oPRIPost.ListParameters.Items
            ' Items are keyed by their tag when it is not blank, otherwise by their variable name.
            ' SubItems(1) holds the value, so every item needs at least two subitems.
            If GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetTagFromName(oListViewItem.Text).Trim() <> "" Then
                'use the tag from the Name
                Dim TAG As String = GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetTagFromName(oListViewItem.Text)
                ' On a duplicate the first value is kept and later ones are dropped; one message
                ' is shown per kind, however many duplicates there are.
                If oDictionaryParametersValues.ContainsKey(TAG) Then
                    bTagsAreDuplicated = True
                Else
                    oDictionaryParametersValues.Add(TAG, oListViewItem.SubItems(1).Text)
                End If
            Else
                'These are mandatory input parameters so don't need to follow the tag:
                Dim VARIABLE As String = GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetVariableFromName(oListViewItem.Text)
                If oDictionaryParametersValues.ContainsKey(VARIABLE) Then
                    bVariablesAreDuplicated = True
                Else
                    oDictionaryParametersValues.Add(VARIABLE, oListViewItem.SubItems(1).Text)
                End If
            End If
        Next

        If bTagsAreDuplicated Then MessageBox.Show(Translations.Translate("The postprocessor user parameters cannot use the same tag more than once. Please check the postprocessor."), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)

        If bVariablesAreDuplicated Then MessageBox.Show(Translations.Translate("The postprocessor user parameters cannot use the same variable more than once. Please check the postprocessor."), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Return oDictionaryParametersValues
    End Function

    Private Function LoadCurrentSelectedPostProcessor(ByRef sError As String) As Boolean
        sError = ""
        'work out what the current user parameters are so they can be updated after a PP change.
        Dim oDictionaryParametersValues As Dictionary(Of String, String)
        ' Parameter values are read before the new postprocessor replaces Robot.PostProcessor, so
        ' the values already entered can be carried over to it; moving this after the load would
        ' lose them.
        oDictionaryParametersValues = GetCurrentPostProcessorParametersValues()

        ' Load postprocessor
        If File.Exists(GlobalVariables.Robot.Configuration.PostProcessorFilePath) Then
            Try
                GlobalVariables.Robot.PostProcessor = New RobotSimulationLibrary.PRIPostProcessor(GlobalVariables.Robot.Configuration.PostProcessorFilePath)
            Catch ex As Exception
                sError = ex.Message
                Return False
            End Try
        End If

        LabPPUsed.Text = System.IO.Path.GetFileNameWithoutExtension(GlobalVariables.Robot.PostProcessor.PostProcessorFilePath)
        If GlobalVariables.Robot.PostProcessor.Exists Then 'updates the array and or user parameters which can update or overwrite the current value on the nc file.
            ' Update the postprocessor parameters to the settings file value
            GlobalVariables.oPRIPost.LoadPostprocessorUserParameters(False, oDictionaryParametersValues)

            GlobalVariables.oDEBUG.AddMessage("Postprocessor loaded: " & GlobalVariables.Robot.Configuration.PostProcessorFilePath, frmDEBUG.EnumDebugType.IsOther, Nothing)
            Return True
        Else
            ' Only the file path is passed back as the error text.
            sError = GlobalVariables.Robot.Configuration.PostProcessorFilePath
            GlobalVariables.oDEBUG.AddMessage("Postprocessor loading FAILED!: " & GlobalVariables.Robot.Configuration.PostProcessorFilePath, frmDEBUG.EnumDebugType.IsOther, Nothing)
            Return False
        End If

    End Function

#End Region

    Private Sub CboPostProcessor_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub CboPostProcessor_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

#Region "Program name"

    Private Sub SetProgramNameFontEnabled()
        ' Changing Text here and in SetProgramNameFontDisabled raises TextChanged, which marks the
        ' NC program as changed whenever the NC panel holds entities.
        TxtName.Text = ""
        TxtName.Font = FontEnabled
        TxtName.ForeColor = Color.Black
    End Sub

    Private Sub SetProgramNameFontDisabled()
        TxtName.Text = Translations.Translate("Program name")
        TxtName.Font = FontDisabled
        TxtName.ForeColor = Color.LightBlue
    End Sub

    Private Sub TxtName_GotFocus(sender As Object, e As EventArgs) Handles TxtName.GotFocus
        ' The placeholder state is recognised by font object identity, so FontEnabled and
        ' FontDisabled must be two different Font instances.
        If TxtName.Font Is FontDisabled Then
            SetProgramNameFontEnabled()
        End If
    End Sub

    Private Sub TxtName_LostFocus(sender As Object, e As EventArgs) Handles TxtName.LostFocus
        If TxtName.Text.Trim() = "" Then
            SetProgramNameFontDisabled()
        End If
    End Sub

    Private Sub TxtName_TextChanged(sender As Object, e As EventArgs) Handles TxtName.TextChanged
        ' An empty NC panel has nothing to save, so typing a name alone does not flag a change.
        If FlowLayoutPanelNC.Controls.Count > 0 Then
            PowerMILLProject.NcProgramHasChanged = True
        End If
    End Sub

#End Region

    Private Sub MenuOpenTeachPendantTransition_Click(sender As Object, e As EventArgs) Handles MenuOpenTeachPendantTransition.Click
        PublicFunctions.DisplayTeachPendant()
    End Sub

    Private Sub ButReloadPostprocessor_Click(sender As Object, e As EventArgs) Handles ButReloadPostprocessor.Click
        Dim sError As String = ""
        If LoadPostProcessor(sError) Then
            DisplayWarning(False, "")
        Else
            DisplayWarning(True, sError)
        End If
    End Sub

    Private Sub ChkDeleteOutputDirBeforeWriting_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDeleteOutputDirBeforeWriting.CheckedChanged
        ' Skipped while the plugin loads, so setting the initial checkbox state does not write
        ' back to the configuration.
        If Not GlobalVariables.IsPluginloading Then GlobalVariables.oAppConfig.RemoveExistingDirectory = ChkDeleteOutputDirBeforeWriting.Checked
    End Sub

    Private Sub LabPPUsed_DoubleClick(sender As Object, e As EventArgs) Handles LabPPUsed.DoubleClick
        ' If no robot defined, show form
        If GlobalVariables.oRobotConfiguration Is Nothing Then
            PublicFunctions.DisplayRobotConfigurationForm(True)
        End If
    End Sub

    Private Sub ButDisplayFixtureOffsetDatabase_Click(sender As Object, e As EventArgs) Handles ButDisplayFixtureOffsetDatabase.Click
        'display  and populate combo box with fixture offset from database
        PublicFunctions.DisplayFixtureOffsetDatabase()
    End Sub

    Private Sub ButAddNCHome_Click(sender As Object, e As EventArgs) Handles MenuAddNCHome.Click
        Dim oNcHome As New ncToolpath(ncEntityContainer.enumNcEntityType.Home)
        ' The home move is appended after the existing entities, so it becomes the last step of
        ' the NC program.
        FlowLayoutPanelNC.Controls.Add(oNcHome)

    End Sub

End Class
