Imports System.IO
Imports RobotSimulationLibrary.MathTools

Partial Public Class NcProgram


#Region "   Loading events"

#End Region


#Region "   Private loading functions - do the real work here"

#Region "   Private utilities functions"

    ''' <summary>
    ''' Getting the number of line in the file
    ''' </summary>
    ''' <param name="FilePath"></param>
    ''' <returns></returns>
    Private Shared Function GetNumberOfLineInFile(FilePath As String) As Integer

        If File.Exists(FilePath) Then
            ' The whole file is read to count its lines. A missing file returns -1, which keeps it
            ' apart from an empty file, which returns 0.
            Return File.ReadAllLines(FilePath).Length
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Set the point type (point, arc start, etc..) - <see cref="PowerMILLSimuPoint.enumPointGeometry"/>
    ''' </summary>
    ''' <param name="oCurrentPoint"></param>
    ''' <param name="oPreviousPoint"></param>
    Private Shared Sub SetPointGeometry(oCurrentPoint As PowerMILLSimuPoint, oPreviousPoint As PowerMILLSimuPoint)

        'Post-processor not supporting arcs => set all points as 'point'
        If Not GlobalVariables.oRobot.PostProcessor Is Nothing AndAlso GlobalVariables.oRobot.PostProcessor.ArcsOutput Then
            ' The default 4 means point. It is also used when reading Geometry throws, so an
            ' unreadable code never produces an arc geometry.
            Dim currentPointGeometry As Integer = 4
            Dim PreviousPointGeometry As Integer
            Try
                currentPointGeometry = oCurrentPoint.Geometry
            Catch ex As Exception
                currentPointGeometry = 4 'set to 'point'
            End Try
            PreviousPointGeometry = 4
            Try
                If Not oPreviousPoint Is Nothing Then
                    PreviousPointGeometry = oPreviousPoint.Geometry
                End If
            Catch ex As Exception
                PreviousPointGeometry = 4 'set to 'point'
            End Try
            Select Case currentPointGeometry
                Case 0 'point

                    oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point

                Case 1 ' arc end

                    oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcEnd

                Case 2 'arc mid

                    ' A mid or in-arc code changes the previous point as well as the current one.
                    ' A plain point becomes ArcStart, and a point that ended an arc becomes
                    ' ArcStartArcEnd. The caller must therefore classify a point before it becomes
                    ' the new previous point.
                    If oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point Then
                        oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStart
                    ElseIf oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcEnd Then
                        oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                    End If
                    oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcMid

                Case 3 ' Point in arc

                    If oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point Then
                        oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStart
                    ElseIf oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcEnd Then
                        oPreviousPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                    End If
                    oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.PointInArc

                Case 4  'point

                    oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point

                Case Else

                    oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point

            End Select

        Else
            ' With no post-processor, or one without arc output, every point is a plain point
            ' whatever its code.
            oCurrentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point
        End If


    End Sub

#End Region


