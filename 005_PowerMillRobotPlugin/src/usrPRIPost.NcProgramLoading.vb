' Builds and fills the NC program editor of this user control. LoadNCProgram reads a .Robnc XML
' file and applies it in order: the program name, the fixture-offset type and origin, the entities
' (home, transition, toolpath and custom action controls added to FlowLayoutPanelNC in file
' order), and finally the parameter values. The Open menu and the file dialog feed paths into that
' loader, and the parameterless overload takes the graphics lock that the loader releases. The
' add-entity context menu is rebuilt each time it opens from the simulation and transition
' libraries, and its handlers append ncToolpath controls to the same panel. GetNCPoint maps a
' global point index over the active program's toolpaths back to a toolpath, a point and an
' accumulated time.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Schema
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports RobotSimulationLibrary.Enumerators

Partial Friend Class usrPRIPost
	Inherits System.Windows.Forms.UserControl

#Region "NC program"
	Public Sub LoadNCProgram(ByVal sPath As String)
		' When the current program cannot be cleared, loading stops here, but the graphics lock is
		' still released so the view is not left frozen.
		If GlobalVariables.oPRIPost.CleanNCProgram(True) = False Then
			Call PowerMILLFun.LockGraphics(False)
			Return
		End If
		' Automatic refresh stays off while controls are added one by one, and is turned back on
		' once loading completes.
		PowerMillRobot.AutoRefreshNCProgram = False
		Call PowerMILLFun.SimulateTraceClear()
		Dim rdom As New RobotSimulationLibrary.XmlDOM(sPath, "NCProgram")
		Try
			GlobalVariables.oPRIPost.SetProgramNameFontEnabled()
			' A missing Program node or Name attribute raises an exception, which the Catch turns
			' into an empty name with the disabled font; a blank name falls back to the file name,
			' e.g. "C:\Lib\Part1.Robnc" gives "Part1".
			With rdom.Xml.DocumentElement.SelectSingleNode("/NCProgram/Program")
				GlobalVariables.oPRIPost.TxtName.Text = .Attributes("Name").InnerText
				If GlobalVariables.oPRIPost.TxtName.Text.Trim() = "" Then GlobalVariables.oPRIPost.TxtName.Text = Path.GetFileNameWithoutExtension(sPath)
			End With
		Catch ex As Exception
			GlobalVariables.oPRIPost.TxtName.Text = ""
			GlobalVariables.oPRIPost.SetProgramNameFontDisabled()
		End Try
		Try
			With rdom.Xml.DocumentElement.SelectSingleNode("/NCProgram/FixtureOffset")
				' Any Type other than these three throws, and the outer Catch then selects the
				' first origin.
				Select Case (.Attributes("Type").InnerText)
					Case "MultipleFixtureOffset"
						GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.MultipleFixtureOffset
					Case "SingleFixtureOffset"
						GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.SingleFixtureOffset
					Case "PowerMILLWorkplane"
						GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.PowerMILLWorkplane
					Case Else
						Throw New Exception("LoadNCProgram -> " & .Attributes("Type").InnerText & " is unkown")
				End Select
				' The workplane list is refreshed before the saved ID is applied, so the selection
				' below is made against the refreshed items.
				GlobalVariables.oPRIPost.RefreshOutputWorkplaneList()
				' The saved origin is restored only when the part origin is not forced as output
				' workplane; MultipleFixtureOffset has nothing to restore.
				If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = False Then
					Select Case GlobalVariables.oPRIProject.FixtureOffsets.Type
						Case Enums.FixtureOffsetType.MultipleFixtureOffset
						Case Enums.FixtureOffsetType.PowerMILLWorkplane
							Try
								' For PowerMILL workplanes the ID is a PowerMill entity ID that is
								' turned back into its name; a blank, missing or unresolvable ID
								' leaves the combo text empty.
								Dim TempString As String = .Attributes("ID").InnerText
								If TempString.Trim() = "" Then
									GlobalVariables.oPRIPost.CboOrigin.Text = ""
								Else
									GlobalVariables.oPRIPost.CboOrigin.Text = GlobalVariables.Pmill.GetEntityNameFromID(TempString)
								End If
							Catch ex As Exception
								GlobalVariables.oPRIPost.CboOrigin.Text = ""
							End Try
						Case Enums.FixtureOffsetType.SingleFixtureOffset
							Try
								' For a single fixture offset the ID is an index string converted
								' implicitly, e.g. "2" selects the third item; a missing,
								' non-numeric or out-of-range value falls back to index 0.
								GlobalVariables.oPRIPost.CboOrigin.SelectedIndex = .Attributes("ID").InnerText
							Catch ex As Exception
								GlobalVariables.oPRIPost.CboOrigin.SelectedIndex = 0
							End Try
						Case Else
							Throw New Exception("LoadNCProgram -> " & GlobalVariables.oPRIProject.FixtureOffsets.Type.ToString & " is unkown")
					End Select
				End If
			End With
		Catch ex As Exception
			GlobalVariables.oPRIPost.CboOrigin.SelectedIndex = 0
		End Try
		Try
		Dim EntitiesNode As XmlNode = rdom.Xml.DocumentElement.SelectSingleNode("/NCProgram/Entities")
		' Each child becomes one control appended to the panel, so the panel order is the program
		' order; XML comment nodes are skipped and Type is upper-cased, so matching ignores case.
		For Each NExtChild As XmlNode In EntitiesNode.ChildNodes
			If NExtChild.Name.ToUpper <> "#COMMENT" Then
				Select Case NExtChild.Attributes("Type").InnerText.ToUpper()
					Case "HOME"
						Dim ncPoint As ncToolpath = New ncToolpath(ncEntityContainer.enumNcEntityType.Home)
						Dim ToolNumber As Integer
						Try
							' A missing Tool attribute raises a null reference, which gives -1.
							ToolNumber = NExtChild.Attributes("Tool").InnerText
						Catch ex As Exception
							ToolNumber = -1
						End Try
						Dim Position As String = ""
						If NExtChild.Attributes("Position") IsNot Nothing Then
							Position = NExtChild.Attributes("Position").InnerText
						End If
						Dim sTransitionPosition As ncToolpath.enumTransitionPosition = ncToolpath.enumTransitionPosition.BEFOREToolChange
						' Only the exact text "After" places the entity after the tool change; any
						' other or missing value means before.
						Select Case Position
							Case "After"
								sTransitionPosition = ncToolpath.enumTransitionPosition.AFTERToolChange
						End Select
						ncPoint.TransitionPosition = sTransitionPosition
						ncPoint.ToolNumber = ToolNumber
						GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Add(ncPoint)
						GlobalVariables.oPRIPost.FlowLayoutPanelNC.Refresh()
					Case "TRANSITION"
						Try
							Dim FromProject As Boolean = NExtChild.Attributes("FromProject").InnerText
						Catch ex As Exception
						End Try
						Dim RobSim As String = NExtChild.Attributes("RobSim").InnerText
						Dim ToolNumber As Integer
						Try
							ToolNumber = NExtChild.Attributes("Tool").InnerText
						Catch ex As Exception
							ToolNumber = -1
						End Try
						Dim Position As String = ""
						If NExtChild.Attributes("Position") IsNot Nothing Then
							Position = NExtChild.Attributes("Position").InnerText
						End If
						Dim EntityType As ncEntityContainer.enumNcEntityType = ncEntityContainer.enumNcEntityType.Transition
						' Transition RobSim values are resolved relative to the transitions
						' library.
						Dim SimulationFilePath As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfTransitions, RobSim)
						If File.Exists(SimulationFilePath) = True Then
							GlobalVariables.oPRIPost.LabProgress.Text = Translate("Loading") & " " & Path.GetFileNameWithoutExtension(SimulationFilePath) & "..."
							GlobalVariables.oPRIPost.LabProgress.Refresh()
							' Lets the progress label repaint before the ncToolpath is built from
							' the file.
							Application.DoEvents()
							Dim ncPoint As ncToolpath = New ncToolpath(EntityType, SimulationFilePath)
							Dim sTransitionPosition As ncToolpath.enumTransitionPosition = ncToolpath.enumTransitionPosition.BEFOREToolChange
							Select Case Position
								Case "After"
									sTransitionPosition = ncToolpath.enumTransitionPosition.AFTERToolChange
							End Select
							ncPoint.TransitionPosition = sTransitionPosition
							ncPoint.ToolNumber = ToolNumber
							GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Add(ncPoint)
							GlobalVariables.oPRIPost.FlowLayoutPanelNC.Refresh()
						Else
							MessageBox.Show(Translate("Simulation file not found") & vbNewLine & SimulationFilePath, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
							' A missing file ends the entity loop, so later entities are not
							' loaded, but the parameters below are still applied.
							Exit For
						End If
					Case "TOOLPATH"
						Dim FromProject As Boolean
						Try
							' FromProject is converted from its text ("True"/"False"); when the
							' attribute is absent, the simulation is assumed to be in the
							' project's simulation library.
							FromProject = NExtChild.Attributes("FromProject").InnerText
						Catch ex As Exception
							FromProject = True
						End Try
						Dim RobSim As String = NExtChild.Attributes("RobSim").InnerText
						Dim ToolNumber As Integer
						Try
							ToolNumber = NExtChild.Attributes("Tool").InnerText
						Catch ex As Exception
							ToolNumber = -1
						End Try
						Dim EntityType As ncEntityContainer.enumNcEntityType = ncEntityContainer.enumNcEntityType.Toolpath
						If FromProject Then
							Dim SimulationFilePath As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, RobSim)
							If File.Exists(SimulationFilePath) = True Then
								GlobalVariables.oPRIPost.LabProgress.Text = Translate("Loading") & " " & Path.GetFileNameWithoutExtension(SimulationFilePath) & "..."
								GlobalVariables.oPRIPost.LabProgress.Refresh()
								Application.DoEvents()
								Dim ncPoint As ncToolpath = New ncToolpath(EntityType, SimulationFilePath)
								ncPoint.ToolNumber = ToolNumber
								GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Add(ncPoint)
								GlobalVariables.oPRIPost.FlowLayoutPanelNC.Refresh()
							Else
								MessageBox.Show(Translate("Simulation file not found") & vbNewLine & SimulationFilePath, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								Exit For
							End If
						Else
							' Outside the project, RobSim is used as a file path as it stands, and
							' the control is flagged as not from the project.
							If File.Exists(RobSim) = True Then
								GlobalVariables.oPRIPost.LabProgress.Text = Translate("Loading") & " " & Path.GetFileNameWithoutExtension(RobSim) & "..."
								GlobalVariables.oPRIPost.LabProgress.Refresh()
								Application.DoEvents()
								Dim ncPoint As ncToolpath = New ncToolpath(EntityType, RobSim)
								ncPoint.IsSimulationFromProject = False
								ncPoint.ToolNumber = ToolNumber
								GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Add(ncPoint)
								GlobalVariables.oPRIPost.FlowLayoutPanelNC.Refresh()
							Else
								MessageBox.Show(Translate("Simulation file not found") & vbNewLine & RobSim, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								Exit For
							End If
						End If
					Case "CUSTOMACTION"
						Dim nCustomAction As ncCustomAction = New ncCustomAction()
						' A "|" in the stored value stands for a line break in the action text.
						nCustomAction.TxtAction.Text = NExtChild.Attributes("Value").InnerText.Replace("|", vbNewLine)
						GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Add(nCustomAction)
						GlobalVariables.oPRIPost.FlowLayoutPanelNC.Refresh()
					Case Else
						' Don't know what to do !
				End Select
			End If
		Next
		Catch ex As Exception
			' Any exception inside the loop, such as a missing Entities node or RobSim attribute,
			' is shown to the user and ends entity loading; the parameters are still processed.
			MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Try
			With rdom.Xml.DocumentElement.SelectSingleNode("/NCProgram/Parameters")
				' Each parameter element maps a post-processor variable to a value. The variable
				' is turned into its display name, and every list row with that name gets the
				' value in its second column. Any failure silently stops the remaining parameters.
				For Each NExtChild As XmlNode In .ChildNodes
					If NExtChild.Name.ToUpper <> "#COMMENT" Then
						Dim Variable As String = NExtChild.Attributes("Variable").InnerText
						Dim Value As String = NExtChild.Attributes("Value").InnerText
						Dim Name As String = GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetNameFromVariable(Variable)
						For Each Parameter As ListViewItem In GlobalVariables.oPRIPost.ListParameters.Items
							If Parameter.Text = Name Then
								Parameter.SubItems(1).Text = Value
							End If
						Next
					End If
				Next
			End With
		Catch ex As Exception
			' Do nothing !
		End Try
		Call PowerMILLFun.LockGraphics(False)
		PowerMillRobot.AutoRefreshNCProgram = True
		GlobalVariables.oPRIPost.LabProgress.Text = Translate("Complete")
		GlobalVariables.oPRIPost.LabProgress.Refresh()
		' A freshly loaded program is marked as unchanged.
		PowerMILLProject.NcProgramHasChanged = False
	End Sub

	''' <summary>
	''' The menu of the Open button: the NC programs (.Robnc) of the library, then the file dialog.
	''' </summary>
	Private Function CreateNCProgramListMenu() As ContextMenuStrip
		Dim oMenu As New ContextMenuStrip
		For Each sFile As String In System.IO.Directory.GetFiles(GlobalVariables.oAppConfig.LibraryOfNCPrograms, "*.Robnc")
			' A per-iteration copy, so each menu item's handler opens its own file.
			Dim sPath As String = sFile
			Dim oItem As New ToolStripMenuItem(System.IO.Path.GetFileNameWithoutExtension(sFile))
			AddHandler oItem.Click, Sub() LoadNCProgram(sPath)
			oMenu.Items.Add(oItem)
		Next
		' The separator appears only when at least one library program was listed.
		If oMenu.Items.Count > 0 Then oMenu.Items.Add(New ToolStripSeparator)
		Dim oOpen As New ToolStripMenuItem(Translate("Open") & "...")
		AddHandler oOpen.Click, Sub() LoadNCProgram()
		oMenu.Items.Add(oOpen)
		Return oMenu
	End Function

	Private Sub LoadNCProgram()
		' The lock is released either by the path overload once loading ends or here when the
		' dialog is cancelled.
		Call PowerMILLFun.LockGraphics(True)
		Dim frmOpen As New frmGetFileOpen(GlobalVariables.oAppConfig.LibraryOfNCPrograms, "*.Robnc", True, Nothing)
		If frmOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			Dim SelectedPath As String = frmOpen.FileName
			Call LoadNCProgram(SelectedPath)
		Else
			Call PowerMILLFun.LockGraphics(False)
		End If
	End Sub

	Private Sub ChkCreateProgramInSubFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
		Handles ChkCreateProgramInSubFolder.CheckedChanged
		' While the plugin is loading, the checkbox is only being initialised, so the setting is
		' not written back to the configuration.
		If GlobalVariables.IsPluginloading = False Then
			GlobalVariables.oAppConfig.OutputInSubDirectory = ChkCreateProgramInSubFolder.Checked
		End If
		' Deleting the output directory is offered only when output goes to a subfolder.
		ChkDeleteOutputDirBeforeWriting.Enabled = ChkCreateProgramInSubFolder.Checked
	End Sub

	Private Sub ButCheckLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
		Handles ButCheckLinks.Click

	End Sub

	''' <summary>
	''' Finds the point at a global index across the active NC program's toolpaths. The index is
	''' taken as the concatenation of each toolpath's before-transition, PowerMill and
	''' after-transition points. Time accumulates the last point time of every skipped toolpath
	''' plus, for PowerMill points, the point's own time. Example: toolpath A has 10 points; B has 2
	''' before, 5 main and 3 after. Index 13 passes A (time = A.LastPoint.Time, start = 10), then
	''' falls in B at local index 3, which is main point 1, so Time = A.LastPoint.Time + that
	''' point's Time.
	''' </summary>
	Friend Function GetNCPoint(ByVal PointIndex As Integer) As NCPointData
		Dim myResult As NCPointData
		myResult.Index = PointIndex
		Dim PointCumulate As Integer = 0
		' Global index of the first point of the toolpath currently examined.
		Dim PointCumulateWhileExitLoop As Integer = 0
		myResult.Time = 0
		Try
			For index As Integer = 0 To PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count - 1
				myResult.Toolpath = PowerMILLProject.PRI_ActiveNCProgramToolPathList(index)
				Dim NumberOfPoint As Integer = myResult.Toolpath.GetNumberOfPoints(True)
				PointCumulate += NumberOfPoint
				If PointIndex < PointCumulate Then
					Dim LoopIndex As Integer = PointIndex - PointCumulateWhileExitLoop
					If LoopIndex < myResult.Toolpath.TransitionPointsBefore.Count Then
						Dim PointIndex_B As Integer = LoopIndex
						myResult.Point = myResult.Toolpath.TransitionPointsBefore.Points(PointIndex_B)
						' Transition points report a Time of 0 rather than the accumulated time.
						myResult.Time = 0
						Return myResult
					ElseIf LoopIndex < myResult.Toolpath.TransitionPointsBefore.Count + myResult.Toolpath.PowerMILLPointList.Count Then
						Dim PointIndex_M As Integer = LoopIndex - myResult.Toolpath.TransitionPointsBefore.Count
						myResult.Point = myResult.Toolpath.PowerMILLPointList.Points(PointIndex_M)
						myResult.Time += myResult.Toolpath.PowerMILLPointList.Points(PointIndex_M).Time
						Return myResult
					Else
						Dim PointIndex_A As Integer = LoopIndex - myResult.Toolpath.TransitionPointsBefore.Count - myResult.Toolpath.PowerMILLPointList.Count
						myResult.Point = myResult.Toolpath.TransitionPointsAfter.Points(PointIndex_A)
						myResult.Time = 0
						Return myResult
					End If
				Else
					myResult.Time += myResult.Toolpath.LastPoint.Time
					PointCumulateWhileExitLoop = PointCumulate
				End If
			Next
			' An index past the last toolpath, or any exception, returns no toolpath, no point and
			' a Time of 0; Index still holds the requested value.
			myResult.Toolpath = Nothing
			myResult.Point = Nothing
			myResult.Time = 0
			Return myResult
		Catch ex As Exception
			myResult.Toolpath = Nothing
			myResult.Point = Nothing
			myResult.Time = 0
			Return myResult
		End Try
	End Function

#End Region


#Region "NC Entities"

	Private Sub MenuAddAllSimulations_Click(sender As Object, e As EventArgs) Handles MenuAddAllSimulations.Click
		Try
			' Refresh is suspended while every library toolpath simulation is appended; the
			' Finally turns it back on even if an addition throws.
			PowerMillRobot.AutoRefreshNCProgram = False
			Dim ListSimulation As List(Of String) = GetListOfNCEntityAvailableInLibrary(ncEntityContainer.enumNcEntityType.Toolpath)
			For Each SimulationName As String In ListSimulation
				AddNCToolpathNameToNCProgram(SimulationName)
			Next
		Catch ex As Exception
			MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			PowerMillRobot.AutoRefreshNCProgram = True
		End Try
	End Sub

#Region "Context Strip Menu"

	Private Sub LoadNCEntityContextMenuStrip()
		' NC command entries are hidden for CNC output.
		If GlobalVariables.Robot.PostProcessor.OutputType = OutputType.CNC Then
			MenuAddNCCommand.Visible = False
		Else
			MenuAddNCCommand.Visible = True
		End If

		' The menu is rebuilt at each opening: the first three (or two) items are kept and the
		' entries added by the previous opening are removed.
		While MenuAddNCTransition.DropDownItems.Count <> 3
			MenuAddNCTransition.DropDownItems.RemoveAt(MenuAddNCTransition.DropDownItems.Count - 1)
		End While
		' Remove All Toolpath
		While MenuAddNCToolpath.DropDownItems.Count <> 3
			MenuAddNCToolpath.DropDownItems.RemoveAt(MenuAddNCToolpath.DropDownItems.Count - 1)
		End While

		While MenuAllSimulationFiles.DropDownItems.Count <> 2
			MenuAllSimulationFiles.DropDownItems.RemoveAt(MenuAllSimulationFiles.DropDownItems.Count - 1)
		End While


		MenuAddNCHome.Enabled = GlobalVariables.Robot.PostProcessor.HomeEnabled
		MenuAddNCCommand.Enabled = GlobalVariables.Robot.PostProcessor.IsUserDefinedActionEnabled

		' The library and toolpath entries are added only when a PowerMill project exists.
		If PowerMILLProjectExists(True) = True Then
			Dim ListSimulation As List(Of String) = GetListOfNCEntityAvailableInLibrary(ncEntityContainer.enumNcEntityType.Toolpath)
			For Each SimulationName As String In ListSimulation
				Dim mySubMenu As New ToolStripMenuItem
				mySubMenu.Name = "MenuNCToolpath" & SimulationName
				mySubMenu.Text = SimulationName
				mySubMenu.Image = MenuAddNCToolpath.Image
				AddHandler mySubMenu.Click, AddressOf MenuAddNCToolpathDirect_Click
				MenuAllSimulationFiles.DropDownItems.Add(mySubMenu)
			Next
			If ListSimulation.Count > 0 Then
				MenuAllSimulationFiles.Enabled = True
			Else
				MenuAllSimulationFiles.Enabled = False
			End If

			' Groups simulations under each PowerMill toolpath mapped to them. A simulation is
			' offered only if it is not already in the NC program and its .RobSim file exists, and
			' a toolpath submenu is added only when it has at least one such entry.
			Dim ListToolpath As List(Of String) = GlobalVariables.Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Toolpath)
			For Each ToolpathName As String In ListToolpath
				Dim ListSimulation_With_Same_Toolpath As List(Of String) = GlobalVariables.oPRIProject.ToolpathSimulationMap.GetToolpathSimulationList(ToolpathName)
				If ListSimulation_With_Same_Toolpath.Count >= 1 Then
					Dim mySubMenu As New ToolStripMenuItem
					mySubMenu.Name = "MenuNCToolpath_" & ToolpathName
					mySubMenu.Text = ToolpathName
					mySubMenu.Image = My.Resources.resIcon.Toolpath24_1
					For Each SimulationName As String In ListSimulation_With_Same_Toolpath
						If ToolpathExistsInNCProgram(SimulationName) = False Then
							Dim mySubMenu2 As New ToolStripMenuItem
							mySubMenu2.Name = "MenuNCToolpathSimulation_" & SimulationName
							mySubMenu2.Text = SimulationName
							mySubMenu2.Image = MenuAddNCToolpath.Image
							AddHandler mySubMenu2.Click, AddressOf MenuAddNCToolpath_Click
							If IO.File.Exists(IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, SimulationName & ".RobSim")) Then
								mySubMenu.DropDownItems.Add(mySubMenu2)
							End If
						End If
					Next
					If mySubMenu.DropDownItems.Count > 0 Then
						MenuAddNCToolpath.DropDownItems.Add(mySubMenu)
					End If
				End If
			Next


			' Active Toolpath Simulation
			MenuActiveToolpathSimulation.Enabled = False
			' The shortcut for the active toolpath is enabled only when there is an active
			' toolpath, it is not already in the program and its simulation file exists.
			If PowerMILLProject.ActiveToolpathName <> "" Then
				If ToolpathExistsInNCProgram(PowerMILLProject.ActiveToolpathName) = False Then
					If IO.File.Exists(Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, PowerMILLProject.ActiveToolpathName & ".RobSim")) Then
						MenuActiveToolpathSimulation.Enabled = True
					End If
				End If
			End If

			Dim ListSimulationTransitions As List(Of String) = GetListOfNCEntityAvailableInLibrary(ncEntityContainer.enumNcEntityType.Transition)
			For Each SimulationName As String In ListSimulationTransitions
				Dim mySubMenu As New ToolStripMenuItem
				mySubMenu.Name = "MenuNCTransition" & SimulationName
				mySubMenu.Text = SimulationName
				mySubMenu.Image = MenuAddNCTransition.Image
				AddHandler mySubMenu.Click, AddressOf MenuAddNCTransition_Click
				MenuAddNCTransition.DropDownItems.Add(mySubMenu)
			Next
		End If
	End Sub

	Private Sub MenuAddNCEntity_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MenuAddNCEntity.Opening
		Call LoadNCEntityContextMenuStrip()
	End Sub

	Private Sub MenuAddNewNCTransition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAddNewNCTransition.Click
		DisplayTeachAndLearn()
	End Sub

	Private Sub MenuAddNCToolpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' The item text is the simulation name, which is combined with the simulation library and
		' the .RobSim extension.
		Dim SimulationName As String = CType(sender, ToolStripMenuItem).Text.Replace("MenuNCToolpathSimulation_", "")
		Dim FilePath As String = IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, SimulationName & ".RobSim")
		If IO.File.Exists(FilePath) Then
			Dim myToolpath As ncToolpath = New ncToolpath(ncEntityContainer.enumNcEntityType.Toolpath, FilePath)
			FlowLayoutPanelNC.Controls.Add(myToolpath)
		Else
			MessageBox.Show(FilePath & " do not exists", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	Private Sub AddNCToolpathNameToNCProgram(ByVal SimulationName As String)
		Dim SimulationPath As String = IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, SimulationName & ".RobSim")
		AddNCToolpathPathToNCProgram(SimulationPath)
	End Sub

	Private Sub AddNCToolpathPathToNCProgram(ByVal SimulationPath As String)
		If IO.File.Exists(SimulationPath) Then
			Dim myToolpath As ncToolpath = New ncToolpath(ncEntityContainer.enumNcEntityType.Toolpath, SimulationPath)
			FlowLayoutPanelNC.Controls.Add(myToolpath)
		Else
			MessageBox.Show(SimulationPath & " do not exists", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	Private Sub MenuAddNCToolpathDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' In the flat list, the item text is the simulation name itself.
		Dim SimulationName As String = CType(sender, ToolStripMenuItem).Text
		AddNCToolpathNameToNCProgram(SimulationName)
	End Sub

	Private Sub MenuActiveToolpathSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuActiveToolpathSimulation.Click
		Dim SimulationPath As String = IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, PowerMILLProject.ActiveToolpathName & ".RobSim")
		If IO.File.Exists(SimulationPath) Then
			Dim myToolpath As ncToolpath = New ncToolpath(ncEntityContainer.enumNcEntityType.Toolpath, SimulationPath)
			FlowLayoutPanelNC.Controls.Add(myToolpath)
		Else
			MessageBox.Show(SimulationPath & " do not exists", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub

	Private Sub MenuAddNCTransition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim SimulationName As String = CType(sender, ToolStripMenuItem).Text

		Dim SimulationPath As String = IO.Path.Combine(GlobalVariables.oAppConfig.LibraryOfTransitions, SimulationName & ".RobSim")
		If IO.File.Exists(SimulationPath) Then
			Dim myTransition As ncToolpath = New ncToolpath(ncEntityContainer.enumNcEntityType.Transition, SimulationPath)
			FlowLayoutPanelNC.Controls.Add(myTransition)
		Else
			MessageBox.Show(SimulationPath & " do not exists", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	''' <summary>
	''' An empty message always clears and hides the warning, whatever DisplayIt is. Otherwise the
	''' message is logged to the debug window with an "ERROR: " prefix, and the panel is shown only
	''' when DisplayIt is True.
	''' </summary>
	Public Sub DisplayWarning(ByVal DisplayIt As Boolean, Optional ByVal Message As String = "")
		If Message = "" Then
			GlobalVariables.oPRIPost.LabWarning.Text = ""
			PnlWarning.Visible = False
		Else
			GlobalVariables.oDEBUG.AddMessage("ERROR: " & Message, frmDEBUG.EnumDebugType.IsOther, Nothing)
			GlobalVariables.oPRIPost.LabWarning.Text = Message
			PnlWarning.Visible = DisplayIt
		End If
	End Sub


#End Region

#End Region

End Class
