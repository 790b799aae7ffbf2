' Turns an ordered list of sub-toolpath results into main NC program files and supports that work
' with toolpath point splitting and NC data types. PrintMainFiles is the driver. It resets the
' post-processor's shared GlobalProperties, writes a ProgramStart block, then walks the entries.
' Each toolpath entry emits tool, spindle speed, fixture offset, entity and sub-program call
' commands through WriteMainFile, and each user-action entry emits its raw action text. It then
' writes ProgramEnd and post-processes every file that call returns before saving it.
' GetSubToolpathResultObjPrevious and GetSubToolpathResultObjNext find the neighbouring toolpath
' entries, skipping user actions, so the First and Last call variants and the previous and next
' file names can be chosen. GetListOfPowerMILLSimuPointListFromSplitting breaks a toolpath's
' points into chunks no larger than the configured split size.
Partial Public Class NcProgram

#Region "File Separation"
    ''' <summary>
    ''' Counts distinct fixture offset numbers by comparing their string forms; for toolpaths with
    ''' offset numbers 54, 54 and 55 the result is 2, and an empty list gives 0.
    ''' </summary>
    Friend Shared Function GetNumberOfFixtureOffsets(ByVal NcToolpathList As List(Of NcObjects.NCToolpath)) As Integer
        Dim FXOffsetList = New List(Of String)

        For Each oToolpath In NcToolpathList
            If FXOffsetList.Contains(oToolpath.FixtureOffset.Number.ToString()) = False Then
                FXOffsetList.Add(oToolpath.FixtureOffset.Number.ToString())
            End If
        Next

        Return FXOffsetList.Count
    End Function
#End Region

