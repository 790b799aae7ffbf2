Partial Friend Class usrPRIPost
    Inherits System.Windows.Forms.UserControl

#Region "Global usrPRIPost"

    ''' <summary>
    ''' Refreshes the list of output workplanes or fixture offsets.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshOutputWorkplaneList()

        ' No robot
        If GlobalVariables.Robot Is Nothing Then Exit Sub

        ' Keep the current selection
        Dim SelectedIdx As Integer = CboOrigin.SelectedIndex
        ' A missing selection becomes 0, so the refilled list selects its first item. Only the
        ' SingleFixtureOffset case restores this index.
        If SelectedIdx < 0 Then SelectedIdx = 0

        ' The part origin is used as output workplane
        If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane Then
            ' With the part origin as output workplane, the box mirrors the robot cell origin and
            ' is locked, and the fixture-offset database button is disabled.
            PowerMILLProject.UpdateComboBox(CboOrigin, GlobalVariables.Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Workplane), True)
            CboOrigin.Text = GlobalVariables.oRobotCell.CboRobotOrigin.Text
            CboOrigin.Enabled = False
            ButDisplayFixtureOffsetDatabase.Enabled = False
            Exit Sub
        End If

        ' Every path below re-enables the database button, including the one with no project.
        ButDisplayFixtureOffsetDatabase.Enabled = True

        ' No project
        If GlobalVariables.oPRIProject Is Nothing Then
            CboOrigin.Items.Clear()
            CboOrigin.Enabled = True
            Exit Sub
        End If

        Select Case GlobalVariables.oPRIProject.FixtureOffsets.Type

            Case Enums.FixtureOffsetType.PowerMILLWorkplane
                CboOrigin.Enabled = True
                PowerMILLProject.UpdateComboBox(CboOrigin, GlobalVariables.Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Workplane), True)

            Case Enums.FixtureOffsetType.SingleFixtureOffset
                CboOrigin.Items.Clear()
                CboOrigin.Enabled = True
                ' Offsets are numbered from 1, so combo item 0 is offset 1. Each item reads
                ' "number - workplane", with the translated Manual marker appended for manual
                ' offsets, e.g. "3 - WP1 (Manual)".
                For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfFixtureOffsetsInDatabase
                    Dim ManualText As String = ""
                    If GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(i).Type = Enums.ManualAutoType.Manual Then
                        ManualText = " (" & Translations.Translate("Manual") & ")"
                    End If
                    If GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(i).Workplane.Trim() = "" Then
                        ' An offset with a blank workplane still shows its number, with padding in
                        ' place of the name.
                        CboOrigin.Items.Add(CStr(GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(i).Number) & " -        " & ManualText)
                    Else
                        CboOrigin.Items.Add(CStr(GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(i).Number) & " - " & GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(i).Workplane & ManualText)
                    End If
                Next
                ' An index past the end of the refilled list throws, and the first item is
                ' selected instead.
                Try
                    CboOrigin.SelectedIndex = SelectedIdx
                Catch ex As Exception
                    CboOrigin.SelectedIndex = 0
                End Try

            Case Enums.FixtureOffsetType.MultipleFixtureOffset
                CboOrigin.Items.Clear()
                ' Several offsets are in use, so no single one is chosen here, and the box is
                ' emptied and disabled.
                CboOrigin.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' Cleans the PRI form by clearing the NC program, parameters, workplane list, etc.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearForm()
        CleanNCProgram(True)
        SetProgramNameFontDisabled()
        CboOrigin.Items.Clear()
        ListParameters.Items.Clear()
        RemoveAllControlsFromFlowLayoutPanelNC()
    End Sub

#End Region

