' Turns one post-processor command and one simulated point into text lines in the buffers of the
' post-processor's output files, and at program end completes those files and writes them to disk.
' WriteToolpathFile is called once per command and depends on shared state kept across calls: a
' program-start command resets the per-file point counter and the file-level counters, and each
' move command then advances it. For each configured file whose type matches the file type chosen
' for the current toolpath, it fills in the move template and the point or axis definition
' templates, writing the move to the main buffer and the definitions to three side buffers. A
' ProgramEnd or ProgramEndSplit command merges those buffers and fills in the tool and
' fixture-offset placeholders, global variables, line numbers and counters, then writes the file
' and reports it in the result. Calls must therefore arrive in order: start first, then moves,
' then end.
Option Strict Off
Option Explicit On
Imports RobotSimulationLibrary.PRIPostProcessor

Partial Public Class NcProgram

#Region "'Toolpaths'"

    ''' <summary>
    ''' Count of move points written to the current output file. It is set to 0 on each program
    ''' start and raised by one per move command, so it restarts with every file and gives each
    ''' point its index within that file.
    ''' </summary>
    Private Shared iPointCounterForFile As Integer

#End Region

#Region "Write a file to the disk"

    ''' <summary>
    ''' Returns Nothing for an Unknown command. Otherwise it returns a list holding one result per
    ''' matching file that was finished by a program-end command, so for every other command the
    ''' list is empty.
    ''' </summary>
    Friend Shared Function WriteToolpathFile(ByVal TPSettings As ToolpathFileSettings, ByVal PPCommand As File.enumCommand, ByVal PMPoint As PowerMILLSimuPoint) As List(Of SubToolpathResultObj)
        Dim oList As New List(Of SubToolpathResultObj)

        ' Callers must handle both Nothing (unknown command) and an empty list (any command that
        ' finishes no file).
        If PPCommand = File.enumCommand.Unknown Then
            Return Nothing
        End If

        ' True only on a program start that really opens a new file. It controls file naming and
        ' the CurrentFile assignment, and it forces the configuration-set check before the first
        ' move.
        Dim bPrint As Boolean = False

        ' File-scoped state is reset here. Only counters whose visibility is IsFile are reset, so
        ' other counters keep counting across files.
        If PPCommand = File.enumCommand.ProgramStart Or PPCommand = File.enumCommand.ProgramStartSplit Then  'reser the point count to 0 at the start of the file
            iPointCounterForFile = 0
            For Each oCounter As Counter In oRobot.PostProcessor.Counters.Items
                If oCounter.Visibility = Counter.enumVisibility.IsFile Then
                    oCounter.Reset()
                End If
            Next
            ' Robot output always opens a new file at program start, while CNC output does so only
            ' when TPSettings.CNC_FileStart is set.
            If oRobot.PostProcessor.OutputType = Enumerators.OutputType.Robot Then
                bPrint = True
            Else
                bPrint = TPSettings.CNC_FileStart
            End If
        End If

        'Set the point index
        PMPoint.Index = iPointCounterForFile

        ' The point takes its index before the increment, so the first move in a file gets index
        ' 0. For example, after a start the counter is 0, the first LinearMove gets Index 0 and
        ' the counter becomes 1, and the next move gets 1. Non-move commands take the current
        ' count without changing it, and the program-wide total is not reset here.
        If PPCommand = File.enumCommand.LinearMove Or
           PPCommand = File.enumCommand.JointMove Or
           PPCommand = File.enumCommand.AxisMove Or
           PPCommand = File.enumCommand.ArcMoveStart Or
           PPCommand = File.enumCommand.ArcMoveMid Or
           PPCommand = File.enumCommand.ArcMoveEnd Then
            iPointCounterForFile += 1
            iNCProgramTotalPointNumber += 1
        End If

        ' The caller's command is kept because the Home-file remapping below changes PPCommand for
        ' one file. Restoring it at the top of each pass stops that remapping from carrying over
        ' to the next file.
        Dim ePPCommandIn As File.enumCommand = PPCommand
        For Each oFile As File In oRobot.PostProcessor.Files
            PPCommand = ePPCommandIn
            ' In Home files, joint and linear moves are written as AxisMove, so they use the axis
            ' template and the axis definitions instead of the point definitions.
            If oFile.Type = File.enumFileType.Home Then
                If PPCommand = File.enumCommand.JointMove Or PPCommand = File.enumCommand.LinearMove Then
                    PPCommand = File.enumCommand.AxisMove
                End If
            End If

            Dim ThisSubTPToreturn As New SubToolpathResultObj
            Dim ThisSubTPGloVar As New Dictionary(Of String, String)
            ' Chooses which file type this call writes to, with Toolpath as the default. With a
            ' post-processor Version of 2 or lower, every call targets only Toolpath files.
            Dim FileTypeAzToolpath As File.enumFileType = File.enumFileType.Toolpath

            ' For Version above 2 with robot output, a transition toolpath goes to Transition
            ' files unless transitions are treated as toolpaths. A Home toolpath goes to Home
            ' files whatever that setting is. CNC output always uses Toolpath files.
            If oRobot.PostProcessor.Version > 2 Then
                If oRobot.PostProcessor.OutputType = Enumerators.OutputType.CNC Then
                    FileTypeAzToolpath = File.enumFileType.Toolpath
                Else
                    If oRobot.PostProcessor.ConciderTransitionsAsToolpath = False Then
                        If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Transition Then
                            FileTypeAzToolpath = File.enumFileType.Transition
                        Else
                            FileTypeAzToolpath = File.enumFileType.Toolpath
                        End If
                    End If
                    If TPSettings.NCToolPath.FileType = NcObjects.NCToolpath.enumFileType.Home Then
                        FileTypeAzToolpath = File.enumFileType.Home
                    End If
                End If
            End If

            ' Files of any other type produce no output and no result for this call.
            If oFile.Type = FileTypeAzToolpath Then

                ' This runs only when a file opens. It names the file and makes it the current
                ' file in the global properties, which later placeholder filling can read.
                If bPrint = True Then
                    SetFileNamesAndPath(TPSettings.FilesDirectory, oFile, TPSettings.NCToolPath, TPSettings.Robot_FileNumber)
                    oRobot.PostProcessor.GlobalProperties.CurrentFile = oFile
                End If

                'add the toolpath file to the result
                ThisSubTPToreturn.ActualFileNameWithoutExtension = oFile.ActualNameWithoutExtension
                ThisSubTPToreturn.ActualExtension = oFile.ActualExtension


                ' Before and After point parameters are fetched only for the three straight move
                ' kinds, so arc moves get none.
                Dim sBeforeXYZ As String = ""
                Dim sAfterXYZ As String = ""
                If PPCommand = File.enumCommand.LinearMove Or PPCommand = File.enumCommand.JointMove Or PPCommand = File.enumCommand.AxisMove Then
                    sBeforeXYZ = GetPointParameters(oFile, PMPoint, PointParameter.enumPrintPosition.Before)
                    sAfterXYZ = GetPointParameters(oFile, PMPoint, PointParameter.enumPrintPosition.After)
                End If
                ' The template is chosen by command and by the point's move type. The Toolpath
                ' file type is passed here even when the file is a Home or Transition file.
                Dim oLine As File.CommandValue = oFile.GetCommand(PPCommand, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)

                ' bPointDefLines marks a command that carries a point and gates the
                ' configuration-set check before the main line. Linear, joint and arc moves select
                ' the point-definition templates, and AxisMove selects the axis-definition
                ' templates. Both sets start as empty CommandValues so the Trim checks below can
                ' run in every case.
                Dim bPointDefLines As Boolean = False
                Dim oLine_PD1 As New File.CommandValue("")
                Dim oLine_PD2 As New File.CommandValue("")
                Dim oLine_PD3 As New File.CommandValue("")
                If PPCommand = File.enumCommand.LinearMove Or PPCommand = File.enumCommand.JointMove Or PPCommand = File.enumCommand.ArcMoveStart Or PPCommand = File.enumCommand.ArcMoveMid Or PPCommand = File.enumCommand.ArcMoveEnd Then
                    oLine_PD1 = oFile.GetCommand(File.enumCommand.PointDefinition1, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
                    oLine_PD2 = oFile.GetCommand(File.enumCommand.PointDefinition2, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
                    oLine_PD3 = oFile.GetCommand(File.enumCommand.PointDefinition3, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
                    bPointDefLines = True
                End If

                Dim oLine_AD1 As New File.CommandValue("")
                Dim oLine_AD2 As New File.CommandValue("")
                Dim oLine_AD3 As New File.CommandValue("")
                If PPCommand = File.enumCommand.AxisMove Then
                    oLine_AD1 = oFile.GetCommand(File.enumCommand.AxisDefinition1, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
                    oLine_AD2 = oFile.GetCommand(File.enumCommand.AxisDefinition2, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
                    oLine_AD3 = oFile.GetCommand(File.enumCommand.AxisDefinition3, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
                    bPointDefLines = True
                End If

                Dim sMoveCommand As String = ""
                Dim sPointDef1 As String = ""
                Dim sPointDef2 As String = ""
                Dim sPointDef3 As String = ""
                Dim sAxisDef1 As String = ""
                Dim sAxisDef2 As String = ""
                Dim sAxisDef3 As String = ""

                ' A template is filled in only when it is not blank, so a blank template gives an
                ' empty string and PrintToBuffer then writes nothing.
                If sBeforeXYZ <> "" Then
                    sBeforeXYZ = ReplaceVariables(New File.CommandValue(sBeforeXYZ), oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If sAfterXYZ <> "" Then
                    sAfterXYZ = ReplaceVariables(New File.CommandValue(sAfterXYZ), oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine.Text.Trim() <> "" Then
                    sMoveCommand = ReplaceVariables(oLine, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine_PD1.Text.Trim() <> "" Then
                    sPointDef1 = ReplaceVariables(oLine_PD1, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine_PD2.Text.Trim() <> "" Then
                    sPointDef2 = ReplaceVariables(oLine_PD2, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine_PD3.Text.Trim() <> "" Then
                    sPointDef3 = ReplaceVariables(oLine_PD3, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine_AD1.Text.Trim() <> "" Then
                    sAxisDef1 = ReplaceVariables(oLine_AD1, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine_AD2.Text.Trim() <> "" Then
                    sAxisDef2 = ReplaceVariables(oLine_AD2, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If
                If oLine_AD3.Text.Trim() <> "" Then
                    sAxisDef3 = ReplaceVariables(oLine_AD3, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                End If

                ' Order of the main lines: an optional configuration set, the before-parameters,
                ' the move, then the after-parameters. A blank move template suppresses all four,
                ' including the Before and After text.
                If sMoveCommand.Trim() <> "" Then 'Only when a line is active
                    If bPointDefLines = True Then
                        ' A configuration-set line goes ahead of the move when the file includes
                        ' it for this command or when a file has just opened. It is written only
                        ' if IsRobotConfigurationChanged reports a change for this point.
                        If oFile.IsConfigurationSetIncluded(PPCommand) Or bPrint Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, sBeforeXYZ)
                    PrintToBuffer(oFile, sMoveCommand)
                    PrintToBuffer(oFile, sAfterXYZ)
                End If

                ' Each definition block works the same way. If the command is enabled and the
                ' definition text is not blank, a configuration-set line may go first, and then
                ' the definition is appended to its side buffer. This happens whether or not a
                ' main move line was printed.
                If oFile.IsCommandEnabled(File.enumCommand.PointDefinition1) Then
                    If oFile.IsConfigurationSetIncluded(File.enumCommand.PointDefinition1) Then
                        If sPointDef1.Trim() <> "" Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, File.enumPointDefinitionType.PointDefinition1, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, File.enumPointDefinitionType.PointDefinition1, sPointDef1)
                End If

                If oFile.IsCommandEnabled(File.enumCommand.PointDefinition2) Then
                    If oFile.IsConfigurationSetIncluded(File.enumCommand.PointDefinition2) Then
                        If sPointDef2.Trim() <> "" Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, File.enumPointDefinitionType.PointDefinition2, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, File.enumPointDefinitionType.PointDefinition2, sPointDef2)
                End If

                If oFile.IsCommandEnabled(File.enumCommand.PointDefinition3) Then
                    If oFile.IsConfigurationSetIncluded(File.enumCommand.PointDefinition3) Then
                        If sPointDef3.Trim() <> "" Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, File.enumPointDefinitionType.PointDefinition3, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, File.enumPointDefinitionType.PointDefinition3, sPointDef3)
                End If

                ' Axis definitions use the same three side buffers as point definitions, matched
                ' by number, so AxisDefinition1 text joins PointDefinition1 text in FileBufferPD1.
                If oFile.IsCommandEnabled(File.enumCommand.AxisDefinition1) Then
                    If oFile.IsConfigurationSetIncluded(File.enumCommand.AxisDefinition1) Then
                        If sAxisDef1.Trim() <> "" Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, File.enumPointDefinitionType.AxisDefinition1, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, File.enumPointDefinitionType.AxisDefinition1, sAxisDef1)
                End If

                If oFile.IsCommandEnabled(File.enumCommand.AxisDefinition2) Then
                    If oFile.IsConfigurationSetIncluded(File.enumCommand.AxisDefinition2) Then
                        If sAxisDef2.Trim() <> "" Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, File.enumPointDefinitionType.AxisDefinition2, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, File.enumPointDefinitionType.AxisDefinition2, sAxisDef2)
                End If

                If oFile.IsCommandEnabled(File.enumCommand.AxisDefinition3) Then
                    If oFile.IsConfigurationSetIncluded(File.enumCommand.AxisDefinition3) Then
                        If sAxisDef3.Trim() <> "" Then
                            If IsRobotConfigurationChanged(PMPoint) = True Then
                                Dim oLine_Temp As File.CommandValue = oFile.GetCommand(File.enumCommand.ConfigurationSet, 0, NcObjects.NCToolpath.enumFileType.Toolpath)
                                Dim sText As String = ReplaceVariables(oLine_Temp, oFile, TPSettings.NCToolPath, Nothing, Nothing, PMPoint, Nothing)
                                PrintToBuffer(oFile, File.enumPointDefinitionType.AxisDefinition3, sText)
                            End If
                        End If
                    End If
                    PrintToBuffer(oFile, File.enumPointDefinitionType.AxisDefinition3, sAxisDef3)
                End If

                ' The finishing steps run in this order so that the side-buffer definitions and
                ' the inserted tool and fixture-offset blocks are all in the main buffer before
                ' line numbering and counters are applied. Only then is the file written. CNC
                ' output finishes a file only when TPSettings.CNC_FileEnd is set.
                If PPCommand = File.enumCommand.ProgramEnd Or PPCommand = File.enumCommand.ProgramEndSplit Then
                    If oRobot.PostProcessor.OutputType = Enumerators.OutputType.Robot OrElse TPSettings.CNC_FileEnd = True Then
                        IntegratePointDefinitionsIntoMainFile(oFile, TPSettings.NCToolPath, PMPoint)
                        AddToolDefinitions(oFile)
                        AddFixtureOffsetDefinitions(oFile)
                        ' The global variables receive this file's point count, which is the
                        ' number of moves written since the last start.
                        ThisSubTPGloVar = SetGlobalVariablesAtProgramEnd(oFile, iPointCounterForFile)
                        AddLineNumberToFile(oFile)
                        SetCountersToFile(oFile)
                        ThisSubTPToreturn.Action = ""
                        ' Toolpath and Variables are filled only when there is a toolpath.
                        ' Otherwise the result carries just the file and its names.
                        If TPSettings.NCToolPath IsNot Nothing Then
                            ThisSubTPToreturn.Toolpath = TPSettings.NCToolPath
                            ThisSubTPToreturn.Variables = ThisSubTPGloVar
                        End If
                        oFile.PrintToHardDisk()
                        ' The result holds a File built from oFile after the buffer has been
                        ' written to disk.
                        ThisSubTPToreturn.File = New File(oFile)
                        oList.Add(ThisSubTPToreturn)
                    End If
                End If

            End If
        Next

        ' The list is empty for any command other than program end, and also at program end when
        ' no file was finished.
        Return oList
    End Function

    ''' <summary>
    ''' Sends definition text to one of three side buffers by definition number, and point and axis
    ''' definitions with the same number share a buffer. Any other type goes to the main buffer.
    ''' Blank text and a missing file are ignored.
    ''' </summary>
    Private Shared Sub PrintToBuffer(ByVal oFile As File, ByVal oType As File.enumPointDefinitionType, ByVal sText As String)
        If sText.Trim() = "" Then Exit Sub
        If oFile Is Nothing Then Exit Sub
        Select Case oType
            Case File.enumPointDefinitionType.PointDefinition1, File.enumPointDefinitionType.AxisDefinition1
                oFile.FileBufferPD1.AppendLine(sText)
            Case File.enumPointDefinitionType.PointDefinition2, File.enumPointDefinitionType.AxisDefinition2
                oFile.FileBufferPD2.AppendLine(sText)
            Case File.enumPointDefinitionType.PointDefinition3, File.enumPointDefinitionType.AxisDefinition3
                oFile.FileBufferPD3.AppendLine(sText)
            Case Else
                PrintToBuffer(oFile, sText)
        End Select
    End Sub

    ''' <summary>
    ''' Appends one line to the main buffer. Blank or whitespace-only text is dropped, so empty
    ''' templates leave no empty lines in the output.
    ''' </summary>
    Private Shared Sub PrintToBuffer(ByVal oFile As File, ByVal sText As String)
        If sText.Trim() = "" Then Exit Sub
        If oFile Is Nothing Then Exit Sub
        oFile.FileBuffer.AppendLine(sText)
    End Sub

    ''' <summary>
    ''' When the tool database is the robot controller, or the post-processor turns tool definitions
    ''' off, Nothing is passed. The placeholder is then replaced with empty text instead of a list
    ''' of definitions.
    ''' </summary>
    Private Shared Sub AddToolDefinitions(ByVal File As File)
        If oRobot.Configuration.ToolDatabaseType = Enumerators.ToolDatabaseType.RobotControler Then
            AddToolDefinitions(File, Nothing)
        Else
            If oRobot.PostProcessor.AddToolDefinitions Then
                AddToolDefinitions(File, oListOfNCToolpathForToolDefinition)
            Else
                AddToolDefinitions(File, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one definition per distinct tool number from the post-processor's ToolDefinition
    ''' template, joins them with new lines, and puts the block in place of
    ''' !Include_ToolDefinitions! in the main buffer. With no list, the placeholder is still
    ''' removed.
    ''' </summary>
    Private Shared Sub AddToolDefinitions(ByVal oFile As File, ByVal oList As List(Of NcObjects.NCToolpath))
        If oFile Is Nothing Then Exit Sub
        Dim sToolDef As String = ""
        Dim lToolNumber As New List(Of String)
        Dim iCounter As Integer = 0
        If oList IsNot Nothing Then
            For Each oTP As NcObjects.NCToolpath In oList
                Dim sToolDefinition As String = oRobot.PostProcessor.ToolDefinition
                ' Duplicates are found by tool number as text, so the first toolpath using a
                ' number defines that tool. For example, toolpaths with tools 3, 5, 3 give two
                ' definitions, 3 then 5, even if the second tool 3 differs in size.
                If lToolNumber.Contains(oTP.Tool.Number.ToString) = False Then

                    ' Commas become dots so that numbers formatted with a comma as the decimal
                    ' separator are written with a dot.
                    sToolDefinition = sToolDefinition.Replace("!Tool.Index!", oTP.Tool.Index.ToString.Replace(",", "."))
                    sToolDefinition = sToolDefinition.Replace("!Tool!", oTP.Tool.Number.ToString.Replace(",", "."))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Number!", oTP.Tool.Number.ToString.Replace(",", "."))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Name!", oTP.Tool.Name.ToString())
                    sToolDefinition = sToolDefinition.Replace("!Tool.Name.NoSpace!", oTP.Tool.Name.ToString().Replace(" ", "."))

                    sToolDefinition = sToolDefinition.Replace("!Tool.X!", GetFormatedVariable("Tool.X", oTP.Tool.X))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Y!", GetFormatedVariable("Tool.Y", oTP.Tool.Y))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Z!", GetFormatedVariable("Tool.Z", oTP.Tool.Z))
                    sToolDefinition = sToolDefinition.Replace("!Tool.R1!", GetFormatedVariable("Tool.R1", oTP.Tool.R1))
                    sToolDefinition = sToolDefinition.Replace("!Tool.R2!", GetFormatedVariable("Tool.R2", oTP.Tool.R2))
                    sToolDefinition = sToolDefinition.Replace("!Tool.R3!", GetFormatedVariable("Tool.R3", oTP.Tool.R3))
                    ' The Q1 to Q4 placeholders are filled from the R1 to R4 values.
                    sToolDefinition = sToolDefinition.Replace("!Tool.Q1!", GetFormatedVariable("Tool.Q1", oTP.Tool.R1))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Q2!", GetFormatedVariable("Tool.Q2", oTP.Tool.R2))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Q3!", GetFormatedVariable("Tool.Q3", oTP.Tool.R3))
                    sToolDefinition = sToolDefinition.Replace("!Tool.Q4!", GetFormatedVariable("Tool.Q4", oTP.Tool.R4))

                    sToolDefinition = sToolDefinition.Replace("!Tool.OX.X!", GetFormatedVariable("Tool.OX.X", oTP.Tool.OX.X))
                    sToolDefinition = sToolDefinition.Replace("!Tool.OX.Y!", GetFormatedVariable("Tool.OX.Y", oTP.Tool.OX.Y))
                    sToolDefinition = sToolDefinition.Replace("!Tool.OX.Z!", GetFormatedVariable("Tool.OX.Z", oTP.Tool.OX.Z))
                    sToolDefinition = sToolDefinition.Replace("!Tool.OY.X!", GetFormatedVariable("Tool.OY.X", oTP.Tool.OY.X))
                    sToolDefinition = sToolDefinition.Replace("!Tool.OY.Y!", GetFormatedVariable("Tool.OY.Y", oTP.Tool.OY.Y))
                    sToolDefinition = sToolDefinition.Replace("!Tool.OY.Z!", GetFormatedVariable("Tool.OY.Z", oTP.Tool.OY.Z))

                    ' Any placeholders still left are filled by ReplaceVariables with this
                    ' toolpath, using its first point when it has points and no point otherwise.
                    If oTP.Points.Count > 0 Then
                        sToolDefinition = ReplaceVariables(New File.CommandValue(sToolDefinition), oFile, oTP, Nothing, Nothing, oTP.Points.FirstPoint, Nothing)
                    Else
                        sToolDefinition = ReplaceVariables(New File.CommandValue(sToolDefinition), oFile, oTP, Nothing, Nothing, Nothing, Nothing)
                    End If


                    ' The number is recorded even when the definition comes out blank. A blank
                    ' result is not added, but it still stops later toolpaths with the same number
                    ' from adding a definition.
                    lToolNumber.Add(oTP.Tool.Number.ToString)
                    If sToolDefinition.Trim() <> "" Then
                        sToolDef &= sToolDefinition & vbNewLine
                    End If

                End If
            Next
            ' Removes the trailing line break so the block adds no empty line after the
            ' placeholder. For example, "A" CR LF "B" CR LF becomes "A" CR LF "B".
            sToolDef = sToolDef.TrimEnd(vbLf).TrimEnd(vbCr).TrimEnd(vbLf).TrimEnd(vbCr)
        End If

        ' The main buffer is rebuilt with the placeholder replaced, and this happens even when
        ' there are no definitions, so the placeholder never reaches the disk.
        Dim StrToolDefinition = oFile.FileBuffer.ToString()
        StrToolDefinition = StrToolDefinition.Replace("!Include_ToolDefinitions!", sToolDef)
        oFile.FileBuffer.Clear()
        oFile.FileBuffer.Append(StrToolDefinition)
    End Sub

    ''' <summary>
    ''' Fixture-offset definitions are built only when the configuration turns fixture-offset output
    ''' on and the post-processor asks for them. Otherwise Nothing is passed and the placeholder is
    ''' blanked.
    ''' </summary>
    Private Shared Sub AddFixtureOffsetDefinitions(ByVal File As File)
        If oRobot.Configuration.FixtureOffsetOutput = True Then
            If oRobot.PostProcessor.AddFixtureOffsetDefinitions Then
                AddFixtureOffsetDefinitions(File, oListOfNCToolpathForFixtureOffsetDefinition)
            Else
                AddFixtureOffsetDefinitions(File, Nothing)
            End If
        Else
            AddFixtureOffsetDefinitions(File, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Works like the tool version: one definition per distinct fixture-offset number taken from
    ''' FixtureOffsetDefinition, put in place of !Include_FixtureOffsetDefinitions!. Here the
    ''' NoSpace name uses underscores, and Q1 to Q4 again take the R1 to R4 values.
    ''' </summary>
    Private Shared Sub AddFixtureOffsetDefinitions(ByVal oFile As File, ByVal oList As List(Of NcObjects.NCToolpath))
        If oFile Is Nothing Then Exit Sub
        Dim sDef As String = ""
        Dim lFixtureOffsetNumber As New List(Of String)
        Dim iCounter As Integer = 0
        If oList IsNot Nothing Then
            For Each oTP As NcObjects.NCToolpath In oList
                Dim sDefinition As String = oRobot.PostProcessor.FixtureOffsetDefinition
                ' The first toolpath with a given fixture-offset number defines it, and later ones
                ' with that number are skipped even if their offsets differ.
                If lFixtureOffsetNumber.Contains(oTP.FixtureOffset.Number.ToString) = False Then

                    sDefinition = sDefinition.Replace("!FixtureOffset.Index!", oTP.FixtureOffset.Index.ToString.Replace(",", "."))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Number!", oTP.FixtureOffset.Number.ToString.Replace(",", "."))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Name!", oTP.FixtureOffset.Name.ToString())
                    sDefinition = sDefinition.Replace("!FixtureOffset.Name.NoSpace!", oTP.FixtureOffset.Name.ToString().Replace(" ", "_"))

                    sDefinition = sDefinition.Replace("!FixtureOffset.X!", GetFormatedVariable("FixtureOffset.X", oTP.FixtureOffset.X))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Y!", GetFormatedVariable("FixtureOffset.Y", oTP.FixtureOffset.Y))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Z!", GetFormatedVariable("FixtureOffset.Z", oTP.FixtureOffset.Z))
                    sDefinition = sDefinition.Replace("!FixtureOffset.R1!", GetFormatedVariable("FixtureOffset.R1", oTP.FixtureOffset.R1))
                    sDefinition = sDefinition.Replace("!FixtureOffset.R2!", GetFormatedVariable("FixtureOffset.R2", oTP.FixtureOffset.R2))
                    sDefinition = sDefinition.Replace("!FixtureOffset.R3!", GetFormatedVariable("FixtureOffset.R3", oTP.FixtureOffset.R3))
                    sDefinition = sDefinition.Replace("!FixtureOffset.R4!", GetFormatedVariable("FixtureOffset.R4", oTP.FixtureOffset.R4))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Q1!", GetFormatedVariable("FixtureOffset.Q1", oTP.FixtureOffset.R1))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Q2!", GetFormatedVariable("FixtureOffset.Q2", oTP.FixtureOffset.R2))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Q3!", GetFormatedVariable("FixtureOffset.Q3", oTP.FixtureOffset.R3))
                    sDefinition = sDefinition.Replace("!FixtureOffset.Q4!", GetFormatedVariable("FixtureOffset.Q4", oTP.FixtureOffset.R4))

                    sDefinition = sDefinition.Replace("!FixtureOffset.OX.X!", GetFormatedVariable("FixtureOffset.OX.X", oTP.FixtureOffset.OX.X))
                    sDefinition = sDefinition.Replace("!FixtureOffset.OX.Y!", GetFormatedVariable("FixtureOffset.OX.Y", oTP.FixtureOffset.OX.Y))
                    sDefinition = sDefinition.Replace("!FixtureOffset.OX.Z!", GetFormatedVariable("FixtureOffset.OX.Z", oTP.FixtureOffset.OX.Z))
                    sDefinition = sDefinition.Replace("!FixtureOffset.OY.X!", GetFormatedVariable("FixtureOffset.OY.X", oTP.FixtureOffset.OY.X))
                    sDefinition = sDefinition.Replace("!FixtureOffset.OY.Y!", GetFormatedVariable("FixtureOffset.OY.Y", oTP.FixtureOffset.OY.Y))
                    sDefinition = sDefinition.Replace("!FixtureOffset.OY.Z!", GetFormatedVariable("FixtureOffset.OY.Z", oTP.FixtureOffset.OY.Z))

                    If oTP.Points.Count > 0 Then
                        sDefinition = ReplaceVariables(New File.CommandValue(sDefinition), oFile, oTP, Nothing, Nothing, oTP.Points.FirstPoint, Nothing)
                    Else
                        sDefinition = ReplaceVariables(New File.CommandValue(sDefinition), oFile, oTP, Nothing, Nothing, Nothing, Nothing)
                    End If


                    lFixtureOffsetNumber.Add(oTP.FixtureOffset.Number.ToString)
                    If sDefinition.Trim() <> "" Then
                        sDef &= sDefinition & vbNewLine
                    End If

                End If
            Next
            ' Removes the trailing line break in the same way as for tool definitions, before the
            ' block is inserted.
            sDef = sDef.TrimEnd(vbLf).TrimEnd(vbCr).TrimEnd(vbLf).TrimEnd(vbCr)
        End If

        Dim StrToolDefinition = oFile.FileBuffer.ToString()
        StrToolDefinition = StrToolDefinition.Replace("!Include_FixtureOffsetDefinitions!", sDef)
        oFile.FileBuffer.Clear()
        oFile.FileBuffer.Append(StrToolDefinition)

    End Sub

    ''' <summary>
    ''' Replaces the shared tool index map with an empty one, dropping every earlier tool index
    ''' assignment.
    ''' </summary>
    Private Shared Sub ClearToolIndex()
        DicToolIndexNumber = New Dictionary(Of Integer, Integer)
    End Sub

    ''' <summary>
    ''' Replaces the shared fixture-offset index map with an empty one, dropping every earlier
    ''' assignment.
    ''' </summary>
    Private Shared Sub ClearFixtureOffsetIndex()
        DicFixtureOffsetIndexNumber = New Dictionary(Of Integer, Integer)
    End Sub

#End Region


End Class
