''' <summary>
''' File related class
''' </summary>
Friend Class clsFiles

    ''' <summary>
    ''' Credits file
    ''' </summary>
    ''' <returns>Gets the default credit file path</returns>
    Public ReadOnly Property CreditsFile() As String
        Get
            Return System.IO.Path.Combine(HelpPath, "License\PowerMillRobotCredits.rtf")
        End Get
    End Property

    ''' <summary>
    ''' Gets the path for the help files
    ''' </summary>
    ''' <returns>Path for the help files</returns>
    ReadOnly Property HelpPath() As String
        Get
            ' Resolved from the folder of the loaded plug-in assembly, not the working
            ' directory, so help is found wherever the plug-in is installed.
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Help")
        End Get
    End Property

    ReadOnly Property PRIPostPostProcessorDir() As String
        Get
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Library\PostProcessors")
        End Get
    End Property

    ''' <summary>
    ''' Gets the path for the application data folder
    ''' </summary>
    ''' <returns>Path for the application data folder</returns>
    ReadOnly Property ApplicationProgramDataFolder() As String
        Get
            ' Per-user folder under local application data. The product version is part of the
            ' path, so each version keeps its own settings.
            Return System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Autodesk\PowerMillRobot\" & Functions.GetProductVersion)
        End Get
    End Property


    ''' <summary>
    ''' Gets the path for the configuration file for this application
    ''' </summary>
    ''' <returns>Application configuration file path</returns>
    ReadOnly Property ApplicationConfigFilePath() As String
        Get
            Return System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Autodesk\PowerMillRobot\" & Functions.GetProductVersion & "\Application.cfg")
        End Get
    End Property
    ''' <summary>
    ''' Copy shipped beside the assembly, as opposed to the per-user copy in
    ''' ApplicationConfigFilePath.
    ''' </summary>
    ReadOnly Property ApplicationConfigFilePathLOCAL() As String
        Get
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Config\Application.cfg")
        End Get
    End Property
    Public ReadOnly Property RobotDefaultRobConfigFile() As String
        Get
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Config\Default.RobConfig")
        End Get
    End Property


    ''' <summary>
    ''' Gets the path for the PowerMILL macro file
    ''' </summary>
    ''' <returns>PowerMILL macro file path</returns>
    ReadOnly Property PowerMILLMacroFilePath() As String
        Get
            Return System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Autodesk\PowerMillRobot\" & Functions.GetProductVersion & "\Application.mac")
        End Get
    End Property
    ReadOnly Property PowerMILLMacroFilePathLOCAL() As String
        Get
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Config\Application.mac")
        End Get
    End Property

    ''' <summary>
    ''' Gets the path for the robot library file
    ''' </summary>
    ''' <value>The path for the robot library file</value>
    ''' <returns>The path for the robot library file</returns>
    ReadOnly Property RobotLibraryFilePath() As String
        Get
            ' Reading this property has side effects: it may create the folder and copy a
            ' file. The path has no version part, so all versions share one library file.
            Dim tNewPath As String
            tNewPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Autodesk\PowerMillRobot\RobotLibrary.cfg")

            If System.IO.File.Exists(tNewPath) = False Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(tNewPath))
                ' The machine-wide file is copied only while the per-user file is missing, so
                ' later edits to the per-user file are never overwritten. With neither file
                ' present, the returned path does not exist yet.
                If System.IO.File.Exists(RobotLibraryFilePath_2016CommonApplicationData) = True Then
                    System.IO.File.Copy(RobotLibraryFilePath_2016CommonApplicationData, tNewPath)
                End If
            End If
            Return tNewPath
        End Get
    End Property
    ReadOnly Property RobotLibraryFilePath_2016CommonApplicationData() As String
        Get
            Dim tOldPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Veltelio\PowerMILL Robot\RobotLibrary.cfg")
            Return tOldPath
        End Get
    End Property
    ReadOnly Property RobotLibraryProgramDataPath() As String
        Get
            ' Creates the folder on the first read, so callers can write into it straight
            ' away.
            Dim tNewPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Autodesk\PowerMillRobot\" & Functions.GetProductVersion & "\Library\Robots")
            If System.IO.Directory.Exists(tNewPath) = False Then
                System.IO.Directory.CreateDirectory(tNewPath)
            End If
            Return tNewPath
        End Get
    End Property
    Public ReadOnly Property RobotLibraryFilePathLOCAL() As String
        Get
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Config\RobotLibrary.cfg")
        End Get
    End Property
End Class
