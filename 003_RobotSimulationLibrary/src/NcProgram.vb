Imports System.IO
Imports System.Windows.Forms

Partial Public Class NcProgram

#Region "Class global properties"
    ''' <summary>
    ''' Class properties
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared oProperties As NcProgram.GlobalProperties
    ''' <summary>
    ''' Replaced by a fresh instance at the start of every CreateFullProgram call.
    ''' </summary>
    Friend Shared Property Properties() As NcProgram.GlobalProperties
        Get
            Return oProperties
        End Get
        Set(ByVal value As NcProgram.GlobalProperties)
            oProperties = value
        End Set
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' Resolves the extension, file name, optional subfolder and full path of oFile from its
    ''' templates, then makes sure the target folder exists. All results are written back onto
    ''' oFile.
    ''' </summary>
    Friend Shared Sub SetFileNamesAndPath(ByVal FilesDirectory As String, ByRef oFile As PRIPostProcessor.File, ByVal oToolpath As NcProgram.NcObjects.NCToolpath, ByVal FileNumber As Integer)
        'If oFile = toolpath, ToolpathFileNumber is the amount of files including the toolpath
        'if oFile = transition ToolpathFileNumber is the amount of transition files between the current and next toolpath
        'Get the actual file name
        Dim oPoint As PowerMILLSimuPoint
        ' Any failure here, including oToolpath being Nothing or having no points, leaves oPoint
        ' as Nothing. ReplaceVariables is then called without a point.
        Try
            oPoint = oToolpath.Points.FirstPoint
        Catch ex As Exception
            oPoint = Nothing
        End Try

        Dim ActualExtension As String = ""
        ActualExtension = ReplaceVariables(New PRIPostProcessor.File.CommandValue(oFile.Extension), oFile, oToolpath, Nothing, Nothing, oPoint, Nothing)
        'AddCounters() transforms all numerical values that follow a hashtag : CHANGE_VALUE(#23) to a hashtag with the number with 3 digits :CHANGE_VALUE(#023) 
        ActualExtension = AddCounters(ActualExtension)
        oFile.ActualExtension = ActualExtension

        'Check if the file name is an empty value ''
        'If so then use program name or split program name (version 6.0.4)
        '------------------------------------------------------------------
        Dim ActualNameWithoutExtension As String = ""
        Dim SplitProgramName As String = ""
        ' In robot output, Toolpath, Transition and Home files with an empty name get the toolpath
        ' name. When the toolpath is split, or the separator is forced, the file number is
        ' appended: "Roughing", separator "_" and FileNumber 2 give "Roughing_2". Every other case
        ' falls back to ProgramName.
        If GlobalVariables.oRobot.PostProcessor.OutputType = Enumerators.OutputType.Robot Then
            '(version 6.0.4)
            If oFile.Type = PRIPostProcessor.File.enumFileType.Toolpath _
      Or oFile.Type = PRIPostProcessor.File.enumFileType.Transition _
      Or oFile.Type = PRIPostProcessor.File.enumFileType.Home Then
                'If the toolpath is split upto 2 or more then split index will be added
                '----------------------------------------------------------------------

                'Get the toolpath name
                If Not (oToolpath Is Nothing) Then

                    'If there is only 1 files then dont add a number tag to the file name
                    '-------------------------------------------------------------------- 
                    If GlobalVariables.oRobot.PostProcessor.GlobalProperties.IsCurrentToolpathSplitted _
          OrElse GlobalVariables.oRobot.PostProcessor.UseIndexSeparatorEvenIfFileIsUnique Then
                        SplitProgramName = oToolpath.Name & GlobalVariables.oRobot.PostProcessor.SplitProgramIndexSeparator & FileNumber
                    Else
                        SplitProgramName = oToolpath.Name
                    End If
                Else
                    ' With no toolpath and an empty oFile.Name, the file name ends up empty as
                    ' well.
                    SplitProgramName = ""
                End If
                ' SplitProgramName is written only for these robot file types; other files keep
                ' their previous value.
                oFile.SplitProgramName = SplitProgramName


                If oFile.Name = "" Then
                    ActualNameWithoutExtension = SplitProgramName
                Else
                    ActualNameWithoutExtension = ReplaceVariables(New PRIPostProcessor.File.CommandValue(oFile.Name), oFile, oToolpath, Nothing, Nothing, oPoint, Nothing)
                End If
            Else
                If oFile.Name = "" Then
                    ActualNameWithoutExtension = GlobalVariables.oRobot.PostProcessor.ProgramName
                Else
                    ActualNameWithoutExtension = ReplaceVariables(New PRIPostProcessor.File.CommandValue(oFile.Name), oFile, oToolpath, Nothing, Nothing, oPoint, Nothing)
                End If
            End If
        Else
            If oFile.Name = "" Then
                ActualNameWithoutExtension = GlobalVariables.oRobot.PostProcessor.ProgramName
            Else
                ActualNameWithoutExtension = ReplaceVariables(New PRIPostProcessor.File.CommandValue(oFile.Name), oFile, oToolpath, Nothing, Nothing, oPoint, Nothing)
            End If
        End If

        ' Counters are expanded after variables are replaced. Substitute characters are applied
        ' last, so they act on the final text including counter digits.
        ActualNameWithoutExtension = AddCounters(ActualNameWithoutExtension) '(version 6.0.4)
        ActualNameWithoutExtension = ReplaceSubstituteCharacters(ActualNameWithoutExtension)
        oFile.ActualNameWithoutExtension = ActualNameWithoutExtension

        'Finally check if a subfolder has to be added
        'This can contain variables and counters
        Dim oSubFolder As String = ""
        ' When no subfolder is used, oSubFolder stays empty and Path.Combine skips it, so the file
        ' lands directly in FilesDirectory. A rooted folder value makes Path.Combine discard
        ' FilesDirectory.
        If oFile.CreateInSubFolder Then
            oSubFolder = ReplaceVariables(New PRIPostProcessor.File.CommandValue(oFile.Folder), oFile, oToolpath, Nothing, Nothing, oPoint, Nothing)
        End If
        ' ActualNameWithExtension is read only after ActualExtension and
        ' ActualNameWithoutExtension have both been assigned above.
        oFile.ActualFilePath = Path.Combine(FilesDirectory, oSubFolder, oFile.ActualNameWithExtension)

        ' If creating the folder throws, an exception naming the folder is raised to the caller.
        If Not Directory.Exists(Path.GetDirectoryName(oFile.ActualFilePath)) Then
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(oFile.ActualFilePath))
            Catch ex As Exception
                Throw New Exception("SetFileNamesAndPath -> The directory cannot be created: " & Path.GetDirectoryName(oFile.ActualFilePath), ex)
            End Try
        End If

    End Sub


