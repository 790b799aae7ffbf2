' Builds the transition moves that the simulation plays between the entities of the active NC
' program. CalculateNCProgramTransitions stops any playback, hands off to one of two builders
' depending on whether the part sits on the robot head, and can refresh the replay toolbar
' afterwards. Each builder clears every entity's before and after transition lists, prepares the
' transition entities, then walks the list in order. It fills TransitionPointsBefore, and some
' TransitionPointsAfter lists, with segments linearized by
' JointAngleSmoothing.GetLinearizedPointList and tags first and last points. Both builders report
' progress through the oPRIPost label and read their tolerances from oAppConfig.
Imports RobotSimulationLibrary
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D

#Region "NC Program Simulation"

Class NCProgramSimulation

    ''' <summary>
    ''' Shared playback flag; StopSimulation sets it to False.
    ''' </summary>
    Public Shared IsPlayingSimulation As Boolean = False

    ''' <summary>
    ''' Raises GlobalStop, clears the playing flag and calls SimulateTrace with StatusOFF.
    ''' </summary>
    Public Shared Sub StopSimulation()
        GlobalStop = True
        IsPlayingSimulation = False
        PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)
    End Sub

    ''' <summary>
    ''' Playback is stopped first so that it is not running while every entity's transition lists
    ''' are cleared and rebuilt. ReloadSimulationFiles only reaches the part-on-head builder; the
    ''' tool-on-robot builder always reloads its transition and home entities.
    ''' </summary>
    Public Shared Sub CalculateNCProgramTransitions(ReloadSimulationFiles As Boolean, DoRefreshNCProgramReplayToolbarDisplay As Boolean)

        StopSimulation()

        If Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
            CalculateNCProgramTransitions_PartOnRobot(ReloadSimulationFiles, DoRefreshNCProgramReplayToolbarDisplay)
        Else
            CalculateNCProgramTransitions_ToolOnRobot_2017_WithPowerMILLToolChange()
        End If

        ' The toolbar refresh runs after either builder, so it sees the finished transition lists.
        If DoRefreshNCProgramReplayToolbarDisplay Then oReplayToolBarNC.RefreshNCProgramReplayToolbarDisplay()

    End Sub

    ''' <summary>
    ''' Tool-on-robot builder. Toolpaths that share a tool are linked directly from one to the next.
    ''' A tool change routes through the tool-change home, and the first entity starts from that
    ''' home.
    ''' </summary>
    Public Shared Sub CalculateNCProgramTransitions_ToolOnRobot_2017_WithPowerMILLToolChange()

        Dim oToolPathList As List(Of ncToolpath) = PowerMILLProject.PRI_ActiveNCProgramToolPathList

        ' A Nothing or empty program list leaves everything unchanged, including the progress
        ' label.
        If oToolPathList Is Nothing OrElse oToolPathList.Count = 0 Then Exit Sub

        oPRIPost.LabProgress.Text = Translate("Calculating transitions...")

        oPRIPost.LabProgress.Refresh()

        Dim oPreviousToolpath As ncToolpath = Nothing

        'Initialize toolchange Homes
        Dim oHomeToolChange As PowerMILLSimuPoint = Functions.GetCurrentHomePoint() 'Home for tool change

        ' Three home points are fetched from GetCurrentHomePoint: an untagged one used in path
        ' segments, one tagged ToolChangeFirst that is used only at the program start, and one
        ' tagged ToolChange that is appended after a tool change.
        Dim oHomeToolChangeBefore As PowerMILLSimuPoint = Functions.GetCurrentHomePoint() 'Home for tool change
        oHomeToolChangeBefore.PointType = PowerMILLSimuPoint.enumPointType.ToolChangeFirst

        Dim oHomeToolChangeAfter As PowerMILLSimuPoint = Functions.GetCurrentHomePoint() 'Home for tool change
        oHomeToolChangeAfter.PointType = PowerMILLSimuPoint.enumPointType.ToolChange

        'Clear previous transitions
        For Each oToolpath As ncToolpath In oToolPathList

            ' Old transitions are emptied first, so nothing from an earlier calculation survives
            ' for entities that get no new segment; lists that are Nothing are skipped.
            If oToolpath.TransitionPointsAfter IsNot Nothing Then oToolpath.TransitionPointsAfter.Points.Clear()

            If oToolpath.TransitionPointsBefore IsNot Nothing Then oToolpath.TransitionPointsBefore.Points.Clear()

        Next

        For i = 0 To oToolPathList.Count - 1

            Dim oToolpath As ncToolpath = oToolPathList(i)

            ' Transition entities are reloaded and their point list is replaced by a linearized
            ' version. Home entities are only reloaded, and plain toolpaths are left as they are.
            If oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Transition Then

                oToolpath.RefreshSimulationFile(False, False)

                'Apply smoothing to slow down the transition for reality
                oToolpath.PowerMILLPointList = JointAngleSmoothing.GetLinearizedPointList(oToolpath.PowerMILLPointList, Enumerators.JogType.TCP, oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, True, True)
            ElseIf oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Home Then
                oToolpath.RefreshSimulationFile(False, False)
            End If

        Next

        ' In the main pass, each entity is linked to the one before it, and oPreviousToolpath
        ' carries the entity from the previous pass.
        For i = 0 To oToolPathList.Count - 1

            Dim oToolpath As ncToolpath = oToolPathList(i)

            ' These unguarded clears need both lists to be non-Nothing. On the last entity they
            ' also empty the drop-tool segment that earlier passes assigned to it.
            oToolpath.TransitionPointsBefore.Points.Clear()
            oToolpath.TransitionPointsAfter.Points.Clear()

            If i = 0 Then

                'First point

                Dim oForTransitionToolpath As New PowerMILLSimuPointList

                Dim oFirstPoint As PowerMILLSimuPoint = oToolpath.FirstPoint

                oForTransitionToolpath.Points.Add(oHomeToolChange)
                oForTransitionToolpath.Points.Add(oFirstPoint)
                oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oForTransitionToolpath, Enumerators.JogType.TCP,
                    oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                'To tool change home point

                oToolpath.TransitionPointsBefore.Points.Insert(0, oHomeToolChange)
                ' The three inserts at index 0 leave the list in this order: home, then the
                ' ToolChangeFirst home, then home again, then the linearized home-to-first-point
                ' segment.
                oToolpath.TransitionPointsBefore.Points.Insert(0, oHomeToolChangeBefore)
                oToolpath.TransitionPointsBefore.Points.Insert(0, oHomeToolChange)

            Else

                ' oPreviousToolpath is set here because it is assigned at the end of every pass,
                ' including pass 0. A matching tool number means a direct link from the previous
                ' last point to this first point.
                If oPreviousToolpath.ToolNumber = oToolpath.ToolNumber Then

                    'Next toolpath has the same tool
                    'Transition before
                    Dim oBeforeTransitionToolpath As New PowerMILLSimuPointList
                    oBeforeTransitionToolpath.Points.Add(oPreviousToolpath.LastPoint)
                    oBeforeTransitionToolpath.Points.Add(oToolpath.FirstPoint)

                    ' The fifth argument here comes from the configuration's same-tool
                    ' external-axis modulo setting instead of a fixed False.
                    oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oBeforeTransitionToolpath, Enumerators.JogType.TCP,
                     oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, Robot.Configuration.IsSimulationExternalAxisModuloBetweenConsecutiveToolpathWithSameTool, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                Else

                    'Next Toolpath has not the same tool.
                    'Transition after for the change tool home
                    Dim oAfterTransitionToolpath As New PowerMILLSimuPointList
                    ' A new point is built and tagged LinkMove, so the previous toolpath's own
                    ' LastPoint object keeps its type.
                    Dim oLastPointOfPreviousToolPath As PowerMILLSimuPoint = New PowerMILLSimuPoint(oPreviousToolpath.LastPoint)
                    oLastPointOfPreviousToolPath.PointType = PowerMILLSimuPoint.enumPointType.LinkMove
                    oAfterTransitionToolpath.Points.Add(oLastPointOfPreviousToolPath)

                    'Is toolchange at home
                    If Robot.Configuration.Simulation_ToolChangeAtHome = True Then

                        ' With tool change at home, the leg runs from that last point to a home
                        ' point tagged ToolChange. When external axes are excluded, that home
                        ' point has its external joints updated from the next toolpath's first
                        ' point.
                        Dim oAfterTransitionToolpath_tmp As PowerMILLSimuPoint = New PowerMILLSimuPoint(oHomeToolChange)
                        oAfterTransitionToolpath_tmp.PointType = PowerMILLSimuPoint.enumPointType.ToolChange

                        'Home may be on the exlcude external axes list
                        If Robot.Configuration.Simulation_ToolChangeAtHomeExcludeExternalAxes = True Then
                            oAfterTransitionToolpath_tmp.UpdatePointWithNewExternalJoints(oToolpath.FirstPoint)
                        End If

                        oAfterTransitionToolpath.Points.Add(oAfterTransitionToolpath_tmp)

                        'Transition after
                        oPreviousToolpath.TransitionPointsAfter = JointAngleSmoothing.GetLinearizedPointList(oAfterTransitionToolpath, Enumerators.JogType.TCP,
                            oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, True, PowerMILLSimuPoint.enumPointType.LinkMove, False, True)

                    End If

                    'Add home
                    oPreviousToolpath.TransitionPointsAfter.Points.Add(oHomeToolChangeAfter)

                    'Transition before for the change tool home
                    Dim oBeforeTransitionToolpathAfterHomeToolChange As New PowerMILLSimuPointList

                    ' The previous entity's after list now ends with the ToolChange home; when
                    ' tool change at home is off, that home is its only point, because the list
                    ' was cleared on the previous pass. The first point of this toolpath is copied
                    ' and tagged LinkMove for the leg into it.
                    Dim oFirstPointOfThisToolpath As PowerMILLSimuPoint = New PowerMILLSimuPoint(oToolpath.FirstPoint)
                    oFirstPointOfThisToolpath.PointType = PowerMILLSimuPoint.enumPointType.LinkMove

                    'Is toolchange at home
                    If Robot.Configuration.Simulation_ToolChangeAtHome = True Then

                        ' With tool change at home, the leg into this toolpath starts at a
                        ' ToolChange-tagged home. That home takes the new external joints when
                        ' those axes are excluded.
                        Dim oBeforeTransitionToolpathAfterHomeToolChange_tmp As PowerMILLSimuPoint = New PowerMILLSimuPoint(oHomeToolChange)
                        oBeforeTransitionToolpathAfterHomeToolChange_tmp.PointType = PowerMILLSimuPoint.enumPointType.ToolChange

                        'Home may be on the exlcude external axes list
                        If Robot.Configuration.Simulation_ToolChangeAtHomeExcludeExternalAxes = True Then
                            oBeforeTransitionToolpathAfterHomeToolChange_tmp.UpdatePointWithNewExternalJoints(oFirstPointOfThisToolpath)
                        End If

                        oBeforeTransitionToolpathAfterHomeToolChange.Points.Add(oBeforeTransitionToolpathAfterHomeToolChange_tmp)
                        oBeforeTransitionToolpathAfterHomeToolChange.Points.Add(oFirstPointOfThisToolpath)

                        oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oBeforeTransitionToolpathAfterHomeToolChange, Enumerators.JogType.TCP,
                            oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, True, False)

                    Else

                        ' Without a home stop, the leg joins the previous last point directly to
                        ' this first point. It still follows the tool-change home already appended
                        ' to the previous entity's after list.
                        oBeforeTransitionToolpathAfterHomeToolChange.Points.Add(oPreviousToolpath.LastPoint)
                        oBeforeTransitionToolpathAfterHomeToolChange.Points.Add(oFirstPointOfThisToolpath)

                        oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oBeforeTransitionToolpathAfterHomeToolChange, Enumerators.JogType.TCP,
                            oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, True, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                    End If

                End If

            End If

            ' This block sits inside the loop, so the last entity's after list is reassigned on
            ' every pass, and the value from the final pass is the one kept. It is set only when
            ' both DropToolAtEnd and ToolChangeAtHome are on, and it passes ToolChange instead of
            ' LinkMove as the point type.
            Dim oLastToolpath As ncToolpath = oToolPathList(oToolPathList.Count - 1)

            If oLastToolpath IsNot Nothing AndAlso Robot.Configuration.Simulation_DropToolAtEnd = True Then

                'If last toolpath we add transition to tool change home

                If Robot.Configuration.Simulation_ToolChangeAtHome = True Then

                    Dim oLastTransition As New PowerMILLSimuPointList
                    oLastTransition.Points.Add(oLastToolpath.LastPoint)

                    oLastTransition.Points.Add(oHomeToolChange)

                    oLastToolpath.TransitionPointsAfter = JointAngleSmoothing.GetLinearizedPointList(oLastTransition, Enumerators.JogType.TCP,
                           oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, True, PowerMILLSimuPoint.enumPointType.ToolChange, False, True)

                End If

            End If

            ' The previous entity's first and last points are tagged again, after this pass has
            ' built segments from them.
            If oPreviousToolpath IsNot Nothing AndAlso oPreviousToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                oPreviousToolpath.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst
                oPreviousToolpath.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointLast

            End If

            ' Only toolpath entities get ToolpathStart and ToolpathEnd markers.
            If oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                oToolpath.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst
                oToolpath.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointLast

            End If

            ' Transition entities get their own first and last tags; Home entities keep whatever
            ' type they already had.
            If oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Transition Then
                oToolpath.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.TransitionPointFirst
                oToolpath.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.TransitionPointLast
            End If

            oPreviousToolpath = oToolpath

        Next

        ' Resets the progress label once all entities have been processed.
        oPRIPost.LabProgress.Text = "..."
        oPRIPost.LabProgress.Refresh()

    End Sub

    ''' <summary>
    ''' Part-on-head builder: there is one home point and no tool-change logic, and the program
    ''' starts and ends at home. With three entities, entity 0 gets home plus home-to-first0, and
    ''' entity 1 gets last0-to-first1. Entity 2 gets last1-to-first2 before it, and last2-to-home
    ''' plus home after it.
    ''' </summary>
    Public Shared Sub CalculateNCProgramTransitions_PartOnRobot(ReloadSimulationFiles As Boolean, DoRefreshNCProgramReplayToolbarDisplay As Boolean)

        Dim oToolPathList As List(Of ncToolpath) = PowerMILLProject.PRI_ActiveNCProgramToolPathList

        If oToolPathList Is Nothing OrElse oToolPathList.Count = 0 Then Exit Sub

        oPRIPost.LabProgress.Text = Translate("Calculating transitions...")

        oPRIPost.LabProgress.Refresh()

        Dim oPreviousToolpath As ncToolpath = Nothing

        Dim oHome As PowerMILLSimuPoint = Functions.GetCurrentHomePoint()

        'Clear previous transitions
        For Each oToolpath As ncToolpath In oToolPathList

            If oToolpath.TransitionPointsAfter IsNot Nothing Then oToolpath.TransitionPointsAfter.Points.Clear()

            If oToolpath.TransitionPointsBefore IsNot Nothing Then oToolpath.TransitionPointsBefore.Points.Clear()

        Next

        For i = 0 To oToolPathList.Count - 1

            Dim oToolpath As ncToolpath = oToolPathList(i)

            ' Transition entities are reloaded only when ReloadSimulationFiles is True, but they
            ' are always linearized again; Home entities are not reloaded here.
            If oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Transition Then

                If ReloadSimulationFiles = True Then oToolpath.RefreshSimulationFile(False, False)

                'If we are in part on robot (aka track is on machine) apply smoothing to slow down the transition for reality
                oToolpath.PowerMILLPointList = JointAngleSmoothing.GetLinearizedPointList(oToolpath.PowerMILLPointList, Enumerators.JogType.TCP, oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, True, True)
            End If

        Next

        For i = 0 To oToolPathList.Count - 1

            Dim oToolpath As ncToolpath = oToolPathList(i)

            If i = 0 Then

                'First point

                Dim oForTransitionToolpath As New PowerMILLSimuPointList

                Dim oFirstPoint As PowerMILLSimuPoint = oToolpath.FirstPoint

                oForTransitionToolpath.Points.Add(oHome)
                oForTransitionToolpath.Points.Add(oFirstPoint)
                oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oForTransitionToolpath, Enumerators.JogType.TCP,
                    oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                ' Home goes in front of the linearized segment, so the list starts with the home
                ' point itself.
                oToolpath.TransitionPointsBefore.Points.Insert(0, oHome)

                ' With a single entity, the last-entity branch below is never reached, so the
                ' return to home is built here, with home appended after the linearized segment.
                If oToolPathList.Count = 1 Then

                    Dim oBackToHomeAfterFirstToolPathOnlyIfLessThan2Toolpath As New PowerMILLSimuPointList
                    oBackToHomeAfterFirstToolPathOnlyIfLessThan2Toolpath.Points.Add(oToolpath.LastPoint)
                    oBackToHomeAfterFirstToolPathOnlyIfLessThan2Toolpath.Points.Add(oHome)

                    oToolpath.TransitionPointsAfter = JointAngleSmoothing.GetLinearizedPointList(
                        oBackToHomeAfterFirstToolPathOnlyIfLessThan2Toolpath, Enumerators.JogType.TCP, oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, True, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                    oToolpath.TransitionPointsAfter.Points.Add(oHome)

                End If

            ElseIf i = oToolPathList.Count - 1 Then

                'Last point

                Dim oForTransitionToolpath As New PowerMILLSimuPointList
                ' This branch runs only when i is greater than 0, so oPreviousToolpath is set. The
                ' last entity gets both its lead-in and the return to home.
                oForTransitionToolpath.Points.Add(oPreviousToolpath.LastPoint)
                oForTransitionToolpath.Points.Add(oToolpath.FirstPoint)

                oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oForTransitionToolpath, Enumerators.JogType.TCP,
                    oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                Dim oBackToHomeAfterLastToolPath As New PowerMILLSimuPointList
                oBackToHomeAfterLastToolPath.Points.Add(oToolpath.LastPoint)
                oBackToHomeAfterLastToolPath.Points.Add(oHome)

                oToolpath.TransitionPointsAfter = JointAngleSmoothing.GetLinearizedPointList(oBackToHomeAfterLastToolPath, Enumerators.JogType.TCP, oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, True, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

                oToolpath.TransitionPointsAfter.Points.Add(oHome)

            Else

                'Normal point

                Dim oForTransitionToolpath As New PowerMILLSimuPointList
                ' Middle entities only get a lead-in from the previous last point; their after
                ' lists stay empty after the initial clear.
                oForTransitionToolpath.Points.Add(oPreviousToolpath.LastPoint)
                oForTransitionToolpath.Points.Add(oToolpath.FirstPoint)

                oToolpath.TransitionPointsBefore = JointAngleSmoothing.GetLinearizedPointList(oForTransitionToolpath, Enumerators.JogType.TCP,
                    oAppConfig.SimulationTransitionsLinearTolerance, oAppConfig.SimulationTransitionsAngularTolerance, False, PowerMILLSimuPoint.enumPointType.LinkMove, False, False)

            End If

            ' The same tagging as in the tool-on-robot builder, applied after this pass's segments
            ' are built.
            If oPreviousToolpath IsNot Nothing AndAlso oPreviousToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                oPreviousToolpath.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst
                oPreviousToolpath.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointLast

            End If

            If oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Toolpath Then

                oToolpath.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointFirst
                oToolpath.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.ToolpathPointLast

            End If

            If oToolpath.ToolpathType = ncEntityContainer.enumNcEntityType.Transition Then
                oToolpath.FirstPoint.PointType = PowerMILLSimuPoint.enumPointType.TransitionPointFirst
                oToolpath.LastPoint.PointType = PowerMILLSimuPoint.enumPointType.TransitionPointLast
            End If

            oPreviousToolpath = oToolpath

        Next

        oPRIPost.LabProgress.Text = "..."
        oPRIPost.LabProgress.Refresh()

    End Sub


End Class
#End Region