#Region "FlowLayoutPanelNC"

    ''' <summary>
    ''' Handles the ControlAdded event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FlowLayoutPanelNC_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles FlowLayoutPanelNC.ControlAdded
        oReplayToolBarContainer.ShowReplayToolbarNC()
        ' Panel1 of SplitContainerItems is collapsed whenever the NC panel holds entries and shown
        ' again when the panel is empty.
        If FlowLayoutPanelNC.Controls.Count > 0 Then
            SplitContainerItems.Panel1Collapsed = True
        Else
            SplitContainerItems.Panel1Collapsed = False
        End If
        FlowLayoutPanelNC.Refresh()
        ' Called directly so the new entry gets the panel width at once.
        FlowLayoutPanelNC_Resize(sender, e)
        UpdateNCProgram(True, True)
        If (FlowLayoutPanelNC.Controls.Count > 0) Then PowerMILLProject.NcProgramHasChanged = True
    End Sub

    ''' <summary>
    ''' Handles the ControlRemoved event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FlowLayoutPanelNC_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles FlowLayoutPanelNC.ControlRemoved
        ' Skipped while IsCleaningFlowLayoutNC is set, so removing many entries does not
        ' recalculate the program once per entry.
        If Me.IsCleaningFlowLayoutNC Then Exit Sub
        If FlowLayoutPanelNC.Controls.Count > 0 Then
            SplitContainerItems.Panel1Collapsed = True
        Else
            SplitContainerItems.Panel1Collapsed = False
        End If
        FlowLayoutPanelNC_Resize(sender, e)
        UpdateNCProgram(True, True)
        ' NcProgramHasChanged is set only while entries remain, so emptying the panel does not set
        ' it.
        If (FlowLayoutPanelNC.Controls.Count > 0) Then PowerMILLProject.NcProgramHasChanged = True
        oReplayToolBarContainer.ShowReplayToolbarNC()
    End Sub

    ''' <summary>
    ''' Update the NC program by reloading the RobSim files, or tool changes for example.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateNCProgram(ByVal ReloadRobSimFiles As Boolean, ByVal RefreshNCProgramReplayToolbarDisplay As Boolean)

        Dim ncpath As ncToolpath

        ' Don't worry, do something.
        If IsRobotLoading OrElse IsUpdatingNCInformations Then Exit Sub

        ' Turned off
        If Not PowerMillRobot.AutoRefreshNCProgram Then Exit Sub

        ' Calls made while the robot loads, while this method is already assigning tools, or while
        ' AutoRefreshNCProgram is off return at once. They are skipped, not queued.
        oDEBUG.AddMessage("=====> UpdateNCInformations starts", frmDEBUG.EnumDebugType.IsOther, Nothing)

        ' The panel and the write button are disabled and repainted at once, so no drag or write
        ' can start while the list is recalculated on the UI thread.
        FlowLayoutPanelNC.Enabled = False
        FlowLayoutPanelNC.Refresh()
        ButNCProgramWrite.Enabled = False ' Disable the NCProgramWrite button
        ButNCProgramWrite.Refresh()

        PowerMILLFun.LockGraphics(True)

        ' We are updating
        IsUpdatingNCInformations = True

        ' The list is rebuilt from the panel first, so tool assignment works on the current
        ' on-screen order.
        Refresh_PRI_ActiveNCProgramToolPathList() ' Update the list

        ' Update
        SetToolChangeWithTransitions()
        For Each ncpath In PRI_ActiveNCProgramToolPathList
            ncpath.SetFileSplittedIcon()
            ncpath.RefreshToolIcon()
        Next

        ' No more updating
        IsUpdatingNCInformations = False

        ' Do the calculations
        NCProgramSimulation.CalculateNCProgramTransitions(ReloadRobSimFiles, RefreshNCProgramReplayToolbarDisplay)

        ' IsUpdatingNCInformations is already false while CalculateNCProgramTransitions runs, so
        ' it does not block UpdateNCProgram calls made from there. Graphics stay locked until this
        ' line.
        PowerMILLFun.LockGraphics(False)

        ' Let's finish
        If PRI_ActiveNCProgramToolPathList.Count > 0 Then
            ' Only a Toolpath entry enables writing. A program made only of transitions or Home
            ' entries leaves the button disabled.
            For Each ncpath In PRI_ActiveNCProgramToolPathList
                If ncpath.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                    ButNCProgramWrite.Enabled = True ' We can write the NC program if there is at least one toolpath
                    Exit For
                End If
            Next
        End If

        oReplayToolBarNC.InitialiseNCProgramTools(True)
        FlowLayoutPanelNC.Enabled = True

        oDEBUG.AddMessage("=====> UpdateNCInformations finished!", frmDEBUG.EnumDebugType.IsOther, Nothing)

    End Sub

    ''' <summary>
    ''' We set the tool change with transitions.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolChangeWithTransitions()

        ' The only method from the several updated
        SetToolNumberWithTransitionsPRI2017()

    End Sub

    ''' <summary>
    ''' Set the tool change and transition for post processor version 2017.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetToolNumberWithTransitionsPRI2017()

        ' Find the first one to adjust later on
        Dim toolnumber As Integer = -1
        Dim toolSpeed As Double = -1
        Dim ParentToolpath As ncToolpath = Nothing
        ' Transitions and Home entries get their tool number, spindle speed and parent toolpath
        ' from the toolpaths around them, and other entry types are left as they are. A missing or
        ' empty list changes nothing and also skips the tool-change icons.
        If PRI_ActiveNCProgramToolPathList Is Nothing Then Exit Sub
        If PRI_ActiveNCProgramToolPathList.Count = 0 Then Exit Sub

        For i As Integer = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                toolnumber = PRI_ActiveNCProgramToolPathList(i).ToolNumber
                toolSpeed = PRI_ActiveNCProgramToolPathList(i).SpindleSpeed
                ParentToolpath = PRI_ActiveNCProgramToolPathList(i)
                Exit For
            End If
        Next

        ' We won't care of transitions before the first toolpath beginning
        For i As Integer = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            ' Entries ahead of the first toolpath take the first toolpath's tool. With no toolpath
            ' in the list, this loop runs to the end and gives every transition and Home entry
            ' tool -1, speed -1 and no parent.
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then Exit For
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Transition Or _
               PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then
                PRI_ActiveNCProgramToolPathList(i).ToolNumber = toolnumber
                PRI_ActiveNCProgramToolPathList(i).SpindleSpeed = toolSpeed
                PRI_ActiveNCProgramToolPathList(i).IsToolTransitionShifted = False
                PRI_ActiveNCProgramToolPathList(i).ParentNCToolpath = ParentToolpath
            End If
        Next

        ' We need to increase the depth of the 1 for the last one (from bottom) - check the tool change in the other way
        Dim ToolNumber2 As Integer = -1
        Dim SpindleSpeed As Double = -1
        Dim ParentToolPath2 As ncToolpath = Nothing
        ' Entries after the last toolpath take the last toolpath's tool, found by scanning from
        ' the end.
        For i As Integer = PRI_ActiveNCProgramToolPathList.Count - 1 To 0 Step -1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                ToolNumber2 = PRI_ActiveNCProgramToolPathList(i).ToolNumber
                SpindleSpeed = PRI_ActiveNCProgramToolPathList(i).SpindleSpeed
                ParentToolPath2 = PRI_ActiveNCProgramToolPathList(i)
                Exit For
            End If
        Next

        ' Update transitions
        For i As Integer = PRI_ActiveNCProgramToolPathList.Count - 1 To 0 Step -1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then Exit For
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Transition Or _
                PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then
                PRI_ActiveNCProgramToolPathList(i).ToolNumber = ToolNumber2
                PRI_ActiveNCProgramToolPathList(i).SpindleSpeed = SpindleSpeed
                PRI_ActiveNCProgramToolPathList(i).IsToolTransitionShifted = False
                PRI_ActiveNCProgramToolPathList(i).ParentNCToolpath = ParentToolPath2
            End If
        Next

        ' Find where transitions need to be changed - check in both ways to find transitions with no toolpath in between
        Dim IndexToolChange1 As Integer = -1
        Dim IndexToolChange2 As Integer = -1
        ' Each toolpath is paired only with the next toolpath in the list, and only the entries
        ' between those two are reassigned. Example: toolpath with tool 1, BEFOREToolChange
        ' transition, AFTERToolChange transition, toolpath with tool 2 gives the transitions tools
        ' 1 and 2, both marked shifted. With tool 1 on both toolpaths, every transition or Home
        ' between them gets tool 1 and is not marked shifted.
        For IndexToolpath1 As Integer = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            If PRI_ActiveNCProgramToolPathList(IndexToolpath1).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                ' Get the index of the first one
                IndexToolChange1 = IndexToolpath1

                ' Find where is the next different tool
                For IndexToolpath2 As Integer = IndexToolpath1 + 1 To PRI_ActiveNCProgramToolPathList.Count - 1

                    If PRI_ActiveNCProgramToolPathList(IndexToolpath2).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                        ' Get the index of the second one
                        IndexToolChange2 = IndexToolpath2

                        ' We have the same tool number (at first for now)
                        If PRI_ActiveNCProgramToolPathList(IndexToolChange1).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange2).ToolNumber Then

                            ' Set each transition too to the tool number of IndexToolChange1
                            For IndexTransition As Integer = IndexToolChange1 + 1 To IndexToolChange2 - 1

                                If (PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Transition) Or _
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then

                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange1).ToolNumber
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).SpindleSpeed = PRI_ActiveNCProgramToolPathList(IndexToolChange1).SpindleSpeed
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ParentNCToolpath = PRI_ActiveNCProgramToolPathList(IndexToolChange1)
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).IsToolTransitionShifted = False

                                End If

                            Next

                            ' Get out of this quest!
                            Exit For

                        End If

                        ' Modify each transitions in between
                        For IndexTransition As Integer = IndexToolChange1 + 1 To IndexToolChange2 - 1

                            If (PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Transition) Or _
                                PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then

                                PRI_ActiveNCProgramToolPathList(IndexTransition).IsToolTransitionShifted = True

                                ' Across a tool change, a BEFOREToolChange transition keeps the
                                ' outgoing tool, spindle speed and parent toolpath. An
                                ' AFTERToolChange transition takes the incoming ones.
                                If PRI_ActiveNCProgramToolPathList(IndexTransition).TransitionPosition = ncToolpath.enumTransitionPosition.BEFOREToolChange Then

                                    ' Set the tool number
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange1).ToolNumber
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).SpindleSpeed = PRI_ActiveNCProgramToolPathList(IndexToolChange1).SpindleSpeed
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ParentNCToolpath = PRI_ActiveNCProgramToolPathList(IndexToolChange1)

                                ElseIf PRI_ActiveNCProgramToolPathList(IndexTransition).TransitionPosition = ncToolpath.enumTransitionPosition.AFTERToolChange Then

                                    ' Set the tool number
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange2).ToolNumber
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).SpindleSpeed = PRI_ActiveNCProgramToolPathList(IndexToolChange2).SpindleSpeed
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ParentNCToolpath = PRI_ActiveNCProgramToolPathList(IndexToolChange2)

                                Else
                                    ' Any other position stops the whole update with an exception,
                                    ' so a new enumTransitionPosition member needs its own branch
                                    ' here.
                                    Throw New Exception("SetToolNumberWithTransitionsPRI2017 -> '" & PRI_ActiveNCProgramToolPathList(IndexTransition).TransitionPosition.ToString & "' case not supported!")
                                End If

                            End If

                        Next

                        ' Get out of this quest!
                        Exit For

                    End If

                Next

            End If

        Next

        ' Update the tool change icons
        SetToolChangeIcons()

    End Sub

    ''' <summary>
    ''' Set the tool change and transition for post processor version 2015R2.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetToolNumberWithTransitionsPRI2015R2()

        ' Find the first one to adjust later on
        Dim toolnumber As Integer = -1
        ' Same rules as SetToolNumberWithTransitionsPRI2017, and only the exception text differs.
        ' SetToolChangeWithTransitions calls only the 2017 method.
        Dim toolSpeed As Double = -1
        Dim ParentToolpath As ncToolpath = Nothing
        If PRI_ActiveNCProgramToolPathList Is Nothing Then Exit Sub
        If PRI_ActiveNCProgramToolPathList.Count = 0 Then Exit Sub

        For i As Integer = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                toolnumber = PRI_ActiveNCProgramToolPathList(i).ToolNumber
                toolSpeed = PRI_ActiveNCProgramToolPathList(i).SpindleSpeed
                ParentToolpath = PRI_ActiveNCProgramToolPathList(i)
                Exit For
            End If
        Next

        ' We won't care of transitions before the first toolpath beginning
        For i As Integer = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then Exit For
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Transition Or _
               PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then
                PRI_ActiveNCProgramToolPathList(i).ToolNumber = toolnumber
                PRI_ActiveNCProgramToolPathList(i).SpindleSpeed = toolSpeed
                PRI_ActiveNCProgramToolPathList(i).IsToolTransitionShifted = False
                PRI_ActiveNCProgramToolPathList(i).ParentNCToolpath = ParentToolpath
            End If
        Next

        ' We need to increase the depth of the 1 for the last one (from bottom) - check the tool change in the other way
        Dim ToolNumber2 As Integer = -1
        Dim SpindleSpeed As Double = -1
        Dim ParentToolPath2 As ncToolpath = Nothing
        For i As Integer = PRI_ActiveNCProgramToolPathList.Count - 1 To 0 Step -1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                ToolNumber2 = PRI_ActiveNCProgramToolPathList(i).ToolNumber
                SpindleSpeed = PRI_ActiveNCProgramToolPathList(i).SpindleSpeed
                ParentToolPath2 = PRI_ActiveNCProgramToolPathList(i)
                Exit For
            End If
        Next

        ' Update transitions
        For i As Integer = PRI_ActiveNCProgramToolPathList.Count - 1 To 0 Step -1
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then Exit For
            If PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Transition Or _
                PRI_ActiveNCProgramToolPathList(i).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then
                PRI_ActiveNCProgramToolPathList(i).ToolNumber = ToolNumber2
                PRI_ActiveNCProgramToolPathList(i).SpindleSpeed = SpindleSpeed
                PRI_ActiveNCProgramToolPathList(i).IsToolTransitionShifted = False
                PRI_ActiveNCProgramToolPathList(i).ParentNCToolpath = ParentToolPath2
            End If
        Next

        ' Find where transitions need to be changed - check in both ways to find transitions with no toolpath in between
        Dim IndexToolChange1 As Integer = -1
        Dim IndexToolChange2 As Integer = -1
        For IndexToolpath1 As Integer = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            If PRI_ActiveNCProgramToolPathList(IndexToolpath1).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                ' Get the index of the first one
                IndexToolChange1 = IndexToolpath1

                ' Find where is the next different tool
                For IndexToolpath2 As Integer = IndexToolpath1 + 1 To PRI_ActiveNCProgramToolPathList.Count - 1

                    If PRI_ActiveNCProgramToolPathList(IndexToolpath2).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                        ' Get the index of the second one
                        IndexToolChange2 = IndexToolpath2

                        ' We have the same tool number (at first for now)
                        If PRI_ActiveNCProgramToolPathList(IndexToolChange1).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange2).ToolNumber Then

                            ' Set each transition too to the tool number of IndexToolChange1
                            For IndexTransition As Integer = IndexToolChange1 + 1 To IndexToolChange2 - 1

                                If (PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Transition) Or _
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then

                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange1).ToolNumber
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).SpindleSpeed = PRI_ActiveNCProgramToolPathList(IndexToolChange1).SpindleSpeed
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ParentNCToolpath = PRI_ActiveNCProgramToolPathList(IndexToolChange1)
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).IsToolTransitionShifted = False

                                End If

                            Next

                            ' Get out of this quest!
                            Exit For

                        End If

                        ' Modify each transitions in between
                        For IndexTransition As Integer = IndexToolChange1 + 1 To IndexToolChange2 - 1

                            If (PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Transition) Or _
                                PRI_ActiveNCProgramToolPathList(IndexTransition).ToolpathType = ncEntityContainer.enumNcEntityType.Home Then

                                PRI_ActiveNCProgramToolPathList(IndexTransition).IsToolTransitionShifted = True

                                If PRI_ActiveNCProgramToolPathList(IndexTransition).TransitionPosition = ncToolpath.enumTransitionPosition.BEFOREToolChange Then

                                    ' Set the tool number
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange1).ToolNumber
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).SpindleSpeed = PRI_ActiveNCProgramToolPathList(IndexToolChange1).SpindleSpeed
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ParentNCToolpath = PRI_ActiveNCProgramToolPathList(IndexToolChange1)

                                ElseIf PRI_ActiveNCProgramToolPathList(IndexTransition).TransitionPosition = ncToolpath.enumTransitionPosition.AFTERToolChange Then

                                    ' Set the tool number
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ToolNumber = PRI_ActiveNCProgramToolPathList(IndexToolChange2).ToolNumber
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).SpindleSpeed = PRI_ActiveNCProgramToolPathList(IndexToolChange2).SpindleSpeed
                                    PRI_ActiveNCProgramToolPathList(IndexTransition).ParentNCToolpath = PRI_ActiveNCProgramToolPathList(IndexToolChange2)

                                Else
                                    Throw New Exception("SetToolNumberWithTransitionsPRI2015R2 -> '" & PRI_ActiveNCProgramToolPathList(IndexTransition).TransitionPosition.ToString & "' case not supported!")
                                End If

                            End If

                        Next

                        ' Get out of this quest!
                        Exit For

                    End If

                Next

            End If

        Next

        ' Update the tool change icons
        SetToolChangeIcons()

    End Sub

    ''' <summary>
    ''' This will change the positions of the toolchange according to transitions position.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolChangeIcons()

        If PRI_ActiveNCProgramToolPathList Is Nothing Then Exit Sub
        If PRI_ActiveNCProgramToolPathList.Count = 0 Then Exit Sub
        Dim i As Integer
        Dim j As Integer

        ' Set the first one
        Dim idxnext As Integer = -1
        ' The first Toolpath, Transition or Home entry always gets the tool-change icon, whatever
        ' its tool number.
        For j = 0 To PRI_ActiveNCProgramToolPathList.Count - 1
            If (PRI_ActiveNCProgramToolPathList.Item(j).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath) OrElse _
                (PRI_ActiveNCProgramToolPathList.Item(j).ToolpathType = ncEntityContainer.enumNcEntityType.Transition) OrElse _
                (PRI_ActiveNCProgramToolPathList.Item(j).ToolpathType = ncEntityContainer.enumNcEntityType.Home) Then
                PRI_ActiveNCProgramToolPathList.Item(j).SetToolChangeIcon(True)
                idxnext = j
                Exit For
            End If
        Next

        ' Simulation => add the toolchange when the tool change. Cannot add just at the start of transitions because of home
        Dim toolLastUsed As Integer = -1

        ' Later entries show the icon only where the tool number differs from the previous
        ' Toolpath, Transition or Home entry. Example: tools 1, 1, 2, 2, 1 put icons on the first,
        ' third and fifth entries. An AFTERToolChange transition already carries the new tool, so
        ' the icon lands on that transition rather than on the following toolpath.
        If idxnext < 0 Then Exit Sub
        toolLastUsed = PRI_ActiveNCProgramToolPathList.Item(idxnext).ToolNumber

        For i = idxnext + 1 To PRI_ActiveNCProgramToolPathList.Count - 1
            If (PRI_ActiveNCProgramToolPathList.Item(i).ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath) OrElse _
                (PRI_ActiveNCProgramToolPathList.Item(i).ToolpathType = ncEntityContainer.enumNcEntityType.Transition) OrElse _
                (PRI_ActiveNCProgramToolPathList.Item(i).ToolpathType = ncEntityContainer.enumNcEntityType.Home) Then
                If PRI_ActiveNCProgramToolPathList.Item(i).ToolNumber = toolLastUsed Then
                    PRI_ActiveNCProgramToolPathList.Item(i).SetToolChangeIcon(False)
                Else
                    PRI_ActiveNCProgramToolPathList.Item(i).SetToolChangeIcon(True)
                    toolLastUsed = PRI_ActiveNCProgramToolPathList.Item(i).ToolNumber
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Get the next toolpath ncEntity from current index.
    ''' </summary>
    ''' <param name="CurrentIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNextNcToolpath(ByVal CurrentIndex As Integer) As ncToolpath

        If PRI_ActiveNCProgramToolPathList Is Nothing Then Return Nothing

        ' Returns the first Toolpath after CurrentIndex, skipping transitions and Home entries.
        ' Returns Nothing when none follows or when reading an entry fails.
        For j As Integer = CurrentIndex + 1 To PRI_ActiveNCProgramToolPathList.Count - 1

            Try

                ' Get the ncentity
                Dim ncentity As ncToolpath = PRI_ActiveNCProgramToolPathList(j)

                ' Return that if it is a toolpath
                If ncentity.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                    Return ncentity
                End If

            Catch ex As Exception
                Return Nothing
            End Try

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Get the previous toolpath ncEntity from the current index.
    ''' </summary>
    ''' <param name="CurrentIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPreviousNcToolpath(ByVal CurrentIndex As Integer) As ncToolpath

        If PRI_ActiveNCProgramToolPathList Is Nothing Then Return Nothing

        ' Same search as GetNextNcToolpath, run backwards from CurrentIndex.
        For j As Integer = CurrentIndex - 1 To 0 Step -1

            Try

                ' Get the ncentity
                Dim ncentity As ncToolpath = PRI_ActiveNCProgramToolPathList(j)

                ' Return that if it is a toolpath
                If ncentity.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                    Return ncentity
                End If

            Catch ex As Exception
                Return Nothing
            End Try

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Get the next NCEntity index. No type is specified, a search will occurs to know the type.
    ''' </summary>
    ''' <param name="CurrentIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNextNcToolpathIndex(ByVal CurrentIndex As Integer) As Integer

        ' From the current ncentity index in the numerated array, get the next ncentity, and return the index we should use.

        For j As Integer = CurrentIndex + 1 To PRI_ActiveNCProgramToolPathList.Count - 1

            Dim ncentity As ncToolpath = PRI_ActiveNCProgramToolPathList(j)
            If ncentity.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then
                Return j
            End If

        Next

        ' -1 means no Toolpath follows CurrentIndex.
        Return -1

    End Function

    ''' <summary>
    ''' We resize the ncentities if a vertical scroll is visible
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FlowLayoutPanelNC_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlowLayoutPanelNC.Resize

        ' Some element doesn't scroll correctly otherwise
        FlowLayoutPanelNC.HorizontalScroll.Enabled = False
        FlowLayoutPanelNC.HorizontalScroll.Visible = False

        ' Make room for the scrollbar 
        Dim additionalSpace As Integer = 6
        ' Entries get 6 pixels of margin, or 26 when the vertical scrollbar shows, so they fit
        ' without horizontal scrolling. Example: a 300-pixel panel with the scrollbar gives
        ' 274-pixel entries.
        If FlowLayoutPanelNC.VerticalScroll.Visible Then additionalSpace = 26

        For Each ctrl As Control In FlowLayoutPanelNC.Controls
            ctrl.Width = FlowLayoutPanelNC.Width - additionalSpace
        Next

    End Sub

    ''' <summary>
    ''' The sender must sit two levels inside the entity container, since its Parent.Parent is taken
    ''' as the dragged control.
    ''' </summary>
    Public Sub NcEntity_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' Gets the NCEntity container
        Dim draggedControl As Control = (CType(sender, Control)).Parent.Parent

        'Gets the cursor
        Dim hDragIcon As IntPtr
        Using DragImage As New Bitmap(draggedControl.Width, draggedControl.Height)
            draggedControl.DrawToBitmap(DragImage, New Rectangle(Point.Empty, draggedControl.Size))
            hDragIcon = DragImage.GetHicon
            dragcursor = New Cursor(hDragIcon)
        End Using

        ' The exact runtime type is stored so DragEnter and DragDrop accept only data of that
        ' type.
        dragtype = draggedControl.GetType()
        ' DoDragDrop does not return until the drop ends, so the cursor is disposed only after
        ' GiveFeedback has stopped using it.
        FlowLayoutPanelNC.DoDragDrop(draggedControl, DragDropEffects.Move)
        dragcursor.Dispose()
        DestroyIcon(hDragIcon)

    End Sub

    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Boolean

    Private Sub FlowLayoutPanelNC_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles FlowLayoutPanelNC.GiveFeedback
        ' get cursor.
        e.UseDefaultCursors = False
        ' The system drag cursor is replaced by the snapshot of the dragged entity built in
        ' NcEntity_MouseDown.
        Cursor.Current = dragcursor
    End Sub

    Private Sub FlowLayoutPanelNC_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlowLayoutPanelNC.DragEnter

        ' AllowedEffect must equal Move exactly, which matches the single effect passed to
        ' DoDragDrop. Otherwise Effect stays None and the drop is refused.
        If e.AllowedEffect = DragDropEffects.Move AndAlso _
        e.Data.GetDataPresent(dragtype) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' The drop of NC entities will occurs here.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FlowLayoutPanelNC_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlowLayoutPanelNC.DragDrop

        Dim sourceControl As Control = CType(e.Data.GetData(dragtype), Control)
        ' The drop point arrives in screen coordinates and is converted to panel client
        ' coordinates. Dropping on empty panel space finds no child, so nothing moves and -1 is
        ' passed on.
        Dim targetControl As Control = FlowLayoutPanelNC.GetChildAtPoint(FlowLayoutPanelNC.PointToClient(New Point(e.X, e.Y)))
        Dim targetIndex As Integer = -1
        If Not targetControl Is Nothing Then
            targetIndex = FlowLayoutPanelNC.Controls.GetChildIndex(targetControl)
            ' SetChildIndex moves the source into the target's slot and shifts the others. It
            ' reorders without raising ControlAdded or ControlRemoved.
            FlowLayoutPanelNC.Controls.SetChildIndex(sourceControl, targetIndex)
            PowerMILLProject.NcProgramHasChanged = True
        End If

        ' Turn off the refresh
        PowerMillRobot.AutoRefreshNCProgram = False
        ' While AutoRefreshNCProgram is false, any UpdateNCProgram call made during
        ' SetBeforeAfterLikeCurrentControl returns without recalculating. Setting it back to true
        ' does not run an update by itself.
        SetBeforeAfterLikeCurrentControl(targetIndex)

        ' Refresh and turn on the refresh
        PowerMillRobot.AutoRefreshNCProgram = True
        UpdateNCProgram(True, True)

    End Sub

    ''' <summary>
    ''' We get all the ncentities from the form and refresh the list of toolpath to use.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Refresh_PRI_ActiveNCProgramToolPathList()

        ' A new list replaces the shared one instead of the shared one being edited in place.
        Dim newList As New List(Of ncToolpath)
        Dim i As Integer

        ' Get all the "ncentities" into a list
        For i = 0 To FlowLayoutPanelNC.Controls.Count - 1
            ' The type must match exactly, so controls of any other type are left out, including
            ' types derived from ncToolpath. The list keeps the panel's child order, which is the
            ' order drag and drop changes.
            If FlowLayoutPanelNC.Controls(i).GetType Is GetType(ncToolpath) Then
                Dim ncText As ncToolpath = CType(FlowLayoutPanelNC.Controls(i), ncToolpath)
                newList.Add(ncText)
            End If
        Next

        ' Assign the list
        PowerMILLProject.PRI_ActiveNCProgramToolPathList = newList

    End Sub

#End Region

End Class
