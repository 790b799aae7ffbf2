' Manages the post-processor user-parameter list and the saving and resetting of the NC program
' built from the controls in FlowLayoutPanelNC. Parameters are read from the robot's
' post-processor into ListParameters, grouped by their group name, and earlier values can then be
' laid back over them, matched first by tag and then by variable name. Double-clicking the value
' column shows a text box or combo box over that cell. Enter or a combo choice writes the value
' back through ValidateEditedField. CleanNCProgram can prompt to save, then empties the NC panel
' and reloads default parameters, and SaveCurrentNcProgram writes everything to an XML file;
' PowerMILLProject.NcProgramHasChanged is the shared flag that links editing, prompting and
' saving.
Partial Friend Class usrPRIPost
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Scans the items for an exact, case-sensitive match on the displayed name; the loader uses it
    ''' so that only the first visible parameter with a given name gets a row.
    ''' </summary>
    Private Function ParameterExistInList(ByVal oParameterName As String) As Boolean
        For Each oItem As ListViewItem In ListParameters.Items
            If oItem.Text = oParameterName Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Returns the header of a group whose header equals oGroup, or creates one whose Name and
    ''' Header are both oGroup. The caller indexes ListParameters.Groups by the returned string, and
    ''' that indexer looks up by Name, so it finds groups created here because their Name equals
    ''' their Header.
    ''' </summary>
    Private Function EnsureGroupExists(ByVal oGroup As String) As String
        For Each group As System.Windows.Forms.ListViewGroup In ListParameters.Groups
            If group.Header = oGroup Then
                Return group.Header
            End If
        Next

        Dim newGroup As New System.Windows.Forms.ListViewGroup(oGroup)
        newGroup.Name = oGroup

        ListParameters.Groups.Add(newGroup)

        Return newGroup.Header
    End Function

    ''' <summary>
    ''' LoadDefaultValues picks DefaultValue or the current Value for the value column.
    ''' PreviousValuesToReapply maps a tag or variable name to a value, and it is laid over the
    ''' freshly loaded rows; Nothing skips that step.
    ''' </summary>
    Public Sub LoadPostprocessorUserParameters(ByVal LoadDefaultValues As Boolean, ByVal PreviousValuesToReapply As Dictionary(Of String, String))

        '--- Fill list of parameters

        ListParameters.Items.Clear()
        ' Both are cleared so rows and groups from an earlier post-processor do not remain;
        ' EnsureGroupExists recreates the groups that are still needed.
        ListParameters.Groups.Clear()

        ' With no robot or post-processor, or with one that does not exist, the list stays empty
        ' after the clear.
        If Not IsNothing(GlobalVariables.Robot) AndAlso Not IsNothing(GlobalVariables.Robot.PostProcessor) AndAlso GlobalVariables.Robot.PostProcessor.Exists Then
            For Each oParameter In GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters
                ' Hidden parameters get no row, and because saving walks the list rows, they are
                ' not written to the NC program file either.
                If oParameter.Visible Then
                    If Not ParameterExistInList(oParameter.Name) Then
                        Dim oParameterNameList As New ListViewItem(oParameter.Name)

                        If LoadDefaultValues Then
                            ' Sub-item order is fixed: index 1 is the value column that the
                            ' overlay edits and the save reads, and index 2 holds the unit.
                            oParameterNameList.SubItems.Add(oParameter.DefaultValue)
                        Else
                            oParameterNameList.SubItems.Add(oParameter.Value)
                        End If

                        oParameterNameList.SubItems.Add(oParameter.Unit)

                        oParameterNameList.Group = ListParameters.Groups(EnsureGroupExists(oParameter.Group))

                        ListParameters.Items.Add(oParameterNameList)
                    End If
                End If
            Next

            ' Overrides are applied after every row exists, so a matched key replaces the default
            ' or current value just loaded.
            If PreviousValuesToReapply Is Nothing = False Then
                Dim bItemFound As Boolean = False


                ' Walks the rows of the ListParameters on the shared oPRIPost instance and resets
                ' the found flag for each row.
                For Each item As ListViewItem In GlobalVariables.oPRIPost.ListParameters.Items
                    bItemFound = False

                    ' First pass matches by the tag derived from the row's displayed name, and an
                    ' empty tag never matches. For example, if the tag is "T1" and the dictionary
                    ' holds "T1" with the value "5", column 1 becomes "5".
                    For Each VariableName In PreviousValuesToReapply.Keys
                        Dim sTag As String = GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetTagFromName(item.Text)
                        If sTag <> "" AndAlso sTag = VariableName Then
                            item.SubItems(1).Text = PreviousValuesToReapply(VariableName)
                            bItemFound = True
                            Exit For
                        End If
                    Next

                    ' The variable-name pass runs only when no tag matched, so a tag match wins
                    ' when both keys are present.
                    If bItemFound = False Then

                        For Each VariableName In PreviousValuesToReapply.Keys
                            Dim sVariableName As String = GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetVariableFromName(item.Text)
                            If sVariableName <> "" AndAlso sVariableName = VariableName Then
                                item.SubItems(1).Text = PreviousValuesToReapply(VariableName)
                                Exit For
                            End If
                        Next

                    End If
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Works out which column was clicked by comparing the mouse X with sub-item bounds. In a
    ''' ListView, sub-item 0's bounds span the whole row, so the left edge of sub-item 1 serves as
    ''' the right edge of column 0.
    ''' </summary>
    Private Sub ListParameters_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListParameters.MouseDoubleClick

        ' Editing needs exactly one selected row; with none, or with several, the double-click
        ' does nothing.
        If ListParameters.SelectedItems.Count = 1 Then
            ' obtain information about the location in the ListView at which the mouse was clicked.
            Dim lvHitTestInfo As ListViewHitTestInfo = ListParameters.HitTest(e.X, e.Y)
            'Determine the subitem at this point.
            Dim selWidth As Integer
            Dim l As Integer

            ' If no column matches, the loop ends with l equal to the sub-item count, so selCol
            ' records that count and no overlay opens because l is not 1.
            For l = 0 To lvHitTestInfo.Item.SubItems.Count - 1
                If lvHitTestInfo.Item.SubItems(l).Bounds.Left <= e.X Then
                    If l = 0 And lvHitTestInfo.Item.SubItems.Count > 1 Then
                        If e.X <= lvHitTestInfo.Item.SubItems(1).Bounds.Left Then
                            selWidth = lvHitTestInfo.Item.SubItems(1).Bounds.Left
                            Exit For
                        End If
                    Else
                        If e.X <= lvHitTestInfo.Item.SubItems(l).Bounds.Right Then
                            ' A click that lands in column index 4 leaves at once, without
                            ' recording selCol or selItem.
                            If l = 4 Then Exit Sub
                            selWidth = lvHitTestInfo.Item.SubItems(l).Bounds.Width
                            Exit For
                        End If
                    End If
                End If
            Next

            ' selCol and selItem keep the clicked cell; ValidateEditedField writes to sub-item
            ' selCol of the selected row.
            selCol = l
            selItem = lvHitTestInfo.Item

            ' Only the value column, index 1, opens an editor.
            If l = 1 Then
                TxtOverlay.Text = lvHitTestInfo.SubItem.Text

                ' Cell bounds are relative to the ListView, so adding its Left and Top lines the
                ' overlays up only when they share the ListView's parent; the +3 indents them
                ' slightly inside the cell.
                TxtOverlay.Left = ListParameters.Left + lvHitTestInfo.SubItem.Bounds.Left + 3
                TxtOverlay.Top = ListParameters.Top + lvHitTestInfo.SubItem.Bounds.Top
                ' selWidth came from the matched sub-item's Width, so the overlay fills the value
                ' cell.
                TxtOverlay.Width = selWidth

                CboOverlay.Left = ListParameters.Left + lvHitTestInfo.SubItem.Bounds.Left + 3
                CboOverlay.Top = ListParameters.Top + lvHitTestInfo.SubItem.Bounds.Top
                CboOverlay.Width = selWidth

                ' Parameters with predefined items get the combo box; all others get the free-text
                ' box.
                If ParametersContainsItemList(lvHitTestInfo.Item.Text) Then
                    'update the Combobox containing the available values of this parameter
                    CboOverlay.Items.Clear()

                    Dim ListOfValues As List(Of String) = GetParametersItemList(lvHitTestInfo.Item.Text)

                    For Each value In ListOfValues
                        ' A "?" item is shown as the sUserInputParameterInList label; choosing it
                        ' switches to the text box for a custom value.
                        If value = "?" Then
                            CboOverlay.Items.Add(sUserInputParameterInList)
                        Else
                            CboOverlay.Items.Add(value)
                        End If
                    Next
                    ' The handler is detached while Text is set, because matching an item could
                    ' raise SelectedIndexChanged, which would commit and hide the overlay before
                    ' the user picks anything.
                    RemoveHandler CboOverlay.SelectedIndexChanged, AddressOf CboOverlay_SelectedIndexChanged
                    CboOverlay.Text = lvHitTestInfo.SubItem.Text
                    AddHandler CboOverlay.SelectedIndexChanged, AddressOf CboOverlay_SelectedIndexChanged

                    ' Opening the drop-down shows the choices at once; focus is needed so that
                    ' Enter, Escape and LostFocus reach the combo.
                    CboOverlay.DroppedDown = True
                    CboOverlay.Visible = True
                    CboOverlay.Focus()
                Else
                    TxtOverlay.Visible = True
                    TxtOverlay.Focus()
                    TxtOverlay.SelectAll()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when the named parameter has at least one predefined item; an unknown name gives False
    ''' through the empty list.
    ''' </summary>
    Private Function ParametersContainsItemList(ByVal ParameterNameDisplayed As String) As Boolean
        If GetParametersItemList(ParameterNameDisplayed).Count > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the Items of the first post-processor parameter whose Name equals the displayed row
    ''' text, or a new empty list when none matches.
    ''' </summary>
    Private Function GetParametersItemList(ByVal ParameterNameDisplayed As String) As List(Of String)

        For Each oParameter In GlobalVariables.Robot.PostProcessor.UserDefineParameters.UserParameters
            If oParameter.Name = ParameterNameDisplayed Then
                Return oParameter.Items
            End If
        Next

        Return New List(Of String)
    End Function

    ''' <summary>
    ''' Enter commits the text; Escape hides both overlays and leaves the cell as it was.
    ''' </summary>
    Private Sub TxtBoxOverlay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOverlay.KeyDown
        If e.KeyCode = Keys.Enter Then
            ValidateEditedField()
        ElseIf e.KeyCode = Keys.Escape Then
            TxtOverlay.Visible = False
            CboOverlay.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Losing focus hides the combo without committing, so clicking elsewhere discards a pending
    ''' choice.
    ''' </summary>
    Private Sub CboOverlay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboOverlay.LostFocus
        CboOverlay.Visible = False
    End Sub

    ''' <summary>
    ''' Losing focus hides the text box without committing; only Enter writes its text.
    ''' </summary>
    Private Sub TxtOverlay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOverlay.LostFocus
        TxtOverlay.Visible = False
    End Sub

    ''' <summary>
    ''' Picking an ordinary item commits at once, while picking the custom-input label swaps the
    ''' combo for the text box so the value can be typed.
    ''' </summary>
    Private Sub CboOverlay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboOverlay.SelectedIndexChanged
        'User request to provide a value which is not in the list
        If CboOverlay.Text = sUserInputParameterInList Then
            CboOverlay.Visible = False
            TxtOverlay.Visible = True
            TxtOverlay.Focus()
            TxtOverlay.SelectAll()
        Else
            ValidateEditedField()
        End If
    End Sub

    Private Sub CboBoxOverlay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CboOverlay.KeyDown
        If e.KeyCode = Keys.Enter Then
            ValidateEditedField()
        ElseIf e.KeyCode = Keys.Escape Then
            TxtOverlay.Visible = False
            CboOverlay.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The visible overlay decides the source: the text box if shown, otherwise the combo. The
    ''' edited cell turns red to mark it as changed.
    ''' </summary>
    Private Sub ValidateEditedField()

        If ListParameters.SelectedItems.Count = 1 Then
            If TxtOverlay.Visible = True Then
                ListParameters.SelectedItems(0).SubItems(selCol).Text = TxtOverlay.Text
            Else
                ListParameters.SelectedItems(0).SubItems(selCol).Text = CboOverlay.Text
            End If
            ListParameters.SelectedItems(0).SubItems(selCol).ForeColor = System.Drawing.Color.Red

            ' The changed flag is raised only when the NC panel holds entities, so editing
            ' parameters of an empty program never triggers the save prompt.
            If FlowLayoutPanelNC.Controls.Count > 0 Then PowerMILLProject.NcProgramHasChanged = True

            TxtOverlay.Visible = False
            CboOverlay.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Changing the selection hides any open overlay without committing, because selCol and the
    ''' selected row would no longer match.
    ''' </summary>
    Private Sub ListParameters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListParameters.SelectedIndexChanged
        TxtOverlay.Visible = False
        CboOverlay.Visible = False
    End Sub

    ''' <summary>
    ''' Lists *.RobSim file names, without extension, from the simulation or transition library.
    ''' Toolpaths already in the NC program are left out, transitions are never filtered, and any
    ''' other entity type gives an empty list.
    ''' </summary>
    Private Function GetListOfNCEntityAvailableInLibrary(ByVal oEntity As ncEntityContainer.enumNcEntityType) As List(Of String)
        Dim AvailableEntities As List(Of String) = New List(Of String)

        Select Case oEntity
            Case ncEntityContainer.enumNcEntityType.Toolpath
                For Each file In System.IO.Directory.GetFiles(GlobalVariables.oAppConfig.LibraryOfSimulations, "*.RobSim")
                    If Not ToolpathExistsInNCProgram(System.IO.Path.GetFileNameWithoutExtension(file)) Then
                        AvailableEntities.Add(System.IO.Path.GetFileNameWithoutExtension(file))
                    End If
                Next

            Case ncEntityContainer.enumNcEntityType.Transition
                For Each file In IO.Directory.GetFiles(GlobalVariables.oAppConfig.LibraryOfTransitions, "*.RobSim")
                    AvailableEntities.Add(IO.Path.GetFileNameWithoutExtension(file))
                Next
        End Select

        Return AvailableEntities
    End Function

    ''' <summary>
    ''' Only controls whose exact type is ncToolpath and whose ToolpathType is Toolpath count; the
    ''' name is compared with RobSimFileName exactly.
    ''' </summary>
    Private Function ToolpathExistsInNCProgram(ByVal ToolpathSimulationName As String) As Boolean

        For Each oControl As Windows.Forms.Control In FlowLayoutPanelNC.Controls
            If oControl.GetType() Is GetType(ncToolpath) Then
                If CType(oControl, ncToolpath).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath AndAlso
                    CType(oControl, ncToolpath).RobSimFileName = ToolpathSimulationName Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Does nothing when the panel is already empty; otherwise IsCleaningFlowLayoutNC stays set for
    ''' the whole removal.
    ''' </summary>
    Private Sub RemoveAllControlsFromFlowLayoutPanelNC()
        If FlowLayoutPanelNC.Controls.Count > 0 Then
            IsCleaningFlowLayoutNC = True

            ' Always removing index 0 until the collection is empty avoids enumerating a
            ' collection while it changes; each removed control is disposed.
            While FlowLayoutPanelNC.Controls.Count > 0
                Dim oControl As System.Windows.Forms.Control = FlowLayoutPanelNC.Controls(0)
                FlowLayoutPanelNC.Controls.Remove(oControl)
                oControl.Dispose()
            End While

            IsCleaningFlowLayoutNC = False

            ' After the panel is emptied, the active toolpath list is replaced with an empty one
            ' and the replay toolbar is redrawn.
            PowerMILLProject.PRI_ActiveNCProgramToolPathList = New List(Of ncToolpath)

            GlobalVariables.oReplayToolBarNC.RefreshNCProgramReplayToolbarDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the user cancels the save prompt or the save dialog. Otherwise the NC panel is emptied
    ''' and parameters are reset to defaults.
    ''' </summary>
    Private Function CleanNCProgram(Optional ByVal AskForSaving As Boolean = True) As Boolean
        ' The prompt appears only when asking is allowed and the program has unsaved changes; No
        ' falls through and discards them.
        If AskForSaving AndAlso PowerMILLProject.NcProgramHasChanged Then
            Dim dlg As DialogResult

            dlg = MessageBox.Show(Translate("NC program has been edited") & vbCrLf _
                                  & Translate("Do you want to save the changes?"), "PowerMill Robot", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' If the user answers Yes and then cancels the file dialog, nothing is cleared.
            If dlg = Windows.Forms.DialogResult.Yes Then
                SaveCurrentNcProgram()
                ' SaveCurrentNcProgram clears the flag only after writing the file, so a flag
                ' still set after the call is how a cancelled file dialog is detected.
                If PowerMILLProject.NcProgramHasChanged Then Return False

            ElseIf dlg = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If

            PowerMILLProject.NcProgramHasChanged = False
        End If

        '--- Clean user interface
        PowerMillRobot.AutoRefreshNCProgram = False

        ' Auto refresh is switched off while the panel and parameters are rebuilt and switched
        ' back on at the end.
        RemoveAllControlsFromFlowLayoutPanelNC()


        ' Parameters return to post-processor defaults, with no earlier values reapplied.
        Call LoadPostprocessorUserParameters(True, Nothing)

        SetProgramNameFontDisabled()

        ' Uncollapses Panel1 of SplitContainerItems.
        SplitContainerItems.Panel1Collapsed = False

        PowerMILLProject.NcProgramHasChanged = False

        PowerMillRobot.AutoRefreshNCProgram = True

        Return True
    End Function

    Private Sub ButNcProgramNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNcProgramNew.Click
        ' When CleanNCProgram returns False, because the prompt or the file dialog was cancelled,
        ' the current program is left untouched.
        If CleanNCProgram() Then
            PowerMILLProject.NcProgramHasChanged = False

        End If
    End Sub

    Private Sub ButNcProgramOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNcProgramOpen.Click
        ' The NC program menu opens at the cursor only when PowerMILLProjectExists(True) succeeds.
        If PowerMILLProjectExists(True) Then
            CreateNCProgramListMenu().Show(Control.MousePosition)
        End If
    End Sub

    Private Sub ButNcProgramSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNcProgramSave.Click
        If PowerMILLProjectExists(True) Then
            SaveCurrentNcProgram()
        End If
    End Sub


    Private Sub SaveCurrentNcProgram()
        Dim oNcProgramFileName As String
        oDEBUG.AddMessage("=====> SaveCurrentNcProgram started...", frmDEBUG.EnumDebugType.IsOther, Nothing)

        ' The save dialog starts in the NC program library with a *.Robnc filter, and the program
        ' name box supplies the default file name.
        Dim oDialog As New frmGetFileSave(GlobalVariables.oAppConfig.LibraryOfNCPrograms, "*.Robnc", False)
        oDialog.FileName = TxtName.Text

        If oDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oNcProgramFileName = oDialog.FileName

            ' An existing file at the chosen path is deleted before the new document is built; a
            ' cancelled dialog touches nothing.
            If IO.File.Exists(oNcProgramFileName) Then
                IO.File.Delete(oNcProgramFileName)
            End If

            '--- Create the XML document
            Dim oXmlDOM As New RobotSimulationLibrary.XmlDOM(oNcProgramFileName, "NCProgram")

            Dim oXmlRobot As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("Robot")
            ' AppendChild returns the added node, which is kept so attributes can be written to
            ' it. Children appear in append order: Robot, PostProcessor, Program, Entities,
            ' Parameters, FixtureOffset.
            oXmlRobot = oXmlDOM.Xml.DocumentElement.SelectSingleNode("/NCProgram").AppendChild(oXmlRobot)

            Dim oXmlPostProcessor As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("PostProcessor")
            oXmlPostProcessor = oXmlDOM.Xml.DocumentElement.SelectSingleNode("/NCProgram").AppendChild(oXmlPostProcessor)

            Dim oXmlProgram As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("Program")
            oXmlProgram = oXmlDOM.Xml.DocumentElement.SelectSingleNode("/NCProgram").AppendChild(oXmlProgram)

            Dim oXmlEntities As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("Entities")
            oXmlEntities = oXmlDOM.Xml.DocumentElement.SelectSingleNode("/NCProgram").AppendChild(oXmlEntities)

            Dim oXmlParameters As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("Parameters")
            oXmlParameters = oXmlDOM.Xml.DocumentElement.SelectSingleNode("/NCProgram").AppendChild(oXmlParameters)

            Dim oXmlFixtureOffset As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("FixtureOffset")
            oXmlFixtureOffset = oXmlDOM.Xml.DocumentElement.SelectSingleNode("/NCProgram").AppendChild(oXmlFixtureOffset)

            oXmlDOM.WriteNodeAttribute(oXmlRobot, "Manufacturer", GlobalVariables.Robot.Configuration.RobotManufacturer.ToString)
            oXmlDOM.WriteNodeAttribute(oXmlRobot, "Manufacturer", GlobalVariables.Robot.Configuration.RobotManufacturer.ToString)
            oXmlDOM.WriteNodeAttribute(oXmlRobot, "Name", GlobalVariables.Robot.Configuration.RobotName)
            oXmlDOM.WriteNodeAttribute(oXmlPostProcessor, "Name", GlobalVariables.Robot.Configuration.PostProcessorName)
            oXmlDOM.WriteNodeAttribute(oXmlProgram, "Name", TxtName.Text)

            ' When the part origin is the output workplane, the offset is always written as
            ' PowerMILLWorkplane, whatever the project's fixture offset type; a blank origin gives
            ' an empty ID.
            If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane Then
                oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "Type", "PowerMILLWorkplane")

                If GlobalVariables.oPRIPost.CboOrigin.Text.Trim = "" Then
                    oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "ID", "")
                Else
                    ' The workplane ID comes from GetWorkplaneID applied to the origin combo text.
                    oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "ID", GetWorkplaneID(GlobalVariables.oPRIPost.CboOrigin.Text))
                End If

            Else
                Select Case GlobalVariables.oPRIProject.FixtureOffsets.Type
                    Case Enums.FixtureOffsetType.MultipleFixtureOffset
                        oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "Type", "MultipleFixtureOffset")
                        oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "ID", "")

                    Case Enums.FixtureOffsetType.SingleFixtureOffset
                        oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "Type", "SingleFixtureOffset")
                        ' A single fixture offset stores the origin combo's index as its ID, which
                        ' is -1 when nothing is selected.
                        oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "ID", GlobalVariables.oPRIPost.CboOrigin.SelectedIndex.ToString)

                    Case Enums.FixtureOffsetType.PowerMILLWorkplane
                        oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "Type", "PowerMILLWorkplane")

                        If GlobalVariables.oPRIPost.CboOrigin.Text.Trim = "" Then
                            oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "ID", "")
                        Else
                            oXmlDOM.WriteNodeAttribute(oXmlFixtureOffset, "ID", GetWorkplaneID(GlobalVariables.oPRIPost.CboOrigin.Text))
                        End If

                    Case Else
                        ' Any other fixture offset type ends the save with an exception before
                        ' Save is reached, so the changed flag stays set.
                        Throw New Exception("SaveCurrentNcProgram -> " & GlobalVariables.oPRIProject.FixtureOffsets.Type.ToString() & " is unkown")
                End Select
            End If

            '--- Export program entities
            For Each oControl As Windows.Forms.Control In FlowLayoutPanelNC.Controls
                ' One Entity element is written per panel control, in panel order, so the file
                ' keeps the program's sequence.
                Dim oXmlEntity As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("Entity")
                oXmlEntity = oXmlEntities.AppendChild(oXmlEntity)

                Select Case oControl.GetType()
                    Case GetType(ncToolpath)
                        'Get tool number

                        Select Case CType(oControl, ncToolpath).ToolpathType
                            Case ncEntityContainer.enumNcEntityType.Toolpath
                                oXmlDOM.WriteNodeAttribute(oXmlEntity, "Type", "Toolpath")

                            Case ncEntityContainer.enumNcEntityType.Transition
                                oXmlDOM.WriteNodeAttribute(oXmlEntity, "Type", "Transition")
                                ' Index 0 is written as Before; any other index, including -1, is
                                ' written as After.
                                If CType(oControl, ncToolpath).CboToolChangePosition.SelectedIndex = 0 Then
                                    oXmlDOM.WriteNodeAttribute(oXmlEntity, "Position", "Before")
                                Else
                                    oXmlDOM.WriteNodeAttribute(oXmlEntity, "Position", "After")
                                End If

                            Case ncEntityContainer.enumNcEntityType.Home
                                oXmlDOM.WriteNodeAttribute(oXmlEntity, "Type", "Home")
                                If CType(oControl, ncToolpath).CboToolChangePosition.SelectedIndex = 0 Then
                                    oXmlDOM.WriteNodeAttribute(oXmlEntity, "Position", "Before")
                                Else
                                    oXmlDOM.WriteNodeAttribute(oXmlEntity, "Position", "After")
                                End If
                            Case Else
                                Throw New Exception("SaveCurrentNcProgram -> Unsupported feature: " & CType(oControl, ncToolpath).ToolpathType.ToString())
                        End Select

                        ' Every ncToolpath entity, whatever its kind, also records its tool number
                        ' and simulation source.
                        oXmlDOM.WriteNodeAttribute(oXmlEntity, "Tool", CType(oControl, ncToolpath).ToolNumber)

                        'If the toolpath does not come from the project (the simulation file comes from the project when a toolpath is imported), we store the path of the simulation
                        'file. Otherwise, we only save the simulation file name
                        oXmlDOM.WriteNodeAttribute(oXmlEntity, "FromProject", CType(oControl, ncToolpath).IsSimulationFromProject.ToString())

                        If CType(oControl, ncToolpath).IsSimulationFromProject Then
                            oXmlDOM.WriteNodeAttribute(oXmlEntity, "RobSim", System.IO.Path.GetFileName(CType(oControl, ncToolpath).RobSimFilePath))

                        Else
                            oXmlDOM.WriteNodeAttribute(oXmlEntity, "RobSim", CType(oControl, ncToolpath).RobSimFilePath)
                        End If


                    Case GetType(ncCustomAction)
                        oXmlDOM.WriteNodeAttribute(oXmlEntity, "Type", "CustomAction")

                        ' Line breaks become "|" so a multi-line custom action fits in one
                        ' attribute value.
                        oXmlDOM.WriteNodeAttribute(oXmlEntity, "Value", CType(oControl, ncCustomAction).TxtAction.Text.Replace(vbCrLf, "|"))

                    Case Else
                        ' Any other control type records only its type name.
                        oXmlDOM.WriteNodeAttribute(oXmlEntity, "Type", oControl.GetType().ToString())
                End Select
            Next

            '--- Export program parameters
            For Each oItem As ListViewItem In ListParameters.Items
                Dim oXmlParameter As System.Xml.XmlNode = oXmlDOM.Xml.CreateElement("Parameter")
                oXmlParameter = oXmlParameters.AppendChild(oXmlParameter)

                ' Each row stores the variable name derived from its displayed name and the text
                ' of column 1, including overlay edits.
                oXmlDOM.WriteNodeAttribute(oXmlParameter, "Variable", GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetVariableFromName(oItem.Text))
                oXmlDOM.WriteNodeAttribute(oXmlParameter, "Value", oItem.SubItems(1).Text)


            Next


            ' The flag is cleared only after Save returns, which CleanNCProgram relies on to tell
            ' a completed save from a cancelled one.
            oXmlDOM.Save()
            PowerMILLProject.NcProgramHasChanged = False
        End If

        oDEBUG.AddMessage("=====> SaveCurrentNcProgram finished!", frmDEBUG.EnumDebugType.IsOther, Nothing)
    End Sub

End Class