#Region "   Private loading functions"

    ''' <summary>
    ''' Load CNC toolpath
    ''' </summary>
    ''' <param name="RobSimFilePath">Safe file path</param>
    ''' <param name="TransformMatrix">NC Product to Robot referential matrix - extracted from PowerMILL workplane (*.PTF file)</param>
    ''' <param name="FastMode">'True' if loading with no unit conversion facilities for ex.</param>
    ''' <returns>'PowerMILLSimuPointList' if success, 'Nothing' otherwise</returns>
    Private Shared Function LoadPowerMILLPointListWithArcs(RobSimFilePath As String, TransformMatrix As MathObjects.WorkplaneMatrix, FastMode As Boolean) As PowerMILLSimuPointList

        If Not File.Exists(RobSimFilePath) Then
            Return Nothing
        Else
            ' The events are Shared, so handlers are attached for this load only and removed at
            ' the end. Otherwise the next load would add them again and each event would be
            ' received twice. A missing file returns Nothing before any handler is attached.
            AddHandler LoadingStarted, AddressOf Events.LoadingSimulationStartedHandler
            AddHandler LoadingProgress, AddressOf Events.LoadingSimulationInProgressHandler
            AddHandler LoadingFinished, AddressOf Events.LoadingSimulationFinishedHandler
        End If

        'Throw an event for loading started
        RaiseEvent LoadingStarted(New Object, New LoadingStarted)

        'Parameters
        Dim oPowerMILLSimuPointList As New PowerMILLSimuPointList()
        Dim oPreviousSimuPoint As PowerMILLSimuPoint = Nothing
        Dim RobSimFileLines() As String = File.ReadAllLines(RobSimFilePath)
        Dim oReader As New StreamReader(RobSimFilePath, System.Text.Encoding.Default)
        ' Counts only the lines that became points, so point indexes run 0 to n-1 with no gaps.
        Dim PointIndex As Integer = 0
        Dim ReadedLinesNumber As Integer = 0

        'Loop through all lines
        For Each sLine As String In RobSimFileLines

            ' Lines whose trimmed text starts with "(" and blank lines produce no point, but they
            ' still count toward progress below.
            If Not sLine.Trim.StartsWith("(") AndAlso Not sLine.Trim = "" Then

                'This line should be a PowerMILL Simulated point
                Dim _point As New PowerMILLSimuPoint(sLine, TransformMatrix, oPreviousSimuPoint, FastMode)

                '---------------------- SIMU_media : Point index is incorrectly stored in *.RobSim file ----------------------------------
                _point.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPoint ' 'ToolpathPoint' by default => add rapid and other toolpaths points will following
                '-------------------------------------------------------------------------------------------------------------------------------------

                'It is possible that no matter the CNC controller units, the toolpath is exported in mm. Conversion if needed
                If GlobalVariables.oRobot.Units = Enumerators.Units.Imperial Then
                    ' Imperial conversion is applied before geometry classification and before the
                    ' point becomes the previous point for the next one.
                    Call _point.ForceConvertionFromInchToMM()
                End If

                'Set the point type
                SetPointGeometry(_point, oPreviousSimuPoint)

                'Set the point index
                _point.Index = PointIndex

                'Add new point to the list
                oPowerMILLSimuPointList.Points.Add(_point)

                'Increment for the 'previous' PowerMILLSimuPoint
                oPreviousSimuPoint = _point

                'Index to the next point
                PointIndex += 1

            End If

            ' Every line is counted, kept or not, so the last progress event always reports the
            ' full line count. For example, 2 comment lines and 3 points give point indexes 0 to 2
            ' and final progress 5 of 5.
            ReadedLinesNumber += 1
            'Throw event for progress
            RaiseEvent LoadingProgress(New Object, New LoadingProgress(ReadedLinesNumber, RobSimFileLines.Length))

        Next
        oReader.Close()

        'Set the first and last point type
        If oPowerMILLSimuPointList.Count > 0 Then
            ' These overwrite the ToolpathPoint type set during loading. With a single point, the
            ' same point is marked First and then Last, so it ends as Last.
            oPowerMILLSimuPointList.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst
            oPowerMILLSimuPointList.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointLast
        End If

        'Some robot are not supporting arcs, similar action need to be taken into account
        If Not GlobalVariables.oRobot.PostProcessor Is Nothing AndAlso GlobalVariables.oRobot.PostProcessor.ArcsOutput Then
            ' Arc reclassification runs only when the post-processor outputs arcs. Otherwise every
            ' point was already set to Point by SetPointGeometry.
            oPowerMILLSimuPointList = ClearPowerMILLPointListForUnsupportedArcs(oPowerMILLSimuPointList)
        End If

        'Throw an event for loading finished
        RaiseEvent LoadingFinished(New Object, New LoadingFinished(""))
        RemoveHandler LoadingStarted, AddressOf Events.LoadingSimulationStartedHandler
        RemoveHandler LoadingProgress, AddressOf Events.LoadingSimulationInProgressHandler
        RemoveHandler LoadingFinished, AddressOf Events.LoadingSimulationFinishedHandler

        'Return
        Return oPowerMILLSimuPointList

    End Function

    ''' <summary>
    ''' Load CNC toolpath
    ''' </summary>
    ''' <param name="RobSimFilePath">Safe file path</param>
    ''' <param name="TransformMatrix">NC Product to Robot referential matrix - extracted from PowerMILL workplane (*.PTF file)</param>
    ''' <param name="FastMode">'True' if loading with no unit conversion facilities for ex.</param>
    ''' <returns>'PowerMILLSimuPointList' if success, 'Nothing' otherwise</returns>
    Public Shared Function LoadPowerMILLPointList(RobSimFilePath As String, TransformMatrix As MathObjects.WorkplaneMatrix, FastMode As Boolean) As PowerMILLSimuPointList

        Return LoadPowerMILLPointListWithArcs(RobSimFilePath, TransformMatrix, FastMode)

    End Function

    ''' <summary>
    ''' Adjusts toolpath to unsupported arcs
    ''' </summary>
    ''' <param name="oPowerMILLSimuPointList"></param>
    ''' <returns></returns>
    Private Shared Function ClearPowerMILLPointListForUnsupportedArcs(oPowerMILLSimuPointList As PowerMILLSimuPointList) As PowerMILLSimuPointList

        ' Holds the points of the arc being walked, from its start through mid and in-arc points
        ' to its end. The start, mid and end points are kept separately for the three-point fit.
        Dim ListOfArceStartPoint As New List(Of PowerMILLSimuPoint)
        Dim oArcStartPoint As PowerMILLSimuPoint = Nothing
        Dim oArcMidPoint As PowerMILLSimuPoint = Nothing
        Dim oArcEndPoint As PowerMILLSimuPoint = Nothing

        For Each _point As PowerMILLSimuPoint In oPowerMILLSimuPointList.Points

            Select Case _point.PointGeometry

                Case PowerMILLSimuPoint.enumPointGeometry.ArcStart ' arc start

                    ListOfArceStartPoint = New List(Of PowerMILLSimuPoint)
                    oArcStartPoint = _point
                    ListOfArceStartPoint.Add(_point)
                Case PowerMILLSimuPoint.enumPointGeometry.ArcMid ' arc mid

                    oArcMidPoint = _point
                    ListOfArceStartPoint.Add(_point)
                Case PowerMILLSimuPoint.enumPointGeometry.ArcEnd 'arc end

                    oArcEndPoint = _point
                    ListOfArceStartPoint.Add(_point)

                    'get arc
                    Dim oArcInfo As MathObjects.ArcInfo = GetArcFromThreePoints(New MathObjects.Point(oArcStartPoint.X(True), oArcStartPoint.Y(True), oArcStartPoint.Z(True)),
                                                                   New MathObjects.Point(oArcMidPoint.X(True), oArcMidPoint.Y(True), oArcMidPoint.Z(True)),
                                                                   New MathObjects.Point(oArcEndPoint.X(True), oArcEndPoint.Y(True), oArcEndPoint.Z(True)))

                    ' When the fitted arc lies in a main plane (XY, YZ or ZX), every point collected
                    ' since the arc start, including the start and end, is set back to Point. The
                    ' points are changed in place, so the returned list is the same object that
                    ' was passed in.
                    If oArcInfo.Plane <> Enumerators.Plane.Other Then

                        For Each ArcPoint As PowerMILLSimuPoint In ListOfArceStartPoint
                            ArcPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point
                        Next
                    End If

                Case PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd 'arc start / end
                    oArcEndPoint = _point
                    ListOfArceStartPoint.Add(_point)
                    Dim oArcInfo As MathObjects.ArcInfo = GetArcFromThreePoints(New MathObjects.Point(oArcStartPoint.X(True), oArcStartPoint.Y(True), oArcStartPoint.Z(True)),
                                                                    New MathObjects.Point(oArcMidPoint.X(True), oArcMidPoint.Y(True), oArcMidPoint.Z(True)),
                                                                    New MathObjects.Point(oArcEndPoint.X(True), oArcEndPoint.Y(True), oArcEndPoint.Z(True)))
                    ' Unlike the plain ArcEnd case, an arc that closes on a shared start/end point
                    ' is also demoted when GetArcFromThreePoints reports it invalid. After
                    ' demotion this point is re-marked ArcStart so it still opens the next arc.
                    If Not (oArcInfo.Valid) OrElse oArcInfo.Plane <> Enumerators.Plane.Other Then
                        For Each ArcPoint As PowerMILLSimuPoint In ListOfArceStartPoint
                            ArcPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point
                        Next
                        _point.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStart
                        If oArcStartPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd Then
                            oArcStartPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcEnd
                        End If
                    End If
                    ' This point both closes the current arc and opens the next one, so a new
                    ' collection starts with it as the start point.
                    ListOfArceStartPoint = New List(Of PowerMILLSimuPoint)
                    oArcStartPoint = _point
                    ListOfArceStartPoint.Add(_point)

                Case PowerMILLSimuPoint.enumPointGeometry.PointInArc ' in arc point
                    ListOfArceStartPoint.Add(_point)

                Case PowerMILLSimuPoint.enumPointGeometry.Point ' point

                ' Any geometry not handled above stops the load with an exception rather than
                ' passing through unchanged.
                Case Else
                    Throw New Exception($"PRIPost.ClearPowerMILLPointListForUnsupportedArcs => Unsupported 'PointGeometry' type: {_point.PointGeometry.ToString}")

            End Select

        Next

        Return oPowerMILLSimuPointList

    End Function

#End Region


#Region "   Private writing functions"

    Private Shared Function IsRobotConfigurationChanged(oPoint As PowerMILLSimuPoint) As Boolean

        'Return result
        Return Not IsSamePointConfiguration(oPoint, Properties.PreviousPowerMILLSimuPointLocal)

    End Function

    ''' <summary>
    ''' A missing previous point counts as a different configuration, so IsRobotConfigurationChanged
    ''' returns True for the first point. Both points are converted the same way, and all nine
    ''' configuration settings must match.
    ''' </summary>
    Private Shared Function IsSamePointConfiguration(oPoint As PowerMILLSimuPoint, oPrevPoint As PowerMILLSimuPoint) As Boolean

        'No previous point
        If oPrevPoint Is Nothing Then Return False

        'Compare
        Dim _PRIPostRobotPoint As PRIPostRobotPoint = GlobalVariables.oRobot.ConvertPowerMILLPointToPRIPostPoint(oPoint, True)
        Dim _PRIPostRobotPrevPoint As PRIPostRobotPoint = GlobalVariables.oRobot.ConvertPowerMILLPointToPRIPostPoint(oPrevPoint, True)
        If _PRIPostRobotPrevPoint.ConfigurationSetting1 = _PRIPostRobotPoint.ConfigurationSetting1 AndAlso _PRIPostRobotPrevPoint.ConfigurationSetting2 = _PRIPostRobotPoint.ConfigurationSetting2 AndAlso
            _PRIPostRobotPrevPoint.ConfigurationSetting3 = _PRIPostRobotPoint.ConfigurationSetting3 AndAlso _PRIPostRobotPrevPoint.ConfigurationSetting4 = _PRIPostRobotPoint.ConfigurationSetting4 AndAlso
            _PRIPostRobotPrevPoint.ConfigurationSetting5 = _PRIPostRobotPoint.ConfigurationSetting5 AndAlso _PRIPostRobotPrevPoint.ConfigurationSetting6 = _PRIPostRobotPoint.ConfigurationSetting6 AndAlso
            _PRIPostRobotPrevPoint.ConfigurationSetting7 = _PRIPostRobotPoint.ConfigurationSetting7 AndAlso _PRIPostRobotPrevPoint.ConfigurationSetting8 = _PRIPostRobotPoint.ConfigurationSetting8 AndAlso
            _PRIPostRobotPrevPoint.ConfigurationSetting9 = _PRIPostRobotPoint.ConfigurationSetting9 Then Return True

        'Return result
        Return False

    End Function

    ''' <summary>
    ''' Write main files
    ''' </summary>
    ''' <param name="MainFileType"><see cref="PRIPostProcessor.File.enumFileType"/></param>
    ''' <param name="oToolpath">Current toolpath</param>
    ''' <param name="oPreviousToolpath">Previous toolpath</param>
    ''' <param name="oNextToolpath">Next toolpath</param>
    ''' <param name="PPCommand">PP Command</param>
    ''' <param name="Arguments">Arguments of Print main files</param>
    ''' <returns></returns>
    Friend Shared Function WriteMainFile(MainFileType As PRIPostProcessor.File.enumFileType, FilesDirectory As String, oToolpath As NcObjects.NCToolpath, oPreviousToolpath As NcObjects.NCToolpath, oNextToolpath As NcObjects.NCToolpath, PPCommand As PRIPostProcessor.File.enumCommand, Arguments As PrintMainFilesArguments) As List(Of PRIPostProcessor.File)

        'Parameters
        Dim ClosedFiles As New List(Of PRIPostProcessor.File)
        ' Marks the first call for a program, and only then are file names and paths set. The flag
        ' is set on start commands even when no counter has IsFile visibility.
        Dim ResetCounters As Boolean = False

        'Reset counter if needed
        If PPCommand = PRIPostProcessor.File.enumCommand.ProgramStart Or PPCommand = PRIPostProcessor.File.enumCommand.ProgramStartSplit Then

            'Reset counters
            For Each oCounter As Counter In GlobalVariables.oRobot.PostProcessor.Counters.Items
                ' Only counters with IsFile visibility restart at each program start; other
                ' counters keep their values.
                If oCounter.Visibility = Counter.enumVisibility.IsFile Then oCounter.Reset()
            Next
            ResetCounters = True

        End If

        'Loop through the robot's files
        For Each oFile As PRIPostProcessor.File In GlobalVariables.oRobot.PostProcessor.Files

            'Process only if correct file type
            If oFile.Type = MainFileType Then

                'Set file name and file path if first call to current file
                If ResetCounters Then
                    SetFileNamesAndPath(FilesDirectory, oFile, oToolpath, -1)
                End If

                'Set related command value
                Dim oCommandValue As PRIPostProcessor.File.CommandValue

                ' 1/ if oCNCSimuAction => Write oCNCSimuAction into files
                ' 2/ if oCNCSimuToolpath Then => Write Toolpath file events AND Toolpath / NC program events into files
                ' 3/ if oCNCSimuToolpath is NOT given => Write NC program events into files
                If Arguments.HardCodedActionText = "" Then
                    ' Without a toolpath, the command is looked up as if for a Toolpath file type.
                    If oToolpath Is Nothing Then
                        oCommandValue = oFile(PPCommand, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                    Else
                        oCommandValue = oFile(PPCommand, 0, oToolpath.FileType)
                    End If
                Else
                    ' Hard-coded action text replaces the command lookup. Files that do not
                    ' include user-defined actions get empty text instead.
                    If oFile.IncludeUserDefinedAction Then
                        oCommandValue = New PRIPostProcessor.File.CommandValue(Arguments.HardCodedActionText)
                    Else
                        oCommandValue = New PRIPostProcessor.File.CommandValue("")
                    End If
                End If

                'Replace variables
                Dim sLineAfterVariableReplacement As String = ""
                If oToolpath Is Nothing Then
                    'Replace the variables (separate the variables section in output file and do the replacement)
                    If oCommandValue.Text.Trim <> "" Then
                        sLineAfterVariableReplacement = ReplaceVariables(oCommandValue, oFile, Nothing, Nothing, Nothing, Nothing, Arguments)
                    End If
                Else
                    'Replace the variables (separate the variables section in output file and do the replacement)
                    If oCommandValue.Text.Trim <> "" Then
                        If Not (oToolpath.Points Is Nothing) AndAlso oToolpath.Points.Points.Count > 0 Then
                            ' The first point of the toolpath is passed for point variables. A
                            ' toolpath with no point list or no points passes Nothing.
                            sLineAfterVariableReplacement = ReplaceVariables(oCommandValue, oFile, oToolpath, oPreviousToolpath, oNextToolpath, oToolpath.Points.Points(0), Arguments)
                        Else
                            sLineAfterVariableReplacement = ReplaceVariables(oCommandValue, oFile, oToolpath, oPreviousToolpath, oNextToolpath, Nothing, Arguments)
                        End If
                    End If
                End If

                'CNC toolpath variables replacement
                If GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpathVariables.Count > 0 Then
                    ' This pass runs on the output of ReplaceVariables, so toolpath variables are
                    ' replaced after the post-processor variables.
                    sLineAfterVariableReplacement = Functions.ReplaceVariablesDictionary(sLineAfterVariableReplacement, GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpathVariables)
                End If

                'Print line to buffer
                PrintToBuffer(oFile, sLineAfterVariableReplacement)

                'Remind which files need to be closed
                If PPCommand = PRIPostProcessor.File.enumCommand.ProgramEnd Or PPCommand = PRIPostProcessor.File.enumCommand.ProgramEndSplit Then
                    ' Only ProgramEnd and ProgramEndSplit report files here. For every other
                    ' command the returned list is empty.
                    ClosedFiles.Add(oFile)
                End If

            End If

        Next

        'Return
        Return ClosedFiles

    End Function

    ''' <summary>
    ''' Write CNC toolpath action
    ''' </summary>
    ''' <param name="TPSettings">CNC toolpath settings</param>
    ''' <param name="NCAction">CNC toolpath action</param>
    Friend Shared Sub WriteCNCToolpathAction(TPSettings As ToolpathFileSettings, NCAction As NcObjects.NCUserAction)

        'Print Action
        For Each oFile As PRIPostProcessor.File In GlobalVariables.oRobot.PostProcessor.Files
            ' The action is written to every post-processor file, whatever its type.
            PrintToBuffer(oFile, NCAction.GetFormattedAction)
        Next

    End Sub

#End Region


#End Region


End Class
