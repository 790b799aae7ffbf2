' Turns one NC toolpath into CNC program output by sending a fixed sequence of commands to
' WriteToolpathFile and by handing single points and arcs to the robot point writers.
' CreateCNCSubProgramToolpathWithArcs writes the optional program header, then the toolpath start,
' then walks the points once, and closes with the toolpath end and an optional program end. Arc
' points are collected in a local list and in the shared Arc_Start, Arc_Mid and Arc_End fields
' until an arc end arrives. The arc is then written as a circular move when it lies in the XY
' plane, or point by point otherwise. The previous point and previous move type are threaded ByRef
' through every writer, so call order matters.
Imports RobotSimulationLibrary.MathObjects
Imports enumPointGeometry = RobotSimulationLibrary.PowerMILLSimuPoint.enumPointGeometry


Partial Public Class NcProgram


#Region " POSTPROCESSOR GLOBAL VARIABLES "

#End Region

#Region " CNC ROBOT SIMU PRIPostProcessor "


#Region "WRITE ROBOT FILES"

#Region "WRITE CNC TOOLPATH"

    ''' <summary>
    ''' Returns the list produced by the latest write and leaves in oPreviousPoint whatever the last
    ''' write set. Points(0) is read before the loop, so the toolpath must hold at least one point.
    ''' The first point, the last point and the points in between each take their own branch.
    ''' Transition files bypass the arc collection and write every point singly.
    ''' </summary>
    Friend Shared Function CreateCNCSubProgramToolpathWithArcs(ByRef TPSettings As ToolpathFileSettings,
                                                               ByRef oPreviousPoint As PowerMILLSimuPoint) As List(Of SubToolpathResultObj)

        ' The handlers are attached for this run and removed when the call ends, also on an
        ' exception, so listeners hear only this call's events.
        AddHandler PostProcessingStarted, AddressOf Events.PostProcessingStartedHandler
        AddHandler PostProcessingInProgress, AddressOf Events.PostProcessingInProgressHandler
        AddHandler PostProcessingFinished, AddressOf Events.PostProcessingFinishedHandler
        Try

        ' The start event carries only the toolpath name; progress and finish events follow from
        ' the loop and the end of the method.
        If TPSettings IsNot Nothing Then
            RaiseEvent PostProcessingStarted(New Object,
                                             New PostprocessingStarted(TPSettings.NCToolPath.Name))
        End If

        ' Each WriteToolpathFile or writer call replaces or updates this list, so the value
        ' returned is the one left by the final write of the run.
        Dim SubProgramResultList As New List(Of SubToolpathResultObj)
        ' Collects the points of the arc being built, from its start through mid and in-arc points
        ' up to the arc end, for the non-XY fallback that writes them one by one.
        Dim CurrentArc As New List(Of PowerMILLSimuPoint)

        ' The arc fields are shared across calls, so they are cleared here to stop an arc left
        ' over from an earlier toolpath from being combined with this one.
        Arc_Start = Nothing
        Arc_Mid = Nothing
        Arc_End = Nothing

        ' Cleared at the start of every toolpath so a split flag set during an earlier toolpath
        ' does not carry into this one.
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.IsCurrentToolpathSplitted = False

        ' Passed ByRef to the point writers, which may change it; JointMove is also the value set
        ' after the first point of Home and Toolpath files.
        Dim PreviousPointMoveType As PRIPostProcessor.File.enumCommand = PRIPostProcessor.File.enumCommand.JointMove

        'Write Cnc start
        If TPSettings.CNC_FileStart = True Then
            ' With a file start the header is written in a fixed order: program start, fixture
            ' offset, first tool change, spindle speed, all at the first point.
            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                     PRIPostProcessor.File.enumCommand.ProgramStart,
                                                     TPSettings.NCToolPath.Points.Points(0))
            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                     PRIPostProcessor.File.enumCommand.FixtureOffsetChangeFirst,
                                                     TPSettings.NCToolPath.Points.Points(0))
            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                     PRIPostProcessor.File.enumCommand.ToolChangeFirst,
                                                     TPSettings.NCToolPath.Points.Points(0))
            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                     PRIPostProcessor.File.enumCommand.SpindleSpeedChange,
                                                     TPSettings.NCToolPath.Points.Points(0))
        Else
            ' Without a file start, a tool change is written only when the tool number differs
            ' from the previous one; for example, tool 3 after tool 3 writes nothing, and tool 5
            ' after tool 3 writes ToolChange.
            If GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool.Number <> GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool.Number Then
                SubProgramResultList = WriteToolpathFile(TPSettings,
                                                         PRIPostProcessor.File.enumCommand.ToolChange,
                                                         TPSettings.NCToolPath.Points.Points(0))
            End If
            ' The spindle speeds compared come from the global current and previous toolpaths, not
            ' from TPSettings; a change in speed writes SpindleSpeedChange at the first point.
            If GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath.Points.SpindleSpeed <> GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath.Points.SpindleSpeed Then
                SubProgramResultList = WriteToolpathFile(TPSettings,
                                                         PRIPostProcessor.File.enumCommand.SpindleSpeedChange,
                                                         TPSettings.NCToolPath.Points.Points(0))
            End If
        End If

        ' ToolpathStart is written on every path, with or without a file start, before any point.
        SubProgramResultList = WriteToolpathFile(TPSettings,
                                                 PRIPostProcessor.File.enumCommand.ToolpathStart,
                                                 TPSettings.NCToolPath.Points.Points(0))

        ' 1-based counter: 1 marks the first point and Points.Count marks the last, which drives
        ' the branch choice below.
        Dim PointNumber As Integer = 0
        For Each CurrentPoint In TPSettings.NCToolPath.Points.Points
            ' The stop flag is checked once per point; leaving early still falls through to
            ' ToolpathEnd and ProgramEnd, which use the last point of the list, not the last point
            ' processed.
            If GlobalVariables.StopPostprocessing = True Then Exit For
            PointNumber += 1

            If PointNumber = 1 Then ' first point processed and not last other wise the start, end arc move information would be lost
                ' For transition files the first point goes straight to the point writer with the
                ' incoming oPreviousPoint, so it can continue from the point left by the caller's
                ' earlier call.
                If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then

                    WriteCNCToolpathPoint(TPSettings,
                                          CurrentPoint,
                                          oPreviousPoint,
                                          PreviousPointMoveType,
                                          SubProgramResultList)

                ElseIf TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Home Then
                    ' A Home file starts with a feedrate set and an axis move to its first point,
                    ' with no ToolpathPointFirst command.
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             PRIPostProcessor.File.enumCommand.FeedrateSet,
                                                             CurrentPoint)
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             PRIPostProcessor.File.enumCommand.AxisMove,
                                                             CurrentPoint)
                    ' Resetting previous point and type here makes the next point's GetMoveTypeEnd
                    ' and GetMoveTypeStart compare against this first point.
                    oPreviousPoint = CurrentPoint
                    PreviousPointMoveType = PRIPostProcessor.File.enumCommand.JointMove

                ElseIf TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Toolpath Then
                    ' A Toolpath file sets the feedrate and then writes the approach move chosen
                    ' by the post processor's FirstMoveType.
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             PRIPostProcessor.File.enumCommand.FeedrateSet,
                                                             CurrentPoint)
                    ' A FirstMoveType that matches none of these cases writes no approach move,
                    ' and ToolpathPointFirst is still written.
                    Select Case GlobalVariables.oRobot.PostProcessor.FirstMoveType
                        Case Enumerators.FirstMoveType.JointLinear
                            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                                     PRIPostProcessor.File.enumCommand.JointMove,
                                                                     CurrentPoint)

                        Case Enumerators.FirstMoveType.AxisLinear
                            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                                     PRIPostProcessor.File.enumCommand.AxisMove,
                                                                     CurrentPoint)

                        ' AxisJointLinear writes two commands to the same point: the axis move
                        ' first, then the joint move.
                        Case Enumerators.FirstMoveType.AxisJointLinear
                            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                                     PRIPostProcessor.File.enumCommand.AxisMove,
                                                                     CurrentPoint)
                            SubProgramResultList = WriteToolpathFile(TPSettings,
                                                                     PRIPostProcessor.File.enumCommand.JointMove,
                                                                     CurrentPoint)
                    End Select

                    ' ToolpathPointFirst follows the approach move so the first point is recorded
                    ' after the machine is positioned there.
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             PRIPostProcessor.File.enumCommand.ToolpathPointFirst,
                                                             CurrentPoint)
                    oPreviousPoint = CurrentPoint
                    PreviousPointMoveType = PRIPostProcessor.File.enumCommand.JointMove

                Else
                    ' Any file type other than Transition, Home or Toolpath stops the run here;
                    ' the Finally block still detaches the event handlers.
                    Throw New Exception("CreateCNCSubProgramToolpathWithArcs -> Case Not supported: " & TPSettings.NCToolPath.FileType.ToString)
                End If

            ElseIf PointNumber = TPSettings.NCToolPath.Points.Points.Count Then ' last point processed and not first to get start and end arc move information

                ' Reached only when the path has two or more points; a single-point path takes the
                ' first-point branch, so it gets neither this move end and start pair nor
                ' ToolpathPointLast.
                Dim oPreviousPointAfterWrite As PowerMILLSimuPoint

                'Defines oPreviousPoint for start and end move points
                If oPreviousPoint Is Nothing Then
                    ' With no previous point, the move end and start commands are written at the
                    ' current point instead.
                    oPreviousPointAfterWrite = CurrentPoint
                Else
                    oPreviousPointAfterWrite = oPreviousPoint
                End If

                'Write End START & END move points
                SubProgramResultList = WriteToolpathFile(TPSettings,
                                                         GetMoveTypeEnd(CurrentPoint, oPreviousPoint),
                                                         oPreviousPointAfterWrite)
                ' End is written before Start, and both use the previous point, not the current
                ' one; each move type is derived from the pair of current and previous point.
                SubProgramResultList = WriteToolpathFile(TPSettings,
                                                         GetMoveTypeStart(CurrentPoint, oPreviousPoint),
                                                         oPreviousPointAfterWrite)

                ' For a transition file the last point is written like any other, and no
                ' ToolpathPointLast command follows.
                If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then

                    WriteCNCToolpathPoint(TPSettings,
                                          CurrentPoint,
                                          oPreviousPoint,
                                          PreviousPointMoveType,
                                          SubProgramResultList)

                Else

                    ' Arc geometry is only collected until an ArcEnd or ArcStartArcEnd point
                    ' completes it; nothing is written for ArcStart, ArcMid or PointInArc on their
                    ' own.
                    Select Case CurrentPoint.PointGeometry
                        Case enumPointGeometry.ArcStart
                            ' ArcStart discards any collected points and begins a new list, so an
                            ' arc without an end is dropped when the next arc starts.
                            CurrentArc = New List(Of PowerMILLSimuPoint)
                            CurrentArc.Add(CurrentPoint)
                            Arc_Start = CurrentPoint

                        Case enumPointGeometry.ArcMid
                            ' ArcMid is kept both in the list and in Arc_Mid, which supplies the
                            ' middle of the three points used to fit the arc.
                            CurrentArc.Add(CurrentPoint)
                            Arc_Mid = CurrentPoint

                        Case enumPointGeometry.ArcEnd
                            CurrentArc.Add(CurrentPoint)
                            Arc_End = CurrentPoint

                            'calculate arc
                            Dim ArcInfo As ArcInfo = MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True),
                                                                                                           Arc_Start.Y(True),
                                                                                                           Arc_Start.Z(True)),
                                                                                     New MathObjects.Point(Arc_Mid.X(True),
                                                                                                           Arc_Mid.Y(True),
                                                                                                           Arc_Mid.Z(True)),
                                                                                     New MathObjects.Point(Arc_End.X(True),
                                                                                                           Arc_End.Y(True),
                                                                                                           Arc_End.Z(True)))

                            ' The three stored points set the arc's plane. XY arcs go to the
                            ' circular move writer; arcs in any other plane fall back to linear
                            ' moves through each collected point.
                            If ArcInfo.Plane = Enumerators.Plane.XY Then

                                WriteCNCCircularMovePoints(TPSettings,
                                                           oPreviousPoint,
                                                           PreviousPointMoveType,
                                                           SubProgramResultList)
                            Else

                                ' The mid and end fields are cleared before the fallback, so the
                                ' shared arc state no longer holds this arc while its points are
                                ' written one at a time.
                                Arc_Mid = Nothing
                                Arc_End = Nothing

                                ' The fallback writes every collected point in order, including
                                ' ArcStart, ArcMid, PointInArc and ArcEnd, each updating the
                                ' previous point and type.
                                For Each oPoint In CurrentArc
                                    WriteCNCToolpathPoint(TPSettings,
                                                          oPoint,
                                                          oPreviousPoint,
                                                          PreviousPointMoveType,
                                                          SubProgramResultList)
                                Next

                            End If

                        ' ArcStartArcEnd ends one arc and starts the next. It is stored as Arc_End
                        ' but not added to CurrentArc, so the fallback writes only the points
                        ' gathered before it.
                        Case enumPointGeometry.ArcStartArcEnd
                            Arc_End = CurrentPoint

                            'calculate arc
                            Dim ArcInfo As ArcInfo = MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True),
                                                                                                           Arc_Start.Y(True),
                                                                                                           Arc_Start.Z(True)),
                                                                                     New MathObjects.Point(Arc_Mid.X(True),
                                                                                                           Arc_Mid.Y(True),
                                                                                                           Arc_Mid.Z(True)),
                                                                                     New MathObjects.Point(Arc_End.X(True),
                                                                                                           Arc_End.Y(True),
                                                                                                           Arc_End.Z(True)))

                            If ArcInfo.Plane = Enumerators.Plane.XY Then
                                WriteCNCCircularMovePoints(TPSettings,
                                                           oPreviousPoint,
                                                           PreviousPointMoveType,
                                                           SubProgramResultList)
                            Else

                                Arc_Mid = Nothing
                                Arc_End = Nothing

                                For Each oPoint In CurrentArc
                                    WriteCNCToolpathPoint(TPSettings,
                                                          oPoint,
                                                          oPreviousPoint,
                                                          PreviousPointMoveType,
                                                          SubProgramResultList)
                                Next
                            End If

                            'setup new arc
                            Arc_Start = New PowerMILLSimuPoint(CurrentPoint)
                            ' The new start point built from the current point is tagged
                            ' ArcStartArcEnd and becomes the first entry of the next arc list. It
                            ' is written one by one only if that next arc falls back.
                            Arc_Start.PointGeometry = enumPointGeometry.ArcStartArcEnd
                            CurrentArc = New List(Of PowerMILLSimuPoint)
                            CurrentArc.Add(Arc_Start)

                        ' A plain point is written straight away with the current previous point
                        ' and move type.
                        Case enumPointGeometry.Point
                            WriteCNCToolpathPoint(TPSettings,
                                                  CurrentPoint,
                                                  oPreviousPoint,
                                                  PreviousPointMoveType,
                                                  SubProgramResultList)

                        ' In-arc points are only collected; they are written as single moves only
                        ' if their arc is not in the XY plane.
                        Case enumPointGeometry.PointInArc
                            CurrentArc.Add(CurrentPoint)

                        Case Else
                            ' Unknown geometry stops the run, and the message shows the geometry
                            ' both as a number and as its name.
                            Throw New Exception("CreateSubProgramToolpathWithArcs -> Geometry not supported: " & CurrentPoint.PointGeometry & " " & CurrentPoint.PointGeometry.ToString)
                    End Select

                    'Write end point
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             PRIPostProcessor.File.enumCommand.ToolpathPointLast,
                                                             CurrentPoint)

                End If

            Else

                'Defines oPreviousPoint for  moveStart point
                If CurrentPoint.PointGeometry = enumPointGeometry.Point Then
                    ' For middle points the move end and start pair is written only before plain
                    ' points, not before arc points; the last point writes it for any geometry.
                    Dim oPreviousPointAfterWrite As PowerMILLSimuPoint
                    If oPreviousPoint Is Nothing Then
                        oPreviousPointAfterWrite = CurrentPoint
                    Else
                        oPreviousPointAfterWrite = oPreviousPoint
                    End If

                    'Write End START
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             GetMoveTypeEnd(CurrentPoint, oPreviousPoint),
                                                             oPreviousPointAfterWrite)
                    SubProgramResultList = WriteToolpathFile(TPSettings,
                                                             GetMoveTypeStart(CurrentPoint, oPreviousPoint),
                                                             oPreviousPointAfterWrite)
                End If

                ' Transition files write middle points directly and never use the arc fields.
                If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                    WriteCNCToolpathPoint(TPSettings,
                                          CurrentPoint,
                                          oPreviousPoint,
                                          PreviousPointMoveType,
                                          SubProgramResultList)
                Else

                    ' Same geometry dispatch as for the last point, except that no
                    ' ToolpathPointLast command follows.
                    Select Case CurrentPoint.PointGeometry
                        Case enumPointGeometry.ArcStart
                            CurrentArc = New List(Of PowerMILLSimuPoint)
                            CurrentArc.Add(CurrentPoint)
                            Arc_Start = CurrentPoint

                        Case enumPointGeometry.ArcMid
                            CurrentArc.Add(CurrentPoint)
                            Arc_Mid = CurrentPoint

                        Case enumPointGeometry.ArcEnd
                            CurrentArc.Add(CurrentPoint)
                            Arc_End = CurrentPoint

                            'calculate arc
                            Dim ArcInfo As ArcInfo = MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True),
                                                                                                           Arc_Start.Y(True),
                                                                                                           Arc_Start.Z(True)),
                                                                                     New MathObjects.Point(Arc_Mid.X(True),
                                                                                                           Arc_Mid.Y(True),
                                                                                                           Arc_Mid.Z(True)),
                                                                                     New MathObjects.Point(Arc_End.X(True),
                                                                                                           Arc_End.Y(True),
                                                                                                           Arc_End.Z(True)))

                            If ArcInfo.Plane = Enumerators.Plane.XY Then

                                WriteCNCCircularMovePoints(TPSettings,
                                                           oPreviousPoint,
                                                           PreviousPointMoveType,
                                                           SubProgramResultList)
                            Else

                                Arc_Mid = Nothing
                                Arc_End = Nothing

                                For Each oPoint In CurrentArc
                                    WriteCNCToolpathPoint(TPSettings,
                                                          oPoint,
                                                          oPreviousPoint,
                                                          PreviousPointMoveType,
                                                          SubProgramResultList)
                                Next

                            End If

                        Case enumPointGeometry.ArcStartArcEnd
                            Arc_End = CurrentPoint

                            'calculate arc
                            Dim ArcInfo As ArcInfo = MathTools.GetArcFromThreePoints(New MathObjects.Point(Arc_Start.X(True),
                                                                                                           Arc_Start.Y(True),
                                                                                                           Arc_Start.Z(True)),
                                                                                     New MathObjects.Point(Arc_Mid.X(True),
                                                                                                           Arc_Mid.Y(True),
                                                                                                           Arc_Mid.Z(True)),
                                                                                     New MathObjects.Point(Arc_End.X(True),
                                                                                                           Arc_End.Y(True),
                                                                                                           Arc_End.Z(True)))

                            If ArcInfo.Plane = Enumerators.Plane.XY Then
                                WriteCNCCircularMovePoints(TPSettings,
                                                           oPreviousPoint,
                                                           PreviousPointMoveType,
                                                           SubProgramResultList)
                            Else

                                Arc_Mid = Nothing
                                Arc_End = Nothing

                                For Each oPoint In CurrentArc
                                    WriteCNCToolpathPoint(TPSettings,
                                                          oPoint,
                                                          oPreviousPoint,
                                                          PreviousPointMoveType,
                                                          SubProgramResultList)
                                Next
                            End If

                            'setup new arc
                            Arc_Start = New PowerMILLSimuPoint(CurrentPoint)
                            Arc_Start.PointGeometry = enumPointGeometry.ArcStartArcEnd
                            CurrentArc = New List(Of PowerMILLSimuPoint)
                            CurrentArc.Add(Arc_Start)

                        Case enumPointGeometry.Point
                            WriteCNCToolpathPoint(TPSettings,
                                                  CurrentPoint,
                                                  oPreviousPoint,
                                                  PreviousPointMoveType,
                                                  SubProgramResultList)

                        Case enumPointGeometry.PointInArc
                            CurrentArc.Add(CurrentPoint)

                        Case Else
                            Throw New Exception("CreateSubProgramToolpathWithArcs -> Geometry not supported: " & CurrentPoint.PointGeometry & " " & CurrentPoint.PointGeometry.ToString)
                    End Select
                End If

            End If
            ' Set after every point, whatever branch ran, so the shared value always holds the
            ' point just processed.
            Properties.PreviousPowerMILLSimuPointLocal = CurrentPoint

            ' Progress reports the 1-based index against the total; the 3rd point of a 50-point
            ' path reports 3 of 50.
            RaiseEvent PostProcessingInProgress(New Object,
                                                New PostprocessingProgress(PointNumber,
                                                                           TPSettings.NCToolPath.Points.Points.Count,
                                                                           TPSettings.NCToolPath.Name))

        Next

        'Write end move all
        SubProgramResultList = WriteToolpathFile(TPSettings,
                                                 PRIPostProcessor.File.enumCommand.ToolpathEnd,
                                                 TPSettings.NCToolPath.Points.Points(TPSettings.NCToolPath.Points.Points.Count - 1))

        'Write Cnc end
        If TPSettings.CNC_FileEnd = True Then SubProgramResultList = WriteToolpathFile(TPSettings,
                                                                                       PRIPostProcessor.File.enumCommand.ProgramEnd,
                                                                                       TPSettings.NCToolPath.Points.Points(TPSettings.NCToolPath.Points.Points.Count - 1))

        ' Cleared once the path is written, so no point from this toolpath remains in the shared
        ' property.
        Properties.PreviousPowerMILLSimuPointLocal = Nothing
        ' The finish event carries an empty string rather than the toolpath name.
        RaiseEvent PostProcessingFinished(New Object, New PostprocessingFinished(""))

        ' The Finally block runs after this return value is set, so the handlers are removed
        ' before the caller receives the list.
        Return SubProgramResultList
        Finally
            ' The handlers are removed on normal return, on a thrown exception and after the stop
            ' flag ends the loop early.
            RemoveHandler PostProcessingStarted, AddressOf Events.PostProcessingStartedHandler
            RemoveHandler PostProcessingInProgress, AddressOf Events.PostProcessingInProgressHandler
            RemoveHandler PostProcessingFinished, AddressOf Events.PostProcessingFinishedHandler
        End Try

    End Function

    ''' <summary>
    ''' Thin CNC entry point that forwards everything to the robot point writer; the ByRef arguments
    ''' let that writer update the caller's previous point, move type and result list.
    ''' </summary>
    Private Shared Sub WriteCNCToolpathPoint(ByVal oTPSettings As ToolpathFileSettings,
                                             ByVal oPoint As PowerMILLSimuPoint,
                                             ByRef oPreviousPoint As PowerMILLSimuPoint,
                                             ByRef oPreviousPointType As PRIPostProcessor.File.enumCommand,
                                             ByRef oSubToolpathResultList As List(Of SubToolpathResultObj))

        ' Arguments are passed through unchanged, so CNC and robot output share one point-writing
        ' path.
        WriteRobotToolpathPoint(oTPSettings,
                                oPoint,
                                oPreviousPoint,
                                oPreviousPointType,
                                oSubToolpathResultList)
    End Sub

    ''' <summary>
    ''' Takes no arc points as arguments. Every call site calls it right after Arc_Start, Arc_Mid
    ''' and Arc_End have been fitted with GetArcFromThreePoints and found to lie in the XY plane.
    ''' </summary>
    Private Shared Sub WriteCNCCircularMovePoints(ByVal oTPSettings As ToolpathFileSettings,
                                                  ByRef oPreviousPoint As PowerMILLSimuPoint,
                                                  ByRef oPreviousPointType As PRIPostProcessor.File.enumCommand,
                                                  ByRef oSubToolpathResultList As List(Of SubToolpathResultObj))

        ' Forwards to the robot circular move writer with the same ByRef state, so the previous
        ' point and type it leaves are what the next point in the loop sees.
        WriteRobotCircularMovePoints(oTPSettings,
                                     oPreviousPoint,
                                     oPreviousPointType,
                                     oSubToolpathResultList)
    End Sub

#End Region

#End Region

#End Region

End Class
