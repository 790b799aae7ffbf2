Imports System.IO
Imports RobotSimulationLibrary

''' <summary>
''' Finds the robot post-processors (.PRIPost files) that fit a robot: those beside the robot's
''' machine tool file and those of the plug-in's library (Library\PostProcessors), whose Robot
''' element names the robot's maker and part position. The dictionary maps each name (the file name
''' without extension) to its file, names sorted; a name found beside the robot wins.
''' </summary>
Friend Class PRIPostProcessorLibrary

    Public Shared Function GetPostProcessorDictionary(ByVal oRobot As RobotSimulation) As Dictionary(Of String, String)
        Dim Folders As New List(Of String)
        If oRobot.MTDFile IsNot Nothing AndAlso oRobot.MTDFile.MTDFilePath <> "" Then Folders.Add(Path.GetDirectoryName(oRobot.MTDFile.MTDFilePath))
        Return GetPostProcessorDictionary(oRobot.Configuration.RobotManufacturer, oRobot.Configuration.PartPosition, oRobot.NumberOfExternalAxes, Folders)
    End Function

    Public Shared Function GetPostProcessorDictionary(ByVal RobotManufacturer As RobotSimulation.emunRobotManufacturer, ByVal PartPosition As Enumerators.PartPosition, ByVal NumberOfExternalAxis As Integer) As Dictionary(Of String, String)
        Dim Folders As New List(Of String)
        If GlobalVariables.Robot IsNot Nothing AndAlso GlobalVariables.Robot.MTDFile IsNot Nothing AndAlso GlobalVariables.Robot.MTDFile.MTDFilePath <> "" Then
            Folders.Add(Path.GetDirectoryName(GlobalVariables.Robot.MTDFile.MTDFilePath))
        End If
        Return GetPostProcessorDictionary(RobotManufacturer, PartPosition, NumberOfExternalAxis, Folders)
    End Function

    Private Shared Function GetPostProcessorDictionary(ByVal RobotManufacturer As RobotSimulation.emunRobotManufacturer, ByVal PartPosition As Enumerators.PartPosition, ByVal NumberOfExternalAxis As Integer, ByVal Folders As List(Of String)) As Dictionary(Of String, String)
        Folders.Add(GlobalVariables.oFiles.PRIPostPostProcessorDir)
        Dim oFound As New SortedDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each sFolder As String In Folders
            If Not Directory.Exists(sFolder) Then Continue For
            For Each sFile As String In Directory.GetFiles(sFolder, "*.PRIPost")
                Dim sName As String = Path.GetFileNameWithoutExtension(sFile)
                If oFound.ContainsKey(sName) Then Continue For
                Try
                    Dim oPostProcessor As New PRIPostProcessor(sFile)
                    If oPostProcessor.RobotManufacturer = RobotManufacturer AndAlso oPostProcessor.PartPosition = PartPosition Then oFound.Add(sName, sFile)
                Catch ex As Exception
                    ' A file that is no post-processor is not listed.
                End Try
            Next
        Next
        Return New Dictionary(Of String, String)(oFound)
    End Function

End Class