#Region "Printing"
    ''' <summary>
    ''' Returns the nearest later entry whose Action is empty, skipping user-action entries; for
    ''' entries [toolpath, action, toolpath] and CurrentIndex 0 it returns the entry at index 2.
    ''' </summary>
    Private Shared Function GetSubToolpathResultObjNext(ByVal ListOfSubToolpathResultObj As List(Of SubToolpathResultObj), ByVal CurrentIndex As Integer) As SubToolpathResultObj
        ' A list of zero or one entries, or a CurrentIndex at or past the last entry, has no later
        ' toolpath, so Nothing is returned before the loop runs.
        If ListOfSubToolpathResultObj.Count <= 1 Then Return Nothing
        If CurrentIndex >= ListOfSubToolpathResultObj.Count - 1 Then Return Nothing

        For iIndex = CurrentIndex + 1 To ListOfSubToolpathResultObj.Count - 1
            If ListOfSubToolpathResultObj(iIndex).Action = "" Then Return ListOfSubToolpathResultObj(iIndex)
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Mirrors the Next lookup by walking backwards; Nothing means no toolpath entry comes before
    ''' CurrentIndex, which PrintMainFiles treats as "this is the first toolpath".
    ''' </summary>
    Private Shared Function GetSubToolpathResultObjPrevious(ByVal ListOfSubToolpathResultObj As List(Of SubToolpathResultObj), ByVal CurrentIndex As Integer) As SubToolpathResultObj
        If ListOfSubToolpathResultObj.Count <= 1 Then Return Nothing
        If CurrentIndex = 0 Then Return Nothing

        For iIndex = CurrentIndex - 1 To 0 Step -1
            If ListOfSubToolpathResultObj(iIndex).Action = "" Then Return ListOfSubToolpathResultObj(iIndex)
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Each entry is either a toolpath (empty Action) or a user action (non-empty Action, written
    ''' verbatim as HardCodedActionText with the Unknown command). Commands go out in a fixed order
    ''' per toolpath: tool, speed, fixture offset, entity call and sub-program call.
    ''' </summary>
    Friend Shared Sub PrintMainFiles(ByVal MainFileType As PRIPostProcessor.File.enumFileType, ByVal Directory As String, ByVal NCToolPathPrintedInMain As List(Of SubToolpathResultObj))

        'GLOBAL VARIABLES
        Dim ToolNumber As Integer = -1
        ' ToolNumber, SpindleSpeed and FXOffsetNumber hold the last values emitted in the
        ' multi-entry loop; -1 means nothing has been emitted yet, so the first comparison always
        ' differs.
        Dim SpindleSpeed As Double = -1
        Dim FXOffsetNumber As Integer = -1

        'GLOBAL VARIABLES


        Dim oPrintMainFilesArguments = New PrintMainFilesArguments()

        ' One argument object is reused for every WriteMainFile call, so each call must first set
        ' HardCodedActionText and the file name fields it relies on, or it would see the previous
        ' call's values.
        oPrintMainFilesArguments.CurrentToolpath = Nothing
        oPrintMainFilesArguments.NextToolpath = Nothing
        oPrintMainFilesArguments.PreviousToolpath = Nothing
        oPrintMainFilesArguments.HardCodedActionText = ""
        oPrintMainFilesArguments.NCToolPathPrintedInMain = NCToolPathPrintedInMain

        Dim NCToolpathListForErrorDetection = New List(Of NcObjects.NCToolpath)

        ' The post-processor's shared toolpath, tool and fixture offset state is cleared so that
        ' nothing left from an earlier run leaks into this program's Previous and Current values.
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousFixtureOffset = Nothing

        Dim oFirstToolpathWithAction As NcObjects.NCToolpath = Nothing

        ' ProgramStart gets the first entry that carries a toolpath, skipping entries whose
        ' Toolpath is Nothing; if there is none, Nothing is passed.
        For Each oSubToolpath In NCToolPathPrintedInMain
            If oSubToolpath.Toolpath IsNot Nothing Then
                oFirstToolpathWithAction = oSubToolpath.Toolpath
                Exit For
            End If
        Next


        oPrintMainFilesArguments.HardCodedActionText = ""
        WriteMainFile(MainFileType, Directory, oFirstToolpathWithAction, Nothing, Nothing, PRIPostProcessor.File.enumCommand.ProgramStart, oPrintMainFilesArguments)

        ' A single entry gets its own path. A toolpath is written with the First variants and
        ' SubProgramCallSingle, with no previous or next toolpath and no change detection.
        If NCToolPathPrintedInMain.Count = 1 Then

            oPrintMainFilesArguments.ActualFileNameWithoutExtension = NCToolPathPrintedInMain(0).ActualFileNameWithoutExtension
            oPrintMainFilesArguments.ActualFileNameWithExtension = NCToolPathPrintedInMain(0).ActualFileNameWithExtension
            oPrintMainFilesArguments.ActualExtension = NCToolPathPrintedInMain(0).ActualExtension


            If NCToolPathPrintedInMain(0).Action = "" Then
                GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath = NCToolPathPrintedInMain(0).Toolpath
                GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpathVariables = NCToolPathPrintedInMain(0).Variables
                NCToolpathListForErrorDetection.Add(GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath)

                oPrintMainFilesArguments.HardCodedActionText = ""
                WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.ToolChangeFirst, oPrintMainFilesArguments)

                oPrintMainFilesArguments.HardCodedActionText = ""
                WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.SpindleSpeedChange, oPrintMainFilesArguments)

                oPrintMainFilesArguments.HardCodedActionText = ""
                WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.FixtureOffsetChangeFirst, oPrintMainFilesArguments)

                oPrintMainFilesArguments.HardCodedActionText = ""
                WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.NCEntityCall, oPrintMainFilesArguments)

                oPrintMainFilesArguments.HardCodedActionText = ""
                WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.SubProgramCallSingle, oPrintMainFilesArguments)
            Else
                'UserDefinedAction
                oPrintMainFilesArguments.HardCodedActionText = NCToolPathPrintedInMain(0).Action
                WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.Unknown, oPrintMainFilesArguments)
            End If
        Else

            Dim ProgramName = ""

            ' Worked trace for [action X; toolpath A (tool 1, speed 1000, offset 54); toolpath B
            ' (tool 1, speed 2000, offset 54)]. X gives Unknown. A has no previous toolpath, so it
            ' gets ToolChangeFirst, SpindleSpeedChange, FixtureOffsetChangeFirst, NCEntityCall and
            ' SubProgramCallFirst. B gets only SpindleSpeedChange, NCEntityCall and
            ' SubProgramCallLast.
            For iIndex = 0 To NCToolPathPrintedInMain.Count - 1

                If NCToolPathPrintedInMain(iIndex).Action = "" Then


                    oPrintMainFilesArguments.ActualFileNameWithoutExtension = NCToolPathPrintedInMain(iIndex).ActualFileNameWithoutExtension
                    oPrintMainFilesArguments.ActualFileNameWithExtension = NCToolPathPrintedInMain(iIndex).ActualFileNameWithExtension
                    oPrintMainFilesArguments.ActualExtension = NCToolPathPrintedInMain(iIndex).ActualExtension

                    ' The neighbour lookups skip user actions, so a toolpath entry preceded only
                    ' by actions still counts as the first, and one followed only by actions
                    ' counts as the last.
                    Dim oPreviousSubToolpathResultObj As SubToolpathResultObj = GetSubToolpathResultObjPrevious(NCToolPathPrintedInMain, iIndex)
                    Dim oNextSubToolpathResultObj As SubToolpathResultObj = GetSubToolpathResultObjNext(NCToolPathPrintedInMain, iIndex)


                    ' The previous and next file name fields are set to empty strings when there
                    ' is no neighbouring toolpath, so stale names from an earlier iteration are
                    ' never passed on.
                    If oPreviousSubToolpathResultObj IsNot Nothing Then


                        oPrintMainFilesArguments.PreviousFileNameWithoutExtension = oPreviousSubToolpathResultObj.ActualFileNameWithoutExtension
                        oPrintMainFilesArguments.PreviousFileNameWithExtension = oPreviousSubToolpathResultObj.ActualFileNameWithExtension
                        oPrintMainFilesArguments.PreviousFileExtension = oPreviousSubToolpathResultObj.ActualExtension

                    Else

                        oPrintMainFilesArguments.PreviousFileNameWithoutExtension = ""
                        oPrintMainFilesArguments.PreviousFileNameWithExtension = ""
                        oPrintMainFilesArguments.PreviousFileExtension = ""

                    End If

                    If oNextSubToolpathResultObj IsNot Nothing Then

                        oPrintMainFilesArguments.NextFileNameWithoutExtension = oNextSubToolpathResultObj.ActualFileNameWithoutExtension
                        oPrintMainFilesArguments.NextFileNameWithExtension = oNextSubToolpathResultObj.ActualFileNameWithExtension
                        oPrintMainFilesArguments.NextFileExtension = oNextSubToolpathResultObj.ActualExtension
                    Else

                        oPrintMainFilesArguments.NextFileNameWithoutExtension = ""
                        oPrintMainFilesArguments.NextFileNameWithExtension = ""
                        oPrintMainFilesArguments.NextFileExtension = ""

                    End If

                    ' CurrentToolpath and its variables must be set before any WriteMainFile call
                    ' below, because every command in this iteration reads them from the shared
                    ' GlobalProperties.
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath = NCToolPathPrintedInMain(iIndex).Toolpath
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpathVariables = NCToolPathPrintedInMain(iIndex).Variables

                    NCToolpathListForErrorDetection.Add(GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath)   'Troveremo gli errori nel file NC che sono compatibili con la stampa a file multipli che errori nel NC che sono compatibili con file singolo

                    ' For the last entry NextToolpath is Nothing. Otherwise it is the first later
                    ' entry whose ActualFileNameWithExtension is not empty; that test differs from
                    ' the Action test used for the next file names.
                    If iIndex = NCToolPathPrintedInMain.Count - 1 Then
                        'AO08_31
                        GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath = Nothing
                    Else
                        GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath = Nothing
                        For iIndex1 = iIndex + 1 To NCToolPathPrintedInMain.Count - 1
                            If NCToolPathPrintedInMain(iIndex1).ActualFileNameWithExtension <> "" Then
                                GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath = NCToolPathPrintedInMain(iIndex1).Toolpath
                                Exit For
                            End If
                        Next
                    End If

                    ' The First variants are tied to the first toolpath entry, the one with no
                    ' earlier toolpath entry, even when user actions come before it.
                    If oPreviousSubToolpathResultObj Is Nothing Then
                        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Tool

                        oPrintMainFilesArguments.HardCodedActionText = ""
                        WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.ToolChangeFirst, oPrintMainFilesArguments)

                        ' Resetting SpindleSpeed to -1 after a tool change forces a
                        ' SpindleSpeedChange for the new tool even when its speed matches the old
                        ' one.
                        ToolNumber = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Tool.Number
                        SpindleSpeed = -1
                    Else
                        ' A tool command is written only when the tool number differs from the
                        ' last one emitted. Before CurrentTool is replaced, it is moved into
                        ' PreviousTool, so WriteMainFile can see both.
                        If ToolNumber <> GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Tool.Number Then
                            GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool
                            GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Tool

                            oPrintMainFilesArguments.HardCodedActionText = ""
                            WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.ToolChange, oPrintMainFilesArguments)

                            ToolNumber = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Tool.Number
                            SpindleSpeed = -1
                        End If
                    End If

                    ' A speed of zero or below never emits a command and leaves the remembered
                    ' speed unchanged, so a later positive speed is compared with the last real
                    ' one.
                    If GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.SpindleSpeed > 0 Then
                        If SpindleSpeed <> GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.SpindleSpeed Then

                            oPrintMainFilesArguments.HardCodedActionText = ""
                            WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.SpindleSpeedChange, oPrintMainFilesArguments)

                            SpindleSpeed = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.SpindleSpeed
                        End If
                    End If

                    ' Fixture offsets follow the same pattern as tools. The first toolpath always
                    ' writes FixtureOffsetChangeFirst, and later ones write FixtureOffsetChange
                    ' only when the offset number differs from the last one emitted.
                    If oPreviousSubToolpathResultObj Is Nothing Then
                        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.FixtureOffset

                        oPrintMainFilesArguments.HardCodedActionText = ""
                        WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.FixtureOffsetChangeFirst, oPrintMainFilesArguments)

                        FXOffsetNumber = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.FixtureOffset.Number
                    Else
                        If FXOffsetNumber <> GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.FixtureOffset.Number Then
                            GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousFixtureOffset = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset
                            GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.FixtureOffset

                            oPrintMainFilesArguments.HardCodedActionText = ""
                            WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.FixtureOffsetChange, oPrintMainFilesArguments)

                            FXOffsetNumber = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.FixtureOffset.Number
                        End If
                    End If

                    ' NCEntityCall is written only when the toolpath name changes, so consecutive
                    ' chunks that share one name produce a single entity call; ProgramName starts
                    ' empty, so the first toolpath normally triggers it.
                    If ProgramName <> GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Name Then

                        oPrintMainFilesArguments.HardCodedActionText = ""
                        WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.NCEntityCall, oPrintMainFilesArguments)
                        ProgramName = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Name

                    End If

                    ' Only one call variant is chosen per toolpath, and First takes precedence.
                    ' With one toolpath entry among actions that entry gets SubProgramCallFirst,
                    ' not Last. Last is used when no later toolpath entry exists, and the middle
                    ' entries get SubProgramCall.
                    If oPreviousSubToolpathResultObj Is Nothing Then

                        oPrintMainFilesArguments.HardCodedActionText = ""
                        WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.SubProgramCallFirst, oPrintMainFilesArguments)

                    ElseIf iIndex = NCToolPathPrintedInMain.Count - 1 OrElse oNextSubToolpathResultObj Is Nothing Then

                        oPrintMainFilesArguments.HardCodedActionText = ""
                        WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.SubProgramCallLast, oPrintMainFilesArguments)

                    Else

                        oPrintMainFilesArguments.HardCodedActionText = ""
                        WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath, PRIPostProcessor.File.enumCommand.SubProgramCall, oPrintMainFilesArguments)

                    End If


                    ' PreviousToolpath is advanced only after a toolpath entry, so user actions in
                    ' between do not shift it.
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath = NCToolPathPrintedInMain(iIndex).Toolpath

                Else
                    ' A user action is written with whatever toolpath is current at that point and
                    ' with no previous or next toolpath, so its output does not depend on
                    ' neighbour lookups.
                    oPrintMainFilesArguments.HardCodedActionText = NCToolPathPrintedInMain(iIndex).Action
                    WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, Nothing, Nothing, PRIPostProcessor.File.enumCommand.Unknown, oPrintMainFilesArguments)
                End If

            Next
        End If

        ' Only the list returned by the ProgramEnd call is post-processed and saved, so every main
        ' file must already be complete when ProgramEnd is written.
        Dim oMainFileList As New List(Of PRIPostProcessor.File)

        oPrintMainFilesArguments.HardCodedActionText = ""
        If NCToolPathPrintedInMain.Count > 0 Then
            ' ProgramEnd receives the last current and previous toolpaths and no next toolpath.
            oMainFileList = WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, Nothing, PRIPostProcessor.File.enumCommand.ProgramEnd, oPrintMainFilesArguments)
        Else
            'AO05_11
            oMainFileList = WriteMainFile(MainFileType, Directory, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath, GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath, Nothing, PRIPostProcessor.File.enumCommand.ProgramEnd, oPrintMainFilesArguments)
        End If


        ' Each file gets tool and fixture offset definitions, line numbers, counters and
        ' end-of-program variables, with iNCProgramTotalPointNumber passed for the NC end.
        ' PrintToHardDisk comes last so the saved file includes every step before it.
        For Each oMainFile In oMainFileList
            AddToolDefinitions(oMainFile)
            AddFixtureOffsetDefinitions(oMainFile)
            AddLineNumberToFile(oMainFile)
            SetCountersToFile(oMainFile)
            SetGlobalVariablesAtProgramEnd(oMainFile, 0)
            SetGlobalVariablesAtNCProgramEnd(oMainFile, iNCProgramTotalPointNumber)
            oMainFile.PrintToHardDisk()
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Builds a new list from points iStart through iEnd inclusive, stopping at the end of the
    ''' source; with 10 points, iStart 8 and iEnd 12 it takes points 8 and 9.
    ''' </summary>
    Private Shared Function GetPointsFromInterval(ByVal ListOfPoints As PowerMILLSimuPointList, ByVal iStart As Integer, ByVal iEnd As Integer) As PowerMILLSimuPointList

        Dim oListOfPoints = New PowerMILLSimuPointList()

        For i = iStart To iEnd
            If i > ListOfPoints.Count - 1 Then Exit For
            oListOfPoints.Points.Add(New PowerMILLSimuPoint(ListOfPoints.Points(i)))
        Next

        ' The copied points are renumbered from 0, so in the example above they get indices 0 and
        ' 1 and no longer carry their source positions.
        For iIndex = 0 To oListOfPoints.Count - 1
            oListOfPoints.Points(iIndex).Index = iIndex
        Next

        ' MaxTime and Tool are carried over from the source list; other list-level values such as
        ' speed and feedrates are not set here.
        oListOfPoints.MaxTime = ListOfPoints.MaxTime
        oListOfPoints.Tool = ListOfPoints.Tool

        Return oListOfPoints
    End Function
    ''' <summary>
    ''' Returns one point list per chunk, and a single-item list when no split is needed. Chunks
    ''' overlap by one point: the split point ends one chunk and begins the next, so motion stays
    ''' continuous between them.
    ''' </summary>
    Private Shared Function GetListOfPowerMILLSimuPointListFromSplitting(ByVal oToolpath As NcObjects.NCToolpath) As List(Of PowerMILLSimuPointList)

        Dim output = New List(Of PowerMILLSimuPointList)

        If GlobalVariables.oRobot.PostProcessor.IsSplited Then
            ' The margin is reduced by 2 more points when retraction moves are enabled, for
            ' example SplitValue 10 with retraction gives a limit of 6 points per chunk.
            Dim MaxNumberOfArcPoint As Integer = GlobalVariables.oRobot.PostProcessor.SplitValue - 2   'Per sicurezza, poi porta a delle perdita ma non errore 
            If GlobalVariables.oRobot.PostProcessor.IsRetractionMoveEnabled Then
                MaxNumberOfArcPoint = MaxNumberOfArcPoint - 2
            End If

            ' When the points already fit, the toolpath's own list is returned as the only item,
            ' without renumbering or copying its list-level values.
            If MaxNumberOfArcPoint >= oToolpath.Points.Count Then
                'DB04_02
                output.Add(oToolpath.Points)
            Else
                Dim IsEndOfDivision As Boolean = False
                Dim CurrentPointList = New PowerMILLSimuPointList()
                '*******Copio tutti i punti
                For Each oPoint In oToolpath.Points.Points
                    CurrentPointList.Points.Add(oPoint)
                Next

                Dim iSplitPoint As Integer = 0
' Worked trace with 15 points, limit 6 and no arcs: the split index is 5. The first chunk takes
' points 0 to 5, and 10 points (source 5 to 14) remain. The second chunk takes source 5 to 10,
' leaving source 10 to 14. Those 5 points form the final chunk, giving 3 chunks of 6, 6 and 5.
Repetition:
                '********We determine the iSplitPoint
                If CurrentPointList.Count > MaxNumberOfArcPoint Then
                    'DB04_01
                    If GlobalVariables.oRobot.PostProcessor.ArcsOutput Then
                        ' With arc output on, the split must land on a linear point so that no arc
                        ' is cut. The search runs back from the limit and accepts only indices 1
                        ' and up, and it throws when it reaches index 0.
                        For i = MaxNumberOfArcPoint - 1 To 0 Step -1
                            If i = 0 Then Throw New Exception("The file cannot be split as no linear point between circular arcs can be found!")
                            If CurrentPointList.Points(i).PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point Then
                                iSplitPoint = i
                                Exit For
                            End If
                        Next
                    Else
                        iSplitPoint = MaxNumberOfArcPoint - 1
                    End If

                    ' The chunk receives points 0 through iSplitPoint, built with New
                    ' PowerMILLSimuPoint from each working point, which is iSplitPoint + 1 points.
                    Dim oPointList = New PowerMILLSimuPointList()
                    '*****We add the iSplitPoint point
                    For i = 0 To iSplitPoint

                        oPointList.Points.Add(New PowerMILLSimuPoint(CurrentPointList.Points(i)))

                    Next

                    '******We remove the iSplitPoint point
                    CurrentPointList.Points.RemoveRange(0, iSplitPoint)

                    output.Add(oPointList)
                Else


                    ' The remainder fits within the limit, so it becomes the final chunk and ends
                    ' the loop.
                    Dim oPointList = New PowerMILLSimuPointList()
                    '*****We add the iSplitPoint point
                    For i = 0 To CurrentPointList.Count - 1

                        oPointList.Points.Add(New PowerMILLSimuPoint(CurrentPointList.Points(i)))

                    Next

                    output.Add(oPointList)

                    IsEndOfDivision = True

                End If

                If IsEndOfDivision = False Then GoTo Repetition

                '*******
                For Each oPointList In output
                    For iIndex = 0 To oPointList.Count - 1
                        oPointList.Points(iIndex).Index = iIndex
                    Next
                    oPointList.SpindleSpeed = oToolpath.Points.SpindleSpeed
                    oPointList.Feedrate_Plunge = oToolpath.Points.Feedrate_Plunge
                    oPointList.Feedrate_Rapid = oToolpath.Points.Feedrate_Rapid
                    oPointList.Feedrate_LeadIn = oToolpath.Points.Feedrate_LeadIn
                    oPointList.Feedrate_LeadOut = oToolpath.Points.Feedrate_LeadOut
                    oPointList.Feedrate_RampLeadIn = oToolpath.Points.Feedrate_RampLeadIn
                    If oToolpath.Points.IsMultipleFeedrateCut = False Then
                        oPointList.Feedrate_Cut = oToolpath.Points.Feedrate_Cut
                    End If
                    oPointList.MaxTime = oToolpath.Points.MaxTime
                    oPointList.Tool = oToolpath.Points.Tool
                Next

            End If
        Else
            'AO08_10
            'No splitting
            output.Add(oToolpath.Points)
        End If

        Return output

    End Function

    ''' <summary>
    ''' Holds an immutable find and replace pair; both values are fixed by the constructor and
    ''' exposed read-only.
    ''' </summary>
    Public Class SubstitutionChar

        Private oFind As String = ""
        Private oReplace As String = ""

        Public Sub New(ByVal Find As String, ByVal Replace As String)
            oFind = Find
            oReplace = Replace
        End Sub

        Public ReadOnly Property Find As String
            Get
                Find = oFind
            End Get
        End Property

        Public ReadOnly Property Replace As String
            Get
                Replace = oReplace
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps the list passed in without copying it, so Items returns that same list instance and
    ''' changes made through either reference are visible in both.
    ''' </summary>
    Public Class SubstitutionCharList

        Private oList As List(Of SubstitutionChar)
        Public Sub New(ByVal SubstitutionCharList As List(Of SubstitutionChar))
            oList = SubstitutionCharList
        End Sub

        Public ReadOnly Property Items As List(Of SubstitutionChar)
            Get
                Items = oList
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds a previously seen point. The constructor calls Reset so a new instance starts with no
    ''' previous point, and Reset can be called again to clear it.
    ''' </summary>
    Public Class GlobalProperties


#Region "Reset"
        Sub New()
            Reset()
        End Sub
        Public Sub Reset()
            PreviousPowerMILLSimuPointLocal = Nothing
        End Sub
#End Region

#Region "GlobalPropertiesDeclarations"

        Private oPreviousPowerMILLSimuPointLocal As PowerMILLSimuPoint

#End Region

#Region "GlobalPropertiesDefinitions"
        Public Property PreviousPowerMILLSimuPointLocal As PowerMILLSimuPoint
            Set(value As PowerMILLSimuPoint)
                oPreviousPowerMILLSimuPointLocal = value

            End Set
            Get
                PreviousPowerMILLSimuPointLocal = oPreviousPowerMILLSimuPointLocal

            End Get
        End Property
#End Region

    End Class

    Partial Public Class NcObjects
        ''' <summary>
        ''' Describes a fixture offset with public fields and two derived points, OX and OY. These
        ''' are computed once in the constructor, so later edits to X, Y or Z do not update them.
        ''' </summary>
        Public Class NCFixtureOffset

            'Properties inside Workplan in PowerMill
            Public Index As Integer = 0
            Public Name As String = ""
            Public Number As Integer = 0
            Public X As Double = 0
            Public Y As Double = 0
            Public Z As Double = 0
            Public R1 As Double = 0
            Public R2 As Double = 0
            Public R3 As Double = 0
            Public R4 As Double = 0

            Private oOX As MathObjects.Point
            Private oOY As MathObjects.Point


            Public Sub New(ByVal oName As String, ByVal oNumber As Integer, ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double, ByVal oR1 As Double, ByVal oR2 As Double, ByVal oR3 As Double, ByVal oR4 As Double, Optional ByVal RotationMatrixFor3PointsCalculation As MathObjects.Matrix3x3 = Nothing, Optional ByVal OffsetFor3PointsCalculation As Double = 100)
                Name = oName
                Number = oNumber
                X = oX
                Y = oY
                Z = oZ
                R1 = oR1
                R2 = oR2
                R3 = oR3
                R4 = oR4
                ConvertMatrixTo3Points(RotationMatrixFor3PointsCalculation, OffsetFor3PointsCalculation)
            End Sub

            ''' <summary>
            ''' Without a rotation matrix, OX and OY are default points. With one, they come from
            ''' MathTools.GetWorkplaneBy3Points using the origin point (X, Y, Z), the matrix and the
            ''' offset, which defaults to 100.
            ''' </summary>
            Private Sub ConvertMatrixTo3Points(ByVal oMatrix As MathObjects.Matrix3x3, ByVal Offset As Double)
                If oMatrix Is Nothing Then
                    oOX = New MathObjects.Point()
                    oOY = New MathObjects.Point()
                Else
                    MathTools.GetWorkplaneBy3Points(New MathObjects.Point(X, Y, Z), oMatrix, Offset, oOX, oOY)
                End If
            End Sub

            Public ReadOnly Property OX As MathObjects.Point
                Get
                    OX = oOX
                End Get
            End Property

            Public ReadOnly Property OY As MathObjects.Point
                Get
                    OY = oOY
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Pairs a read-only name with editable action text; GetFormattedAction produces the text
        ''' that PrintMainFiles-style output uses for user-defined actions.
        ''' </summary>
        Public Class NCUserAction
            Private oName As String = ""
            Private oAction As String = ""
            Public ReadOnly Property Name As String
                Get
                    Name = oName
                End Get
            End Property

            Public Property Action As String
                Get
                    Action = oAction
                End Get
                Set(value As String)
                    oAction = value
                End Set
            End Property

            ''' <summary>
            ''' Example: action "A", blank line, "  ", "B" with prefix P and suffix S becomes "PAS"
            ''' and "PBS" joined by vbCrLf. An empty action gives "".
            ''' </summary>
            Public Function GetFormattedAction() As String
                ' Splitting on both LF and CR while dropping empty entries means a CRLF pair or a
                ' blank line never yields an empty element.
                Dim sArray() As String = oAction.Split(New Char() {ControlChars.Lf, ControlChars.Cr}, System.StringSplitOptions.RemoveEmptyEntries)
                Dim i As Integer

                ' Lines that contain only whitespace are not wrapped, and the join loop below
                ' drops them.
                For i = 0 To sArray.Length - 1
                    If sArray(i).Trim() <> "" Then
                        sArray(i) = GlobalVariables.oRobot.PostProcessor.UserDefinedAction_Prefix + sArray(i) + GlobalVariables.oRobot.PostProcessor.UserDefinedAction_Suffix
                    End If
                Next

                Dim sFormattedAction = ""
                For Each sAction In sArray
                    If sAction.Trim() <> "" Then                        'Eliminiamo da questa azione le righe che lasciano pretendere una linea vuota
                        sFormattedAction = sFormattedAction + sAction + vbCrLf
                    End If
                Next

                ' The join appends vbCrLf after every kept line, so the final line break is
                ' trimmed off the result.
                If sFormattedAction.EndsWith(vbCrLf) Then
                    Return sFormattedAction.TrimEnd(vbCrLf)
                Else
                    Return sFormattedAction
                End If
            End Function

            Public Sub New(ByVal Name As String, ByVal Action As String)
                oName = Name
                oAction = Action
            End Sub
        End Class

        ''' <summary>
        ''' Describes a tool with public fields. OX and OY start as default points and are
        ''' recomputed each time the offset or rotation matrix property is set.
        ''' </summary>
        Public Class NCTool

            'Properties inside Workplan in PowerMill
            Public Index As Integer = 0
            Public Name As String = ""
            Public Number As Integer = 0
            Public X As Double = 0
            Public Y As Double = 0
            Public Z As Double = 0
            Public R1 As Double = 0
            Public R2 As Double = 0
            Public R3 As Double = 0
            Public R4 As Double = 0
            Public Diameter As Double = 0
            Public Length As Double = 0

            Private oOffsetFor3PointsCalculation As Double = 100
            Private oRotationMatrixFor3PointsCalculation As MathObjects.Matrix3x3 = Nothing
            Private oOX As New MathObjects.Point()
            Private oOY As New MathObjects.Point()


            Public Sub New(ByVal oName As String, ByVal oNumber As Integer, ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double, ByVal oR1 As Double, ByVal oR2 As Double, ByVal oR3 As Double, ByVal oR4 As Double, ByVal oDiameter As Double, ByVal oLength As Double)
                Name = oName
                Number = oNumber
                X = oX
                Y = oY
                Z = oZ
                R1 = oR1
                R2 = oR2
                R3 = oR3
                R4 = oR4
                Diameter = oDiameter
                Length = oLength
            End Sub

            ''' <summary>
            ''' Setting the offset recomputes OX and OY with the matrix currently stored; while that
            ''' matrix is Nothing, this resets both to default points.
            ''' </summary>
            Public WriteOnly Property OffsetFor3PointsCalculation As Double
                Set(value As Double)
                    oOffsetFor3PointsCalculation = value
                    ConvertMatrixTo3Points(oRotationMatrixFor3PointsCalculation, oOffsetFor3PointsCalculation)
                End Set
            End Property

            ''' <summary>
            ''' Setting the matrix recomputes OX and OY from the current X, Y, Z and offset, so an
            ''' offset set before the matrix is still applied.
            ''' </summary>
            Public WriteOnly Property RotationMatrixFor3PointsCalculation As MathObjects.Matrix3x3
                Set(value As MathObjects.Matrix3x3)
                    oRotationMatrixFor3PointsCalculation = value
                    ConvertMatrixTo3Points(oRotationMatrixFor3PointsCalculation, oOffsetFor3PointsCalculation)
                End Set
            End Property

            Private Sub ConvertMatrixTo3Points(ByVal oMatrix As MathObjects.Matrix3x3, ByVal Offset As Double)
                If oMatrix Is Nothing Then
                    oOX = New MathObjects.Point()
                    oOY = New MathObjects.Point()
                Else
                    MathTools.GetWorkplaneBy3Points(New MathObjects.Point(X, Y, Z), oMatrix, Offset, oOX, oOY)
                End If
            End Sub

            Public ReadOnly Property OX As MathObjects.Point
                Get
                    OX = oOX
                End Get
            End Property

            Public ReadOnly Property OY As MathObjects.Point
                Get
                    OY = oOY
                End Get
            End Property

        End Class

        Partial Public Class NCToolpath

            Private oName As String
            Private oPoints As PowerMILLSimuPointList
            Private oRobSimFilePath As String
            Private oTool As NCTool
            Private oSpindleSpeed As Double
            Private oOrigin As MathObjects.WorkplaneMatrix
            Private oFixtureOffset As NCFixtureOffset
            Private oFileName As String
            Private oFileExtension As String
            Private oFileType As enumFileType

            Public ReadOnly Property OriginWorkplaneMatrix As MathObjects.WorkplaneMatrix
                Get
                    OriginWorkplaneMatrix = oOrigin
                End Get
            End Property

            Public Property FixtureOffset As NCFixtureOffset
                Set(value As NCFixtureOffset)
                    oFixtureOffset = value
                End Set
                Get
                    FixtureOffset = oFixtureOffset
                End Get
            End Property

            Friend ReadOnly Property FileType As enumFileType
                Get
                    FileType = oFileType
                End Get
            End Property

            Public ReadOnly Property Name As String
                Get
                    Name = oName
                End Get
            End Property

            Public ReadOnly Property Tool As NCTool
                Get
                    Tool = oTool
                End Get
            End Property

            ''' <summary>
            ''' SpindleSpeed is stored on the point list rather than on the toolpath, so both
            ''' getting and setting it require Points to be set. Split chunks copy this value from
            ''' the list.
            ''' </summary>
            Public Property SpindleSpeed As Double
                Set(value As Double)
                    Points.SpindleSpeed = value
                End Set
                Get
                    SpindleSpeed = Points.SpindleSpeed
                End Get
            End Property

            ''' <summary>
            ''' PrintMainFiles and the splitter read speed, feedrates, MaxTime and Tool from this
            ''' list, so it is the single source of those values for the toolpath.
            ''' </summary>
            Public ReadOnly Property Points As PowerMILLSimuPointList
                Get
                    Points = oPoints
                End Get
            End Property

        End Class
    End Class
End Class
'BuildTime[21/10/2021 9.36.50]BuildTime'