#Region "Post processing events"
    'Event to track the start of the toolpath loading in CreateCNCSubProgramToolpathWithArcs()
    Friend Shared Event PostProcessingStarted As PostProcessingStartedEventHandler
    'Event to track the progress toolpath loading in CreateCNCSubProgramToolpathWithArcs()
    Friend Shared Event PostProcessingInProgress As PostProcessingInProgressEventHandler
    'Event to track the finish of the toolpath loading in CreateCNCSubProgramToolpathWithArcs()
    Friend Shared Event PostProcessingFinished As PostProcessingFinishedEventHandler

#End Region

#Region "Tool Objects"
    Private Shared DicToolIndexNumber As Dictionary(Of Integer, Integer)
    Private Shared DicFixtureOffsetIndexNumber As Dictionary(Of Integer, Integer)


#End Region


#Region "Loading events"

    'Event to track the start of the toolpath loading
    Friend Shared Event LoadingStarted As LoadingStartedEventHandler
    'Event to track the progress toolpath loading
    Friend Shared Event LoadingProgress As LoadingProgressEventHandler
    'Event to track the finish of the toolpath loading 
    Friend Shared Event LoadingFinished As LoadingFinishedEventHandler

#End Region

#End Region

    Friend Shared Arc_Start, Arc_Mid, Arc_End As PowerMILLSimuPoint

    ''' <summary>
    ''' Shared lists are cleared and refilled at the start of each program run.
    ''' </summary>
    Private Shared oListOfNCToolpathForToolDefinition As New List(Of NcObjects.NCToolpath)
    Private Shared oListOfNCToolpathForFixtureOffsetDefinition As New List(Of NcObjects.NCToolpath)
    ''' <summary>
    ''' Reset to zero at the start of both CNC and robot runs.
    ''' </summary>
    Private Shared iNCProgramTotalPointNumber As Integer = 0


