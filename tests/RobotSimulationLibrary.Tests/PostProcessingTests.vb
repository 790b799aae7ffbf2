Imports RobotSimulationLibrary

''' <summary>Loading a simulation and writing the robot program through the post-processor.</summary>
Public Class PostProcessingTests

    ''' <summary>
    ''' Writes one toolpath through the cell's post-processor and returns the folder it wrote to.
    ''' The toolpath's name "Pocket" becomes its program file Pocket.src and the call in the main
    ''' file, and "Part1" names the main file Part1.src. A plug-in token goes with the settings only
    ''' when host services are passed. Any exception from the post-processor reaches the caller,
    ''' which the failure tests further down depend on.
    ''' </summary>
    Friend Shared Function WriteProgram(ByVal oRobot As RobotSimulation, ByVal RobSimPath As String, Optional ByVal Services As PowerMILL.PluginServices = Nothing, Optional ByVal OutputFolder As String = Nothing) As String
        ' Without an OutputFolder, each call gets its own new temp folder named by a GUID, so
        ' tests never read each other's output.
        Dim sOut As String = If(OutputFolder, Path.Combine(Path.GetTempPath(), "robotlib-" & Guid.NewGuid.ToString("N")))
        Dim oToolpath As New NcProgram.NcObjects.NCToolpath("Pocket", RobSimPath, New MathObjects.WorkplaneMatrix, New NcProgram.NcObjects.NCTool("EndMill", 3, 0, 0, 150, 0, 0, 0, 0, 10, 150), NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath) With {
            .FixtureOffset = New NcProgram.NcObjects.NCFixtureOffset("Base", 1, 0, 0, 0, 0, 0, 0, 0)}
        Dim oSettings As New PRIPostProcessor.Settings("Part1") With {.Directory = sOut, .NcObjectList = New List(Of Object) From {oToolpath},
            .PowerMILLPluginServices = Services, .PowerMILLPluginToken = If(Services Is Nothing, "", "robot-token")}
        ' A False result fails the test here; a thrown exception passes through instead.
        Assert.True(oRobot.PostProcessor.WriteProgram(oSettings))
        Return sOut
    End Function

    <Fact>
    Public Sub LoadSimulation_ReadsPointsAndToolpathValues()
        ' The returned simulation is not kept; the cell is only loaded before the point list is
        ' read.
        RobotCellTests.LoadCell()
        Dim oPoints As PowerMILLSimuPointList = NcProgram.LoadPowerMILLPointList(Path.Combine(RobotCellTests.DataFolder, "toolpath.robsim"), Nothing, False)
        Assert.Equal(3, oPoints.Count)
        Assert.Equal(PowerMILLSimuPoint.enumPointType.ToolpathPointFirst, oPoints.FirstPoint.PointType)
        Assert.Equal(20.0, oPoints.LastPoint.A1)
        Assert.Equal(200.0, oPoints.LastPoint.Y)
        ' Values not on a line are carried over from the line before.
        Assert.Equal(2000.0, oPoints.LastPoint.Feedrate)
        ' Three points with a total time of 3 s, the same time the main program prints as 0:00:03.
        Assert.Equal(3.0, oPoints.MaxTime)
        Assert.Equal(3, oPoints.Tool)
        Assert.Equal(12000.0, oPoints.SpindleSpeed)
        ' Cutting and rapid feedrates are read from the recorded toolpath values, not from each
        ' point.
        Assert.Equal(2000.0, oPoints.Feedrate_Cut)
        Assert.Equal(5000.0, oPoints.Feedrate_Rapid)
        Assert.False(oPoints.IsMultipleFeedrateCut)
        ' The range holds the minimum and maximum of each joint over all points.
        Dim oRange As PowerMILLSimuPointList.structPointRange = oPoints.GetPointsRange
        Assert.Equal(-10.0, oRange.A6Min)
        Assert.Equal(40.0, oRange.A5Max)
    End Sub

    <Fact>
    Public Sub LoadSimulation_MissingFileGivesNothing()
        RobotCellTests.LoadCell()
        ' The point loader reports a missing file by returning Nothing, while the toolpath
        ' constructor below throws for the same path.
        Assert.Null(NcProgram.LoadPowerMILLPointList(Path.Combine(RobotCellTests.DataFolder, "missing.robsim"), Nothing, False))
        Assert.Throws(Of FileNotFoundException)(Function() New NcProgram.NcObjects.NCToolpath("Missing", Path.Combine(RobotCellTests.DataFolder, "missing.robsim"), New MathObjects.WorkplaneMatrix, Nothing, NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath))
    End Sub

    <Fact>
    Public Sub WriteProgram_KukaWritesMainAndToolpathFiles()
        Dim sOut As String = WriteProgram(RobotCellTests.LoadCell(), Path.Combine(RobotCellTests.DataFolder, "toolpath.robsim"))
        ' Main file: program name and total time (3 s), the call of the toolpath program with its point count, counter #1 restarting at 10 in each file.
        Assert.Equal("DEF Part1() ; 0:00:03" & vbCrLf & "Pocket() ; 010 ; 3 points" & vbCrLf & "END", File.ReadAllText(Path.Combine(sOut, "Part1.src")).Replace(vbCr, "").Replace(vbLf, vbCrLf).Trim)
        Dim sLines() As String = File.ReadAllLines(Path.Combine(sOut, "Pocket.src"))
        Assert.Equal("DEF Pocket()", sLines(0))
        ' First move as a joint move with KUKA status (front, elbow up, wrist not flipped) and turn (A2 negative).
        Assert.Equal("N010 PTP {X 1000.00,Y 0.00,Z 500.00,A 0.00,B 0.00,C 180.00,S 'B010',T 'B000010'}", sLines(1))
        ' 2000 mm/min written in mm/s.
        Assert.Equal("N020 LIN {X 1000.00,Y 100.00,Z 500.00,A 0.00,B 0.00,C 180.00} ; F=33.3", sLines(2))
        ' The third point moves Y on by another 100 mm at the same feed: 2000 / 60 = 33.33,
        ' printed with one decimal as 33.3.
        Assert.Equal("N030 LIN {X 1000.00,Y 200.00,Z 500.00,A 0.00,B 0.00,C 180.00} ; F=33.3", sLines(3))
        ' END closes the toolpath file after the last point, so the file holds exactly five lines.
        Assert.Equal("END", sLines(4))
    End Sub

    <Fact>
    Public Sub WriteProgram_TabPlaceholderWritesATab()
        ' The replaced text must match the post-processor's linear move exactly; otherwise the
        ' edit does nothing and the spaced line is written. The space before the semicolon becomes
        ' the !Tab! placeholder.
        Dim sCell As String = RobotCellTests.MakeCell("KUKA", EditPost:=Function(post) post.Replace("C !R3!} ; F=!Feedrate!</LinearMove>", "C !R3!}!Tab!; F=!Feedrate!</LinearMove>"))
        Dim sLines() As String = File.ReadAllLines(Path.Combine(WriteProgram(RobotCellTests.LoadCell(sCell), Path.Combine(sCell, "toolpath.robsim")), "Pocket.src"))
        ' The placeholder comes out as a real tab character.
        Assert.Equal("N020 LIN {X 1000.00,Y 100.00,Z 500.00,A 0.00,B 0.00,C 180.00}" & vbTab & "; F=33.3", sLines(2))
    End Sub

    <Fact>
    Public Sub WriteProgram_FirstToolpathAfterAUserActionGetsTheFirstCommands()
        ' Lets the main program include user-defined actions and adds first and regular
        ' tool-change commands plus first and last sub-program calls for toolpaths.
        Dim sCell As String = RobotCellTests.MakeCell("KUKA", EditPost:=Function(post) post.Replace("Type=""Main""", "Type=""Main"" IncludeUserDefinedAction=""True""").Replace("</SubProgramCallSingle>", "</SubProgramCallSingle>" &
            "<ToolChangeFirst Enabled=""True"">TOOL FIRST</ToolChangeFirst><ToolChange Enabled=""True"">TOOL CHANGE</ToolChange>" &
            "<SubProgramCallFirst FileType=""Toolpath"" Enabled=""True"">FIRST !Program.Name!()</SubProgramCallFirst><SubProgramCallLast FileType=""Toolpath"" Enabled=""True"">LAST !Program.Name!()</SubProgramCallLast>"))
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(sCell)
        ' Built here rather than through WriteProgram because the list must also hold a user
        ' action ahead of the toolpath.
        Dim oToolpath As New NcProgram.NcObjects.NCToolpath("Pocket", Path.Combine(sCell, "toolpath.robsim"), New MathObjects.WorkplaneMatrix, New NcProgram.NcObjects.NCTool("EndMill", 3, 0, 0, 150, 0, 0, 0, 0, 10, 150), NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath) With {
            .FixtureOffset = New NcProgram.NcObjects.NCFixtureOffset("Base", 1, 0, 0, 0, 0, 0, 0, 0)}
        Dim sOut As String = Path.Combine(sCell, "out")
        Assert.True(oRobot.PostProcessor.WriteProgram(New PRIPostProcessor.Settings("Part1") With {.Directory = sOut,
            .NcObjectList = New List(Of Object) From {New NcProgram.NcObjects.NCUserAction("Clamp", "$OUT[1]=TRUE"), oToolpath}}))
        ' Blank lines are dropped. The action's text is written as given, and the only toolpath
        ' gets the first tool change and the first call; neither TOOL CHANGE nor LAST appears.
        Assert.Equal({"DEF Part1() ; 0:00:03", "$OUT[1]=TRUE", "TOOL FIRST", "FIRST Pocket()", "END"}, File.ReadAllLines(Path.Combine(sOut, "Part1.src")).Where(Function(l) l <> "").ToArray)
    End Sub

    <Fact>
    Public Sub WriteProgram_AbbWritesQuaternionTargets()
        ' Swaps the KUKA move templates for ABB ones, which use quaternion placeholders and four
        ' configuration settings on joint moves. Linear moves carry no configuration.
        Dim sCell As String = RobotCellTests.MakeCell("ABB", EditPost:=Function(post) post _
            .Replace("<JointMove>N#1 PTP {X !X!,Y !Y!,Z !Z!,A !R1!,B !R2!,C !R3!,S !Configuration.Setting1!,T !Configuration.Setting3!}</JointMove>",
                     "<JointMove>MoveJ [[!X!,!Y!,!Z!],[!Q1!,!Q2!,!Q3!,!Q4!],[!Configuration.Setting1!,!Configuration.Setting2!,!Configuration.Setting3!,!Configuration.Setting4!]];</JointMove>") _
            .Replace("<LinearMove>N#1 LIN {X !X!,Y !Y!,Z !Z!,A !R1!,B !R2!,C !R3!} ; F=!Feedrate!</LinearMove>",
                     "<LinearMove>MoveL [[!X!,!Y!,!Z!],[!Q1!,!Q2!,!Q3!,!Q4!]];</LinearMove>"))
        Dim sOut As String = WriteProgram(RobotCellTests.LoadCell(sCell), Path.Combine(sCell, "toolpath.robsim"))
        Dim sLines() As String = File.ReadAllLines(Path.Combine(sOut, "Pocket.src"))
        ' Tool pointing down: 180 degrees about X, q = (0, 1, 0, 0); A1 0 -> cf1 0, A4 0 -> cf4 0, A6 0 -> cf6 0; cfx 0.
        Assert.Equal("MoveJ [[1000.00,0.00,500.00],[0,1,0,0],[0,0,0,0]];", sLines(1))
        ' The last point at Y 200 keeps the same downward orientation.
        Assert.Equal("MoveL [[1000.00,200.00,500.00],[0,1,0,0]];", sLines(3))
    End Sub

    ''' <summary>The sample cell with its linear move written by a host macro (lines joined by LF).</summary>
    Private Shared Function MakeMacroCell(ByVal ParamArray MacroLines() As String) As String
        ' Point placeholders inside the macro are still filled for each point before the host runs
        ' it, which is why each point's Y differs in the output.
        Return RobotCellTests.MakeCell("KUKA", EditPost:=Function(post) post.Replace(
            "<LinearMove>N#1 LIN {X !X!,Y !Y!,Z !Z!,A !R1!,B !R2!,C !R3!} ; F=!Feedrate!</LinearMove>",
            "<LinearMove Language=""Macro"">" & String.Join(vbLf, MacroLines) & "</LinearMove>"))
    End Function

    <Fact>
    Public Sub WriteProgram_MacroCommandIsComputedByTheHost()
        ' The macro creates two host parameters, computes a feed and a move text from them, and
        ' prints both. Each printed value becomes one program line.
        Dim sCell As String = MakeMacroCell("EDIT PAR CREATE REAL 'PRIFeed'", "$PRIFeed = (!Feedrate! + 0.2) * 3 / 2",
                                            "EDIT PAR CREATE STRING 'PRIMove'", "$PRIMove = 'LIN Y ' + '!Y!'",
                                            "PRINT PAR TERSE ""$PRIMove""", "PRINT PAR TERSE ""$PRIFeed""")
        ' Passing host services makes the post-processor hand the macro to the host instead of
        ' writing it as text.
        Dim sOut As String = WriteProgram(RobotCellTests.LoadCell(sCell), Path.Combine(sCell, "toolpath.robsim"), New PowerMILL.PluginServices(Nothing))
        Dim sLines() As String = File.ReadAllLines(Path.Combine(sOut, "Pocket.src"))
        ' Feedrate 33.3 mm/s: (33.3 + 0.2) * 3 / 2 = 50.25, each point with its own Y.
        Assert.Equal({"LIN Y 100.00", "50.25", "LIN Y 200.00", "50.25", "END"}, sLines.Skip(2).ToArray)
    End Sub

    <Fact>
    Public Sub WriteProgram_FailingMacroStopsPostProcessing()
        ' PRIUnknown was never created: the host stops the macro before the evaluation check is set.
        Dim sCell As String = MakeMacroCell("$PRIUnknown = 1", "PRINT PAR TERSE ""'LIN'""")
        ' The first macro line fails in the host because the parameter was never created.
        Dim sOut As String = WriteProgram(RobotCellTests.LoadCell(sCell), Path.Combine(sCell, "toolpath.robsim"), New PowerMILL.PluginServices(Nothing))
        Dim sLines() As String = File.ReadAllLines(Path.Combine(sOut, "Pocket.src"))
        ' The macro text is written as it was and no later point follows.
        Assert.Equal({"$PRIUnknown = 1", "PRINT PAR TERSE ""'LIN'""", "END"}, sLines.Skip(2).ToArray)
    End Sub

    <Fact>
    Public Sub WriteProgram_AfterAFailedToolpathEachEventIsHeardOnce()
        ' The same check runs for the robot output and for the CNC output.
        For Each sOutput As String In {"Robot", "CNC"}
            Dim sCell As String = RobotCellTests.MakeCell("KUKA", EditPost:=Function(post) post.Replace("<Output Type=""Robot""", "<Output Type=""" & sOutput & """"))
            ' A point recorded as a circular robot move is written by neither output: the toolpath throws.
            File.WriteAllText(Path.Combine(sCell, "circular.robsim"), File.ReadAllText(Path.Combine(sCell, "toolpath.robsim")).Replace("MOVETYPE=0", "MOVETYPE=0 PRI:ROBOTMOVETYPE=9"))
            ' The same loaded robot serves both the failing run and the good run, so anything the
            ' failure leaves behind reaches the second run.
            Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(sCell)
            Assert.ThrowsAny(Of Exception)(Function() WriteProgram(oRobot, Path.Combine(sCell, "circular.robsim")))
            Dim iStarted As Integer = 0
            ' The handler is attached only after the failed run and removed straight after the
            ' good run, so it counts the good run alone. Removing it keeps the shared event free
            ' of leftover listeners for other tests.
            Dim oCount As Events.PostProcessingStartedEventHandler = Sub(o, e) iStarted += 1
            AddHandler Events.PostProcessingStarted, oCount
            WriteProgram(oRobot, Path.Combine(sCell, "toolpath.robsim"))
            RemoveHandler Events.PostProcessingStarted, oCount
            ' A count above one would mean the earlier failure made the good run raise its start
            ' event more than once.
            Assert.Equal(1, iStarted)
        Next
    End Sub

    <Fact>
    Public Sub WriteProgram_FolderThatCannotBeMadeIsReported()
        ' The toolpath programs go to the output's folder Programs, where a file of that name stands.
        Dim sCell As String = RobotCellTests.MakeCell("KUKA", EditPost:=Function(post) post.Replace("PrintInMain=""True""", "PrintInMain=""True"" CreateInSubFolder=""True"" Folder=""Programs"""))
        ' A plain file named Programs takes the place the sub folder needs, so creating that
        ' folder must fail.
        File.WriteAllText(Path.Combine(sCell, "Programs"), "")
        Dim oRobot As RobotSimulation = RobotCellTests.LoadCell(sCell)
        ' The output goes into the cell folder so that the Programs file is in the way. Running on
        ' a task bounds a hang to the ten-second wait.
        Dim oWrite As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() WriteProgram(oRobot, Path.Combine(sCell, "toolpath.robsim"), OutputFolder:=sCell))
        ' Wait wraps the task's exception in an AggregateException, so the message is read from
        ' InnerException. If the wait times out it returns False without throwing, and
        ' Assert.Throws fails.
        Assert.Contains("The directory cannot be created", Assert.Throws(Of AggregateException)(Function() oWrite.Wait(10000)).InnerException.Message)
    End Sub

    <Fact>
    Public Sub WriteProgram_WithTheHostsServicesSendsItsMacroSetUp()
        Dim oServices As New PowerMILL.PluginServices(Nothing)
        WriteProgram(RobotCellTests.LoadCell(), Path.Combine(RobotCellTests.DataFolder, "toolpath.robsim"), oServices)
        ' The first five host commands are the set-up sent before any toolpath. They include
        ' creating the evaluation-check parameter that a failing macro never reaches.
        Assert.Equal({"DIALOGS MESSAGE OFF", "EDIT PAR CREATE INT 'PRIMacroCodeEvaluationCheck'", "DIALOGS MESSAGE ON", "DIALOGS ERROR ON", "ECHO OFF DCPDEBUG UNTRACE COMMAND ACCEPT"}, oServices.CommandLog.Take(5).ToArray)
    End Sub

End Class
