' Turns one toolpath of points into robot program output by sending an ordered series of commands
' to WriteToolpathFile: program and toolpath headers, then one or more move commands per point,
' then toolpath and program footers. CreateRobotSubProgramToolpathWithArcs walks the points. It
' hands straight moves to WriteRobotToolpathPoint and gathers arc points in a local list and in
' the shared Arc_Start, Arc_Mid and Arc_End fields until an arc end arrives. At that point
' WriteRobotCircularMovePoints writes a three-point arc, or the gathered points are written one by
' one. The previous point and the kind of the last move command pass by reference through these
' helpers, so each one decides its feedrate and move-type commands from what was written last.
' When a toolpath is split over several files, plunge and retract moves join the pieces, and
' PatchFileWithNextAndPreviousSettings fills each generated file's previous and next variables
' from its neighbours.
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathObjects.Matrix

Partial Public Class NcProgram
#Region "Events"
#End Region

    ''' <summary>
    ''' Writes one file of a toolpath, which may be one piece of a split toolpath. It returns the
    ''' list from the last WriteToolpathFile call, because every call's result replaces
    ''' oSubToolpathResultList. oPreviousPoint comes in from the caller and goes back holding the
    ''' last point written, so a following call continues from it. The point list must hold at least
    ''' one point, because its first and last entries are read by index for the header and footer
    ''' commands.
    ''' </summary>
    Friend Shared Function CreateRobotSubProgramToolpathWithArcs(ByRef TPSettings As ToolpathFileSettings, ByRef oPreviousPoint As PowerMILLSimuPoint) As List(Of SubToolpathResultObj)
        ' Handlers are attached for this call and removed at its end, also on an exception.
        ' Attaching them again without the matching RemoveHandler would make each event reach the
        ' same handler more than once.
        AddHandler PostProcessingStarted, AddressOf Events.PostProcessingStartedHandler
        AddHandler PostProcessingInProgress, AddressOf Events.PostProcessingInProgressHandler
        AddHandler PostProcessingFinished, AddressOf Events.PostProcessingFinishedHandler
        Try
        ' Raised inside the Try, so an exception thrown from here on still reaches the Finally
        ' that detaches the handlers.
        RaiseEvent PostProcessingStarted(New Object(), New PostprocessingStarted(TPSettings.NCToolPath.Name))

        Dim oSubToolpathResultList As List(Of SubToolpathResultObj)
        Dim previousPoint As PowerMILLSimuPoint
        Dim listOfPoints As List(Of PowerMILLSimuPoint)
        ' Split-position flags. For a middle piece of a split toolpath both first and last stay
        ' False, so that piece gets the split header, the split footer, a plunge at its start and
        ' a retract at its end.
        Dim IsActualToolpathSplitted As Boolean
        Dim IsFirstFileFromActualToolpath As Boolean
        Dim IsLastFileFromActualToolpath As Boolean
        ' Kind of the last move command written. WriteRobotToolpathPoint uses it to decide whether
        ' a FeedrateSet is needed, and the arc writer leaves ArcMoveEnd or LinearMove here.
        Dim actualToolpathType As RobotSimulationLibrary.PRIPostProcessor.File.enumCommand
        ' One-based position of the point being handled. It is compared with 1 and with the point
        ' count to choose the first-point, last-point or middle-point branch.
        Dim actualPoint As Integer

        oSubToolpathResultList = New List(Of SubToolpathResultObj)

        listOfPoints = New List(Of PowerMILLSimuPoint)
        ' The arc fields are shared with WriteRobotCircularMovePoints, so they are cleared to keep
        ' a half-built arc from an earlier call out of this toolpath.
        Arc_Start = Nothing
        Arc_Mid = Nothing
        Arc_End = Nothing

        IsActualToolpathSplitted = False
        IsFirstFileFromActualToolpath = False
        IsLastFileFromActualToolpath = False

        ' Example: with Robot_NumberOfFiles = 3, file 1 is first, file 3 is last and file 2 is
        ' neither. With a single file the toolpath is unsplit, both flags stay False, and the
        ' later checks then write the normal header and footer.
        If TPSettings.Robot_NumberOfFiles > 1 Then
            ' The global flag is set in both branches, so a value left by a previously written
            ' toolpath never remains.
            oRobot.PostProcessor.GlobalProperties.IsCurrentToolpathSplitted = True
            IsActualToolpathSplitted = True
            If TPSettings.Robot_FileNumber = 1 Then
                IsFirstFileFromActualToolpath = True
                IsLastFileFromActualToolpath = False
            End If
            If TPSettings.Robot_FileNumber = TPSettings.Robot_NumberOfFiles Then
                IsFirstFileFromActualToolpath = False
                IsLastFileFromActualToolpath = True
            End If
        Else
            oRobot.PostProcessor.GlobalProperties.IsCurrentToolpathSplitted = False
            IsActualToolpathSplitted = False
        End If

        ' Starts as JointMove, so the first linear move written through WriteRobotToolpathPoint is
        ' always preceded by a FeedrateSet.
        actualToolpathType = PRIPostProcessor.File.enumCommand.JointMove

        ' Only a continuation piece gets the split header; the first piece and an unsplit toolpath
        ' get the normal program header. Both headers, and ToolpathStart below, take the first
        ' point as their data.
        If IsActualToolpathSplitted And Not IsFirstFileFromActualToolpath Then
            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ProgramStartSplit, TPSettings.NCToolPath.Points.Points(0))
        Else
            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ProgramStart, TPSettings.NCToolPath.Points.Points(0))
        End If

        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ToolpathStart, TPSettings.NCToolPath.Points.Points(0))

        actualPoint = 0

        For Each currentPoint In TPSettings.NCToolPath.Points.Points
            ' Checked before each point. On a stop the loop exits, but the toolpath and program
            ' footers below are still written.
            If StopPostprocessing = True Then
                Exit For
            End If

            actualPoint += 1

            ' A toolpath with a single point takes only this branch and never the last-point
            ' branch, so no ToolpathPointLast and no split retract is written for it.
            If actualPoint = 1 Then
                ' A continuation piece starts away from the part. When retraction is on and the
                ' first point is a cutting-like move, the robot first joint-moves to a point
                ' offset from it by SplitRetractDistance and then plunges down to it.
                If IsActualToolpathSplitted And Not IsFirstFileFromActualToolpath Then
                    Dim bRetractMoveAddedAtTheBeginningOfTheFile As Boolean = False
                    Dim tempRealFeedrate As Double = 0.0
                    If oRobot.PostProcessor.IsRetractionMoveEnabled = True Then
                        If IsPointACuttingMoveOrSimilarForRetraction(currentPoint) = True Then
                            bRetractMoveAddedAtTheBeginningOfTheFile = True
                            Dim splitRetractPoint As New PowerMILLSimuPoint(currentPoint, oRobot.PostProcessor.SplitRetractDistance)
                            ' The real feedrate is saved because currentPoint's own Feedrate is
                            ' overwritten with the plunge feedrate. It is restored after the
                            ' linear move below, but only in the non-transition branch.
                            tempRealFeedrate = currentPoint.Feedrate
                            splitRetractPoint.Feedrate = oRobot.PostProcessor.SplitPlungeFeedrate
                            currentPoint.Feedrate = oRobot.PostProcessor.SplitPlungeFeedrate
                            ' Command order: plunge-start marker, feedrate, joint move to the
                            ' offset point, plunge-end marker. The move to currentPoint itself
                            ' follows below.
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.SplitRetractionMovePlungeStart, splitRetractPoint)
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, currentPoint)
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.JointMove, splitRetractPoint)
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.SplitRetractionMovePlungeEnd, splitRetractPoint)
                            ' The offset point becomes the previous point, so the following
                            ' move-type and feedrate decisions compare against it instead of the
                            ' point passed in by the caller.
                            oPreviousPoint = splitRetractPoint
                            actualToolpathType = PRIPostProcessor.File.enumCommand.JointMove
                            Properties.PreviousPowerMILLSimuPointLocal = splitRetractPoint
                        End If
                    End If

                    ' A transition piece writes its first point like any other point; every other
                    ' file type reaches it with a FeedrateSet and a linear move.
                    If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                        WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                    Else
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, currentPoint)
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.LinearMove, currentPoint)

                        ' Example: a real feedrate of 2000 with a SplitPlungeFeedrate of 500
                        ' restores 2000 and writes a second FeedrateSet. If both are 500, no extra
                        ' command is written.
                        If bRetractMoveAddedAtTheBeginningOfTheFile Then
                            currentPoint.Feedrate = tempRealFeedrate

                            If currentPoint.Feedrate <> oRobot.PostProcessor.SplitPlungeFeedrate Then
                                oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, currentPoint)
                            End If
                        End If

                        ' previousPoint falls back to the current point when nothing has been
                        ' written yet, so the move-type commands always get a point.
                        ' GetMoveTypeEnd and GetMoveTypeStart still receive oPreviousPoint itself,
                        ' which may be Nothing.
                        If oPreviousPoint Is Nothing Then previousPoint = currentPoint Else previousPoint = oPreviousPoint

                        ' The end command for the previous move type is written before the start
                        ' command for the new one, each carrying the previous point.
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeEnd(currentPoint, oPreviousPoint), previousPoint)
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeStart(currentPoint, oPreviousPoint), previousPoint)

                        ' Previous point and move kind are updated so the next point is compared
                        ' with this linear move.
                        oPreviousPoint = currentPoint
                        actualToolpathType = PRIPostProcessor.File.enumCommand.LinearMove
                    End If
                Else
                    ' Not a continuation piece: how the first point is reached depends on the file
                    ' type, and any unsupported type stops the write with an exception.
                    If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                        WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                    ElseIf TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Home Then
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, currentPoint)
                        ' A Home piece reaches its first point with an axis move and records
                        ' JointMove as the last command kind.
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.AxisMove, currentPoint)

                        oPreviousPoint = currentPoint
                        actualToolpathType = PRIPostProcessor.File.enumCommand.JointMove
                    ElseIf TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Toolpath Then
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, currentPoint)
                        ' FirstMoveType chooses the approach: a joint move, an axis move, or an
                        ' axis move followed by a joint move to the same point. For any other
                        ' value no approach move is written, but ToolpathPointFirst still follows.
                        Select Case oRobot.PostProcessor.FirstMoveType
                            Case FirstMoveType.JointLinear
                                oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.JointMove, currentPoint)
                            Case FirstMoveType.AxisLinear
                                oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.AxisMove, currentPoint)
                            Case FirstMoveType.AxisJointLinear
                                oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.AxisMove, currentPoint)
                                oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.JointMove, currentPoint)
                        End Select

                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ToolpathPointFirst, currentPoint)

                        oPreviousPoint = currentPoint
                        ' JointMove is recorded even after an axis-only approach, so a linear move
                        ' that follows still gets a FeedrateSet.
                        actualToolpathType = PRIPostProcessor.File.enumCommand.JointMove
                    Else
                        Throw New Exception("CreateRobotSubProgramToolpathWithArcs -> Case Not supported: " & TPSettings.NCToolPath.FileType.ToString)
                    End If
                End If
            ElseIf actualPoint = TPSettings.NCToolPath.Points.Points.Count Then
                ' Last point of a piece that is followed by another piece. It is written normally,
                ' and then a retract is added so the next piece can plunge back in.
                If IsActualToolpathSplitted And Not IsLastFileFromActualToolpath Then
                    If oPreviousPoint Is Nothing Then previousPoint = currentPoint Else previousPoint = oPreviousPoint

                    ' Here the move-type commands are written before the geometry switch, for arc
                    ' points as well as plain points.
                    oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeEnd(currentPoint, oPreviousPoint), previousPoint)
                    oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeStart(currentPoint, oPreviousPoint), previousPoint)

                    If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                        WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                    Else
                        ' Same arc handling as in the middle-point branch below. ArcStart opens a
                        ' new list, ArcMid and PointInArc extend it, and ArcEnd or ArcStartArcEnd
                        ' closes the arc.
                        Select Case currentPoint.PointGeometry
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcStart
                                listOfPoints = New List(Of PowerMILLSimuPoint)
                                listOfPoints.Add(currentPoint)
                                Arc_Start = currentPoint
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcMid
                                listOfPoints.Add(currentPoint)
                                Arc_Mid = currentPoint
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcEnd
                                listOfPoints.Add(currentPoint)
                                Arc_End = currentPoint
                                Dim oArcInfo As MathObjects.ArcInfo = Global.RobotSimulationLibrary.MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True), Arc_Start.Y(True), Arc_Start.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_Mid.X(True), Arc_Mid.Y(True), Arc_Mid.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_End.X(True), Arc_End.Y(True), Arc_End.Z(True)))

                                If oArcInfo.Plane = Enumerators.Plane.XY Then
                                    WriteRobotCircularMovePoints(TPSettings, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                Else
                                    Arc_Mid = Nothing
                                    Arc_End = Nothing
                                    For Each pointToCheck As PowerMILLSimuPoint In listOfPoints
                                        WriteCNCToolpathPoint(TPSettings, pointToCheck, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                    Next
                                End If
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                                Arc_End = currentPoint
                                Dim oArcInfo As MathObjects.ArcInfo = Global.RobotSimulationLibrary.MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True), Arc_Start.Y(True), Arc_Start.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_Mid.X(True), Arc_Mid.Y(True), Arc_Mid.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_End.X(True), Arc_End.Y(True), Arc_End.Z(True)))

                                If oArcInfo.Plane = Enumerators.Plane.XY Then
                                    WriteRobotCircularMovePoints(TPSettings, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                Else
                                    Arc_Mid = Nothing
                                    Arc_End = Nothing
                                    For Each pointToCheck As PowerMILLSimuPoint In listOfPoints
                                        WriteCNCToolpathPoint(TPSettings, pointToCheck, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                    Next
                                End If

                                Arc_Start = New PowerMILLSimuPoint(currentPoint)
                                Arc_Start.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                                listOfPoints = New List(Of PowerMILLSimuPoint)
                                listOfPoints.Add(Arc_Start)
                            Case PowerMILLSimuPoint.enumPointGeometry.Point
                                WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                            Case PowerMILLSimuPoint.enumPointGeometry.PointInArc
                                listOfPoints.Add(currentPoint)
                            Case Else
                                Throw New Exception("CreateSubProgramToolpathWithArcs -> Geometry not supported: " & currentPoint.PointGeometry & " " & currentPoint.PointGeometry.ToString)
                        End Select
                    End If

                    ' Retract at the end of a non-final piece. currentPoint's feedrate is
                    ' overwritten with SplitRetractFeedrate, and a linear move goes to the point
                    ' offset by SplitRetractDistance, between retract-start and retract-end
                    ' markers. The plunge at the start of a piece uses a joint move instead.
                    If oRobot.PostProcessor.IsRetractionMoveEnabled = True Then
                        If IsPointACuttingMoveOrSimilarForRetraction(currentPoint) = True Then
                            Dim splitRetractPoint As New PowerMILLSimuPoint(currentPoint, oRobot.PostProcessor.SplitRetractDistance)
                            currentPoint.Feedrate = oRobot.PostProcessor.SplitRetractFeedrate
                            splitRetractPoint.Feedrate = oRobot.PostProcessor.SplitRetractFeedrate
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.SplitRetractionMoveRetractStart, splitRetractPoint)
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, currentPoint)
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.LinearMove, splitRetractPoint)
                            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.SplitRetractionMoveRetractEnd, splitRetractPoint)
                            ' The offset point goes back to the caller as the previous point. The
                            ' shared PreviousPowerMILLSimuPointLocal set here is overwritten with
                            ' currentPoint after the branches.
                            oPreviousPoint = splitRetractPoint
                            actualToolpathType = PRIPostProcessor.File.enumCommand.LinearMove
                            Properties.PreviousPowerMILLSimuPointLocal = splitRetractPoint
                        End If
                    End If
                Else
                    ' Last point of an unsplit toolpath or of the final piece.
                    If oPreviousPoint Is Nothing Then previousPoint = currentPoint Else previousPoint = oPreviousPoint

                    oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeEnd(currentPoint, oPreviousPoint), previousPoint)
                    oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeStart(currentPoint, oPreviousPoint), previousPoint)

                    If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                        WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                    Else
                        ' Same arc handling as in the middle-point branch below.
                        Select Case currentPoint.PointGeometry
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcStart
                                listOfPoints = New List(Of PowerMILLSimuPoint)
                                listOfPoints.Add(currentPoint)
                                Arc_Start = currentPoint
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcMid
                                listOfPoints.Add(currentPoint)
                                Arc_Mid = currentPoint
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcEnd
                                listOfPoints.Add(currentPoint)
                                Arc_End = currentPoint
                                Dim oArcInfo As MathObjects.ArcInfo = Global.RobotSimulationLibrary.MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True), Arc_Start.Y(True), Arc_Start.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_Mid.X(True), Arc_Mid.Y(True), Arc_Mid.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_End.X(True), Arc_End.Y(True), Arc_End.Z(True)))

                                If oArcInfo.Plane = Enumerators.Plane.XY Then
                                    WriteRobotCircularMovePoints(TPSettings, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                Else
                                    Arc_Mid = Nothing
                                    Arc_End = Nothing
                                    For Each pointToCheck As PowerMILLSimuPoint In listOfPoints
                                        WriteCNCToolpathPoint(TPSettings, pointToCheck, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                    Next
                                End If
                            Case PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                                Arc_End = currentPoint
                                Dim oArcInfo As MathObjects.ArcInfo = Global.RobotSimulationLibrary.MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True), Arc_Start.Y(True), Arc_Start.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_Mid.X(True), Arc_Mid.Y(True), Arc_Mid.Z(True)),
                                                                                                                                    New MathObjects.Point(Arc_End.X(True), Arc_End.Y(True), Arc_End.Z(True)))

                                If oArcInfo.Plane = Enumerators.Plane.XY Then
                                    WriteRobotCircularMovePoints(TPSettings, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                Else
                                    Arc_Mid = Nothing
                                    Arc_End = Nothing
                                    For Each pointToCheck As PowerMILLSimuPoint In listOfPoints
                                        WriteCNCToolpathPoint(TPSettings, pointToCheck, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                    Next
                                End If

                                Arc_Start = New PowerMILLSimuPoint(currentPoint)
                                Arc_Start.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                                listOfPoints = New List(Of PowerMILLSimuPoint)
                                listOfPoints.Add(Arc_Start)
                            Case PowerMILLSimuPoint.enumPointGeometry.Point
                                WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                            Case PowerMILLSimuPoint.enumPointGeometry.PointInArc
                                listOfPoints.Add(currentPoint)
                            Case Else
                                Throw New Exception("CreateSubProgramToolpathWithArcs -> Geometry not supported: " & currentPoint.PointGeometry & " " & currentPoint.PointGeometry.ToString)
                        End Select

                        ' ToolpathPointLast comes after the geometry switch and is written only
                        ' for non-transition pieces.
                        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ToolpathPointLast, currentPoint)
                    End If
                End If
            Else
                ' In the middle of the toolpath, move-type commands are written here only for
                ' plain points; arc points are left to the arc handling below.
                If currentPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.Point Then
                    If oPreviousPoint Is Nothing Then previousPoint = currentPoint Else previousPoint = oPreviousPoint

                    oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeEnd(currentPoint, oPreviousPoint), previousPoint)
                    oSubToolpathResultList = WriteToolpathFile(TPSettings, GetMoveTypeStart(currentPoint, oPreviousPoint), previousPoint)
                End If

                If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                    WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                Else
                    ' Arc state machine. ArcStart opens a fresh list and sets Arc_Start, ArcMid
                    ' appends and sets Arc_Mid, PointInArc only appends, and ArcEnd or
                    ' ArcStartArcEnd closes the arc. Points between start and end produce no
                    ' output until the arc closes.
                    Select Case currentPoint.PointGeometry
                        Case PowerMILLSimuPoint.enumPointGeometry.ArcStart
                            listOfPoints = New List(Of PowerMILLSimuPoint)
                            listOfPoints.Add(currentPoint)
                            Arc_Start = currentPoint
                        Case PowerMILLSimuPoint.enumPointGeometry.ArcMid
                            listOfPoints.Add(currentPoint)
                            Arc_Mid = currentPoint
                        Case PowerMILLSimuPoint.enumPointGeometry.ArcEnd
                            listOfPoints.Add(currentPoint)
                            Arc_End = currentPoint
                            ' The arc is built from the X(True), Y(True) and Z(True) values of the
                            ' three arc points, and only the plane of the result is used.
                            ' Arc_Start and Arc_Mid must already have been set by earlier points
                            ' of this arc.
                            Dim oArcInfo As MathObjects.ArcInfo = Global.RobotSimulationLibrary.MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True), Arc_Start.Y(True), Arc_Start.Z(True)),
                                                                                                                                New MathObjects.Point(Arc_Mid.X(True), Arc_Mid.Y(True), Arc_Mid.Z(True)),
                                                                                                                                New MathObjects.Point(Arc_End.X(True), Arc_End.Y(True), Arc_End.Z(True)))

                            ' An arc in the XY plane is written as one circular move from its
                            ' three points, so its PointInArc entries are not written. Any other
                            ' plane clears Arc_Mid and Arc_End and writes every collected point
                            ' singly through WriteCNCToolpathPoint.
                            If oArcInfo.Plane = Enumerators.Plane.XY Then
                                WriteRobotCircularMovePoints(TPSettings, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                            Else
                                Arc_Mid = Nothing
                                Arc_End = Nothing
                                For Each pointToCheck As PowerMILLSimuPoint In listOfPoints
                                    WriteCNCToolpathPoint(TPSettings, pointToCheck, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                Next
                            End If
                        ' ArcStartArcEnd ends one arc and starts the next at the same point.
                        ' currentPoint is not appended to the old list. Instead a copy of it,
                        ' marked ArcStartArcEnd, becomes the new Arc_Start and the first entry of
                        ' a fresh list, and WriteRobotCircularMovePoints reads that mark when
                        ' writing the chained arc.
                        Case PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                            Arc_End = currentPoint
                            Dim oArcInfo As MathObjects.ArcInfo = Global.RobotSimulationLibrary.MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True), Arc_Start.Y(True), Arc_Start.Z(True)),
                                                                                                                                New MathObjects.Point(Arc_Mid.X(True), Arc_Mid.Y(True), Arc_Mid.Z(True)),
                                                                                                                                New MathObjects.Point(Arc_End.X(True), Arc_End.Y(True), Arc_End.Z(True)))

                            If oArcInfo.Plane = Enumerators.Plane.XY Then
                                WriteRobotCircularMovePoints(TPSettings, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                            Else
                                Arc_Mid = Nothing
                                Arc_End = Nothing
                                For Each pointToCheck As PowerMILLSimuPoint In listOfPoints
                                    WriteCNCToolpathPoint(TPSettings, pointToCheck, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                                Next
                            End If

                            Arc_Start = New PowerMILLSimuPoint(currentPoint)
                            Arc_Start.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd
                            listOfPoints = New List(Of PowerMILLSimuPoint)
                            listOfPoints.Add(Arc_Start)
                        Case PowerMILLSimuPoint.enumPointGeometry.Point
                            WriteRobotToolpathPoint(TPSettings, currentPoint, oPreviousPoint, actualToolpathType, oSubToolpathResultList)
                        Case PowerMILLSimuPoint.enumPointGeometry.PointInArc
                            listOfPoints.Add(currentPoint)
                        Case Else
                            Throw New Exception("PRIPost.CreateSubProgramToolpathWithArcs -> Geometry not supported: " & currentPoint.PointGeometry & " " & currentPoint.PointGeometry.ToString)
                    End Select
                End If
            End If

            ' Stored after every point, whichever branch ran, so it replaces an offset point
            ' stored above.
            Properties.PreviousPowerMILLSimuPointLocal = currentPoint

            ' Progress reports the one-based position against the total, for example 5 of 120.
            RaiseEvent PostProcessingInProgress(New Object(), New PostprocessingProgress(actualPoint, TPSettings.NCToolPath.Points.Points.Count, TPSettings.NCToolPath.Name))
        Next

        ' The footers take the last point of the list, also when the loop stopped early.
        oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ToolpathEnd, TPSettings.NCToolPath.Points.Points(TPSettings.NCToolPath.Points.Points.Count - 1))

        ' Same split test as the header: the first and middle pieces get the split footer, and the
        ' last piece or an unsplit toolpath gets the normal one.
        If IsActualToolpathSplitted And Not IsLastFileFromActualToolpath Then
            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ProgramEndSplit, TPSettings.NCToolPath.Points.Points(TPSettings.NCToolPath.Points.Points.Count - 1))
        Else
            oSubToolpathResultList = WriteToolpathFile(TPSettings, PRIPostProcessor.File.enumCommand.ProgramEnd, TPSettings.NCToolPath.Points.Points(TPSettings.NCToolPath.Points.Points.Count - 1))
        End If

        ' Cleared so a later toolpath does not start from this toolpath's last point.
        Properties.PreviousPowerMILLSimuPointLocal = Nothing

        RaiseEvent PostProcessingFinished(New Object, New PostprocessingFinished(""))

        Return oSubToolpathResultList
        Finally
            RemoveHandler PostProcessingStarted, AddressOf Events.PostProcessingStartedHandler
            RemoveHandler PostProcessingInProgress, AddressOf Events.PostProcessingInProgressHandler
            RemoveHandler PostProcessingFinished, AddressOf Events.PostProcessingFinishedHandler
        End Try
    End Function

    ''' <summary>
    ''' Writes one straight point as a linear or joint move and updates the ByRef previous point and
    ''' last command kind. A FeedrateSet is written when the point's feedrate changed or when a
    ''' linear move follows a joint move. Example: after JointMove, a Linear point with an unchanged
    ''' feedrate still gets a FeedrateSet, but a Joint point after LinearMove with an unchanged
    ''' feedrate does not. Any other move type throws before the previous point is updated.
    ''' </summary>
    Private Shared Sub WriteRobotToolpathPoint(ByVal oTPSettings As ToolpathFileSettings, ByVal oPoint As PowerMILLSimuPoint, ByRef oPreviousPoint As PowerMILLSimuPoint,
                                                ByRef oPreviousPointType As PRIPostProcessor.File.enumCommand, ByRef oSubToolpathResultList As List(Of SubToolpathResultObj))
        If oPoint.FeedrateChanged = True Or (oPreviousPointType = PRIPostProcessor.File.enumCommand.JointMove And oPoint.RobotMoveType = RobotMoveType.Linear) Then
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, oPoint)
        End If

        If oPoint.RobotMoveType = RobotMoveType.Linear Then
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.LinearMove, oPoint)
            oPreviousPointType = PRIPostProcessor.File.enumCommand.LinearMove
        ElseIf oPoint.RobotMoveType = RobotMoveType.Joint Then
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.JointMove, oPoint)
            oPreviousPointType = PRIPostProcessor.File.enumCommand.JointMove
        Else
            Throw New Exception("PRIPost.WriteRobotToolpathPoint -> RobotMoveType '" & oPoint.RobotMoveType.ToString & "' not implemented!")
        End If

        oPreviousPoint = oPoint
    End Sub

    ''' <summary>
    ''' Writes the arc held in Arc_Start, Arc_Mid and Arc_End as ArcMoveStart, ArcMoveMid and
    ''' ArcMoveEnd commands, each preceded by move-type end and start commands, so the caller must
    ''' set all three fields first. On return the previous point is Arc_End, and the last command
    ''' kind is ArcMoveEnd, or LinearMove when a trailing linear move is configured.
    ''' </summary>
    Private Shared Sub WriteRobotCircularMovePoints(ByVal oTPSettings As ToolpathFileSettings, ByRef oPreviousPoint As PowerMILLSimuPoint,
                                                        ByRef oPreviousPointType As PRIPostProcessor.File.enumCommand, ByRef oSubToolpathResultList As List(Of SubToolpathResultObj))
        Dim previousPoint As PowerMILLSimuPoint
        Dim bWriteArcMoveStart As Boolean = False

        ' A chained arc, whose start copy is marked ArcStartArcEnd, begins where the previous arc
        ' ended, so it gets an ArcMoveStart only when
        ' ArcsOutput_AddArcMoveStartBetweenTwoConsecutivesArcs is on. Every other arc start always
        ' gets one.
        If Arc_Start.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd Then
            If oRobot.PostProcessor.ArcsOutput_AddArcMoveStartBetweenTwoConsecutivesArcs = True Then
                bWriteArcMoveStart = True
            End If
        Else
            bWriteArcMoveStart = True
        End If

        If bWriteArcMoveStart Then
            If oPreviousPoint Is Nothing Then previousPoint = Arc_Start Else previousPoint = oPreviousPoint

            oSubToolpathResultList = WriteToolpathFile(oTPSettings, GetMoveTypeEnd(Arc_Start, oPreviousPoint), previousPoint)
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, GetMoveTypeStart(Arc_Start, oPreviousPoint), previousPoint)

            ' At the start point the feedrate is written only when the point marks a change. At
            ' the mid and end points it is written when it differs from the previous point's
            ' feedrate. Example: a previous point at 1000 and Arc_Mid at 800 give a FeedrateSet
            ' before ArcMoveMid, and Arc_End at 800 then gets none.
            If Arc_Start.FeedrateChanged = True Then
                oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, Arc_Start)
            End If
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.ArcMoveStart, Arc_Start)

            ' Arc_Start becomes the previous point, so the mid point's move-type and feedrate
            ' checks compare against it.
            oPreviousPoint = Arc_Start
        End If

        ' When no ArcMoveStart was written, the previous point is the one written last before this
        ' call.
        If oPreviousPoint Is Nothing Then previousPoint = Arc_Mid Else previousPoint = oPreviousPoint

        oSubToolpathResultList = WriteToolpathFile(oTPSettings, GetMoveTypeEnd(Arc_Mid, oPreviousPoint), previousPoint)
        oSubToolpathResultList = WriteToolpathFile(oTPSettings, GetMoveTypeStart(Arc_Mid, oPreviousPoint), previousPoint)

        If oPreviousPoint.Feedrate <> Arc_Mid.Feedrate Then
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, Arc_Mid)
        End If
        oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.ArcMoveMid, Arc_Mid)
        oPreviousPoint = Arc_Mid

        If oPreviousPoint Is Nothing Then previousPoint = Arc_End Else previousPoint = oPreviousPoint

        oSubToolpathResultList = WriteToolpathFile(oTPSettings, GetMoveTypeEnd(Arc_End, oPreviousPoint), previousPoint)
        oSubToolpathResultList = WriteToolpathFile(oTPSettings, GetMoveTypeStart(Arc_End, oPreviousPoint), previousPoint)

        If oPreviousPoint.Feedrate <> Arc_End.Feedrate Then
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.FeedrateSet, Arc_End)
        End If
        oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.ArcMoveEnd, Arc_End)
        oPreviousPoint = Arc_End
        ' ArcMoveEnd is recorded, so in WriteRobotToolpathPoint a following linear point gets a
        ' FeedrateSet only when its own feedrate changed.
        oPreviousPointType = PRIPostProcessor.File.enumCommand.ArcMoveEnd

        ' An optional linear move to the arc end point follows, and the last command kind then
        ' becomes LinearMove.
        If oRobot.PostProcessor.ArcsOutput_AddLinearMoveAfterArc = True Then
            oSubToolpathResultList = WriteToolpathFile(oTPSettings, PRIPostProcessor.File.enumCommand.LinearMove, Arc_End)
            oPreviousPointType = PRIPostProcessor.File.enumCommand.LinearMove
        End If
    End Sub

    ''' <summary>
    ''' Fills the previous-file and next-file variables of every generated file from its neighbours.
    ''' The outer list is in file order, and each inner list holds that file's sub-files. Sub-files
    ''' are paired by position, so a neighbour's inner list needs at least as many entries as the
    ''' current one. Example: with three files of two sub-files each, sub-file 1 of file 1 gets
    ''' sub-file 1 of file 0 as previous and sub-file 1 of file 2 as next.
    ''' </summary>
    Friend Shared Sub PatchFileWithNextAndPreviousSettings(ByVal oNCToolpathFileList As List(Of List(Of PRIPostProcessor.File)))
        For fileIndex As Integer = 0 To oNCToolpathFileList.Count - 1
            Dim actualFileList As List(Of PRIPostProcessor.File) = oNCToolpathFileList(fileIndex)
            Dim previousFileList, nextFileList As List(Of PRIPostProcessor.File)

            ' Indexing outside the list throws, and the exception is caught. The first file
            ' therefore gets Nothing as its previous list, and the last file gets Nothing as its
            ' next list.
            Try
                previousFileList = oNCToolpathFileList(fileIndex - 1)
            Catch ex As Exception
                previousFileList = Nothing
            End Try

            Try
                nextFileList = oNCToolpathFileList(fileIndex + 1)
            Catch ex As Exception
                nextFileList = Nothing
            End Try

            ' The first file has no predecessor. When it is also the only file, its next variables
            ' are replaced with Nothing too, so a one-file list takes this branch and not the
            ' last-file branch.
            If fileIndex = 0 Then
                For subFileIndex As Integer = 0 To actualFileList.Count - 1
                    ReplacePreviousFileVariables(actualFileList(subFileIndex), Nothing)
                    If nextFileList Is Nothing Then
                        ReplaceNextFileVariables(actualFileList(subFileIndex), Nothing)
                    Else
                        ReplaceNextFileVariables(actualFileList(subFileIndex), nextFileList(subFileIndex))
                    End If
                Next
            ElseIf fileIndex = oNCToolpathFileList.Count - 1 Then
                ' The last file takes its previous variables from the preceding file and gets
                ' Nothing for next.
                For subFileIndex As Integer = 0 To actualFileList.Count - 1
                    ReplacePreviousFileVariables(actualFileList(subFileIndex), previousFileList(subFileIndex))
                    ReplaceNextFileVariables(actualFileList(subFileIndex), Nothing)
                Next
            Else
                ' Middle files take both neighbours, matched by sub-file position.
                For subFileIndex As Integer = 0 To actualFileList.Count - 1
                    ReplacePreviousFileVariables(actualFileList(subFileIndex), previousFileList(subFileIndex))
                    ReplaceNextFileVariables(actualFileList(subFileIndex), nextFileList(subFileIndex))
                Next
            End If
        Next
    End Sub

End Class