#Region "Create NC Programs"

    ''' <summary>
    ''' Entry point to create a full NC Post Processor program containing all operations
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function CreateFullProgram(ByVal ProgramName As String, ByVal Directory As String, ByVal NcObjectList As List(Of Object)) As Boolean
        'Set the default properties of the post processor
        '------------------------------------------------
        NcProgram.Properties = New NcProgram.GlobalProperties

        'Force to keep the initial order to create the NC program steps and the time calculations
        '--------------------------------------------------------------------------------------
        InitializeGlobalStaticNCProgramVariables(NcObjectList)


        ' Every OutputType other than CNC takes the robot branch.
        If GlobalVariables.oRobot.PostProcessor.OutputType = Enumerators.OutputType.CNC Then
            'Entry point to create a full CNC program
            'CNC program contains all machining toolpaths (but no transition moves)
            '(version 6.0.1)
            '----------------------------------------------------------------------
            Return CreateCNCProgram(ProgramName, Directory, NcObjectList)
        Else
            'Entry point to create a full Robot program
            '------------------------------------------
            'Tools are not needed; no tool changes are possible
            Return CreateRobotProgram(ProgramName, Directory, NcObjectList)
        End If
    End Function

    ''' <summary>
    ''' Sums MaxTime over machining toolpaths only. Transition and home toolpaths and user actions
    ''' add nothing, and an empty list gives 0.
    ''' </summary>
    Friend Shared Sub InitializeGlobalStaticNCProgramVariables(ByVal NcObjectList As List(Of Object))
        ' The total is built up with +=, so it has to be zeroed before each run.
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime = 0
        For Each NcObject As Object In NcObjectList
            ' Select Case on GetType matches the exact runtime type only; a subclass does not
            ' match either Case.
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)
                    If oToolpath.FileType = NcObjects.NCToolpath.enumFileType.Toolpath Then
                        GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime += CDbl(oToolpath.Points.MaxTime)

                    End If
                Case GetType(NcObjects.NCUserAction)

            End Select
        Next
    End Sub
    ''' <summary>
    ''' Entry point to create a full CNC program
    ''' </summary>
    ''' <param name="ProgramName"></param>
    ''' <param name="Directory"></param>
    ''' <param name="NcObjectList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function CreateCNCProgram(ByVal ProgramName As String, ByVal Directory As String, ByVal NcObjectList As List(Of Object)) As Boolean
        ' All counters, global and local, restart at the start of every run.
        ClearToolIndex()
        ClearFixtureOffsetIndex()
        iNCProgramTotalPointNumber = 0
        For Each oCounter As Counter In GlobalVariables.oRobot.PostProcessor.Counters.Items
            oCounter.Reset()
        Next

        'Check if the folder exists
        '--------------------------
        'Used for multi asking, so don't ask for anything
        Try
            ' The parameter named Directory hides the System.IO.Directory class inside this
            ' method, so the class has to be fully qualified here.
            If Not System.IO.Directory.Exists(Directory) Then
                System.IO.Directory.CreateDirectory(Directory)
            End If
        Catch ex As Exception
            Throw New Exception("CreateCNCProgram -> The directory cannot be created: " & Directory)
        End Try

        '------------------------------------------------------------------------------------------------------
        'Creation of the full list of tools for the left header definition in the robot postprocessor language
        '------------------------------------------------------------------------------------------------------
        'The toolpath list contains all the geometric information
        '--------------------------------------------------------
        oListOfNCToolpathForToolDefinition.Clear()
        For Each NcObject As Object In NcObjectList
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)
                    ' Only machining toolpaths are listed, so tools of transition or home
                    ' toolpaths get no index and are not counted in NumberOfTools.
                    If oToolpath.FileType = NcObjects.NCToolpath.enumFileType.Toolpath Then
                        oListOfNCToolpathForToolDefinition.Add(oToolpath)
                    End If
                Case GetType(NcObjects.NCUserAction)

            End Select
        Next

        For Each oToolpath As NcObjects.NCToolpath In oListOfNCToolpathForToolDefinition
            ' Every tool index is assigned before the first sub-program is written.
            oToolpath.Tool.Index = GetToolIndexFromToolNumber(oToolpath.Tool.Number)
        Next

        '----------------------------------------------------------------------------------------------------
        'Creation of the full list of fixture offset for the left header definition in the robot post language
        '----------------------------------------------------------------------------------------------------
        'The toolpath list contains all the geometric information
        '--------------------------------------------------------
        oListOfNCToolpathForFixtureOffsetDefinition.Clear()
        For Each NcObject As Object In NcObjectList
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)
                    ' Unlike the tool list above, this list takes every NCToolpath whatever its
                    ' FileType. Transition and home toolpaths therefore get a fixture offset index
                    ' but no tool index.
                    oListOfNCToolpathForFixtureOffsetDefinition.Add(oToolpath)
                Case GetType(NcObjects.NCUserAction)

            End Select
        Next

        For Each oToolpath As NcObjects.NCToolpath In oListOfNCToolpathForFixtureOffsetDefinition
            oToolpath.FixtureOffset.Index = GetFixtureOffsetIndexFromFixtureOffsetNumber(oToolpath.FixtureOffset.Number)
        Next


        ' This must be set before any file is created, because SetFileNamesAndPath falls back to
        ' ProgramName when a file has an empty name.
        GlobalVariables.oRobot.PostProcessor.ProgramName = ProgramName
        GlobalVariables.oRobot.PostProcessor.NumberOfTools = GetNumberOfTools(oListOfNCToolpathForToolDefinition)
        GlobalVariables.oRobot.PostProcessor.NumberOfFixtureOffsets = GetNumberOfFixtureOffsets(oListOfNCToolpathForFixtureOffsetDefinition)

        'Initialize the global properties of the NC toolpath before generating the first toolpath
        'Must be done BEFORE first call to CreateSubProgramToolpathWithArcs
        '-----------------------------------------------------------------------------------------
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.NextToolpath = Nothing
        'In case of a file containing user actions only, there will be no tools
        '----------------------------------------------------------------------
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool = Nothing
        'Need to initialize the CurrentFixtureOffset and the PreviousFixtureOffset to prevent from throwing errors when reading global variables when building headers
        '----------------------------------------------------------------------
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset = Nothing
        GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousFixtureOffset = Nothing

        For Each NcObject As Object In NcObjectList
            Dim bStartFile, bEndFile As Boolean
            ' First and last are found by reference with Is. A one-entry list makes that entry
            ' both start and end. An object listed twice counts at every position where it
            ' matches.
            If NcObject Is NcObjectList(0) Then
                bStartFile = True
            Else
                bStartFile = False
            End If
            If NcObject Is NcObjectList(NcObjectList.Count - 1) Then
                bEndFile = True
            Else
                bEndFile = False
            End If

            Dim oToolpathFileSetting As New NcProgram.ToolpathFileSettings
            oToolpathFileSetting.FilesDirectory = Directory
            ' CNC output never splits a toolpath: always one file, number 1 of 1.
            oToolpathFileSetting.Robot_NumberOfFiles = 1
            oToolpathFileSetting.Robot_FileNumber = 1
            oToolpathFileSetting.CNC_FileStart = bStartFile
            oToolpathFileSetting.CNC_FileEnd = bEndFile

            ' Local counters restart for each toolpath, while global counters keep counting across
            ' the whole program.
            For Each oCounter As Counter In GlobalVariables.oRobot.PostProcessor.Counters.Items
                'These are the local post variable (one subroutine per toolpath)
                If oCounter.Visibility = Counter.enumVisibility.IsLocal Then
                    oCounter.Reset()
                End If
            Next

            Dim oPreviousPoint As PowerMILLSimuPoint = Nothing
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)
                    oToolpathFileSetting.NCToolPath = oToolpath
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath = oToolpath
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool = oToolpath.Tool
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset = oToolpath.FixtureOffset

                    ' Each toolpath's own workplane matrix is set before its sub-program is
                    ' created.
                    GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform = New PRIPostProcessor.CoordinateTransform(oToolpath.OriginWorkplaneMatrix)

                    Dim oMainSubToolpathResultObjList As List(Of SubToolpathResultObj) = CreateCNCSubProgramToolpathWithArcs(oToolpathFileSetting, oPreviousPoint)

                    ' These are updated after the sub-program is written, so the next toolpath
                    ' sees this one as previous.
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousToolpath = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentToolpath
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentTool
                    GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousFixtureOffset = GlobalVariables.oRobot.PostProcessor.GlobalProperties.CurrentFixtureOffset
                Case GetType(NcObjects.NCUserAction)
                    ' Any user action aborts CNC output with an exception. The loop does not
                    ' continue with the remaining objects.
                    Throw New Exception("PRIPost -> User defined commands cannot be added to CNC program types") '(version 6.1.0)

                Case Else
                    Throw New Exception("PRIPost -> Unknown object: '" & NcObject.GetType.ToString & "'")
            End Select

        Next
        ' Only True is ever returned; failures surface as exceptions.
        Return True
    End Function
    ''' <summary>
    ''' Entry point to create a full Robot program
    ''' </summary>
    ''' <param name="ProgramName"></param>
    ''' <param name="Directory"></param>
    ''' <param name="NcObjectList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function CreateRobotProgram(ByVal ProgramName As String, ByVal Directory As String, ByVal NcObjectList As List(Of Object)) As Boolean
        ClearToolIndex()
        ClearFixtureOffsetIndex()
        iNCProgramTotalPointNumber = 0
        For Each oCounter As Counter In GlobalVariables.oRobot.PostProcessor.Counters.Items
            oCounter.Reset()
        Next


        'Check if the folder exists
        '--------------------------
        'Used for multi asking, so don't ask for anything
        Try
            ' The parameter named Directory hides the System.IO.Directory class inside this
            ' method, so the class has to be fully qualified here.
            If Not System.IO.Directory.Exists(Directory) Then
                System.IO.Directory.CreateDirectory(Directory)
            End If
        Catch ex As Exception
            Throw New Exception("CreateRobotProgram -> The directory cannot be created: " & Directory)
        End Try

        '------------------------------------------------------------------------------------------------------
        'Creation of the full list of tools for the left header definition in the robot postprocessor language
        '------------------------------------------------------------------------------------------------------
        'The toolpath list contains all the geometric information
        '--------------------------------------------------------
        oListOfNCToolpathForToolDefinition.Clear()
        For Each NcObject As Object In NcObjectList
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)
                    If oToolpath.FileType = NcObjects.NCToolpath.enumFileType.Toolpath Then
                        oListOfNCToolpathForToolDefinition.Add(oToolpath)
                    End If
                Case GetType(NcObjects.NCUserAction)

            End Select
        Next

        For Each oToolpath As NcObjects.NCToolpath In oListOfNCToolpathForToolDefinition
            oToolpath.Tool.Index = GetToolIndexFromToolNumber(oToolpath.Tool.Number)
        Next

        '----------------------------------------------------------------------------------------------------
        'Creation of the full list of fixture offset for the left header definition in the robot post language
        '----------------------------------------------------------------------------------------------------
        'The toolpath list contains all the geometric information
        '--------------------------------------------------------
        oListOfNCToolpathForFixtureOffsetDefinition.Clear()
        For Each NcObject As Object In NcObjectList
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)
                    oListOfNCToolpathForFixtureOffsetDefinition.Add(oToolpath)
                Case GetType(NcObjects.NCUserAction)

            End Select
        Next

        For Each oToolpath As NcObjects.NCToolpath In oListOfNCToolpathForFixtureOffsetDefinition
            oToolpath.FixtureOffset.Index = GetFixtureOffsetIndexFromFixtureOffsetNumber(oToolpath.FixtureOffset.Number)
        Next

        ' Rebuilt for every run with one inner list per written sub-toolpath. Each inner list
        ' holds only the files flagged PrintInMain.
        GlobalVariables.oRobot.PostProcessor.NCToolpathFileList = New List(Of List(Of PRIPostProcessor.File))

        GlobalVariables.oRobot.PostProcessor.ProgramName = ProgramName
        GlobalVariables.oRobot.PostProcessor.NumberOfTools = GetNumberOfTools(oListOfNCToolpathForToolDefinition)
        GlobalVariables.oRobot.PostProcessor.NumberOfFixtureOffsets = GetNumberOfFixtureOffsets(oListOfNCToolpathForFixtureOffsetDefinition)

        Dim oMainSubToolpathResultObjList As New List(Of SubToolpathResultObj)

        For Each NcObject As Object In NcObjectList

            Dim oToolpathResultObjList As New List(Of SubToolpathResultObj)

            For Each oCounter As Counter In GlobalVariables.oRobot.PostProcessor.Counters.Items
                'These are the local post variable (one subroutine per toolpath)
                If oCounter.Visibility = Counter.enumVisibility.IsLocal Then
                    oCounter.Reset()
                End If
            Next

            'The x-th entry is NcObjectList can be a toolpath or a user action
            '-----------------------------------------------------------------
            Select Case NcObject.GetType
                Case GetType(NcObjects.NCToolpath)
                    Dim oToolpath As NcObjects.NCToolpath = CType(NcObject, NcObjects.NCToolpath)

                    ' When home moves do not get their own program, no sub-program is created.
                    ' Only a main-program entry named HomeDefaultName with an empty extension is
                    ' added. Nothing is added to NCToolpathFileList or to this object's own result
                    ' list.
                    If oToolpath.FileType = NcObjects.NCToolpath.enumFileType.Home AndAlso Not GlobalVariables.oRobot.PostProcessor.HomeGenerateProgram Then
                        'Add the command to perform a home move
                        Dim oObj As New SubToolpathResultObj
                        oObj.Toolpath = oToolpath
                        oObj.ActualExtension = ""
                        oObj.ActualFileNameWithoutExtension = GlobalVariables.oRobot.PostProcessor.HomeDefaultName
                        oObj.Variables = New Dictionary(Of String, String)

                        oMainSubToolpathResultObjList.Add(oObj)
                    Else

                        Dim oPreviousPoint As PowerMILLSimuPoint = Nothing

                        ' Set before splitting, so every split piece uses the parent toolpath's
                        ' workplane.
                        GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform = New PRIPostProcessor.CoordinateTransform(oToolpath.OriginWorkplaneMatrix)

                        'Get the list of split toolpath
                        'This function will automatically calculate the amount of sub toolpath for this toolpath 
                        '               apply the number references (ex: name + _1, name + _2 with _1 and _2 as split index)
                        '-----------------------------------------------------------------------------------------
                        Dim oPowerMILLSimuPointListList As List(Of PowerMILLSimuPointList)
                        ' If splitting fails, the user sees a message box and the run stops with
                        ' False. NCToolpathFileList is then never patched and no overall main
                        ' program is printed.
                        Try
                            'This function will automatically calculate the amount of sub toolpath for this toolpath 
                            '---------------------------------------------------------------------------------------
                            oPowerMILLSimuPointListList = GetListOfPowerMILLSimuPointListFromSplitting(oToolpath)
                        Catch ex As Exception
                            MessageBox.Show("PowerMill Robot postprocessor fails to split simulation '" & oToolpath.Name & "' into sub programs." & Environment.NewLine & _
                                            Environment.NewLine & _
                                            "Disable circular arc output or increase split value in postprocessor and try again." & Environment.NewLine & _
                                            Environment.NewLine & _
                                            "Error: " & ex.Message, "PowerMill Robot Postprocessor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                            Return False
                        End Try

                        ' If splitting returns no point list, the Else branch loops zero times, so
                        ' the toolpath produces no files and no main entries.
                        If oPowerMILLSimuPointListList.Count = 1 Then
                            '---------------------------------------------------------------------------
                            'Single file

                            'We create a new toolpathsetting object with the existing settings
                            '-----------------------------------------------------------------
                            Dim oToolpathFileSetting As New NcProgram.ToolpathFileSettings
                            oToolpathFileSetting.FilesDirectory = Directory
                            ' With a single piece the original toolpath object is passed
                            ' unchanged, not a rebuilt copy.
                            oToolpathFileSetting.NCToolPath = oToolpath
                            oToolpathFileSetting.Robot_NumberOfFiles = 1
                            oToolpathFileSetting.Robot_FileNumber = 1

                            Dim oSubToolpathResultObjList As List(Of SubToolpathResultObj) = CreateRobotSubProgramToolpathWithArcs(oToolpathFileSetting, oPreviousPoint)
                            For Each oSubToolpathResultObj As SubToolpathResultObj In oSubToolpathResultObjList
                                ' Results whose file is not PrintInMain are left out of both the
                                ' main programs and NCToolpathFileList.
                                If oSubToolpathResultObj.File.PrintInMain Then
                                    oMainSubToolpathResultObjList.Add(oSubToolpathResultObj)
                                    oToolpathResultObjList.Add(oSubToolpathResultObj)
                                End If
                            Next
                            Dim oFileList As New List(Of PRIPostProcessor.File)
                            For Each oSubToolpathResultObj As SubToolpathResultObj In oSubToolpathResultObjList
                                If oSubToolpathResultObj.File.PrintInMain Then
                                    oFileList.Add(oSubToolpathResultObj.File)
                                End If
                            Next
                            GlobalVariables.oRobot.PostProcessor.NCToolpathFileList.Add(oFileList)

                        Else
                            '------------------------------------------------------------------------------------------------------
                            'Define the new toolpath list for the part being loaded
                            'Keep the pointer from the previous toolpath in order to generate a Sub Transition file between them
                            '------------------------------------------------------------------------------------------------------

                            Dim iSubToolpathNumber As Integer = 0
                            For Each oPowerMILLSimuPointList As PowerMILLSimuPointList In oPowerMILLSimuPointListList
                                iSubToolpathNumber += 1
                                'Create a new sub toolpath and postprocess this sub toolpath 
                                '-----------------------------------------------------------
                                Dim oNewToolpath As New NcObjects.NCToolpath(oToolpath, oPowerMILLSimuPointList)

                                'We create a new toolpathsetting object with the existing settings
                                '-----------------------------------------------------------------
                                Dim oToolpathFileSetting As New NcProgram.ToolpathFileSettings
                                oToolpathFileSetting.FilesDirectory = Directory
                                oToolpathFileSetting.NCToolPath = oNewToolpath
                                oToolpathFileSetting.Robot_NumberOfFiles = oPowerMILLSimuPointListList.Count
                                oToolpathFileSetting.Robot_FileNumber = iSubToolpathNumber

                                Dim oSubToolpathResultObjList As List(Of SubToolpathResultObj) = CreateRobotSubProgramToolpathWithArcs(oToolpathFileSetting, oPreviousPoint)
                                For Each oSubToolpathResultObj As SubToolpathResultObj In oSubToolpathResultObjList
                                    If oSubToolpathResultObj.File.PrintInMain Then
                                        oMainSubToolpathResultObjList.Add(oSubToolpathResultObj)
                                        oToolpathResultObjList.Add(oSubToolpathResultObj)
                                    End If
                                Next
                                Dim oFileList As New List(Of PRIPostProcessor.File)
                                For Each oSubToolpathResultObj As SubToolpathResultObj In oSubToolpathResultObjList
                                    If oSubToolpathResultObj.File.PrintInMain Then
                                        oFileList.Add(oSubToolpathResultObj.File)
                                    End If
                                Next
                                GlobalVariables.oRobot.PostProcessor.NCToolpathFileList.Add(oFileList)

                            Next
                        End If

                    End If


                Case GetType(NcObjects.NCUserAction)
                    'Specific case of user defined action 
                    '-------------------------------------
                    Dim oUserAction As NcObjects.NCUserAction = CType(NcObject, NcObjects.NCUserAction)
                    ' A user action carries only its formatted text and no file. It goes into the
                    ' overall main list only, not into a per-toolpath list.
                    Dim oSubToolpathResultObj2 As New NcProgram.SubToolpathResultObj
                    oSubToolpathResultObj2.Action = oUserAction.GetFormattedAction
                    oMainSubToolpathResultObjList.Add(oSubToolpathResultObj2)

                Case Else
                    Throw New Exception("PRIPost -> Unknown object: '" & NcObject.GetType.ToString & "'")
            End Select

            ' Called once for every object, including user actions and non-generated home moves,
            ' whose list here is empty.
            PrintMainFiles(PRIPostProcessor.File.enumFileType.ToolpathMainProgram, Directory, oToolpathResultObjList)

        Next

        ' Runs after the loop, once every file list has been added, and before the overall main
        ' program is printed.
        PatchFileWithNextAndPreviousSettings(GlobalVariables.oRobot.PostProcessor.NCToolpathFileList)

        ' Entries follow the order of NcObjectList, with user actions and home commands placed
        ' inline.
        PrintMainFiles(PRIPostProcessor.File.enumFileType.MainProgram, Directory, oMainSubToolpathResultObjList)

        Return True
    End Function

#End Region

End Class
