Option Explicit On
Option Infer Off

Public Class Startup
    ''' <summary>
    ''' If we load the PRI Plugin after opening the temp RobSim file
    ''' We check if there is an active MachineTool to generate the 3D template
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub CheckIfAnExistingRobotProjectExistsAndInitialize()
        ' Mimics the host's EntityActivated events for machine tool, tool, workplane and toolpath,
        ' in that order. An empty name means nothing of that type is active, so that type is
        ' skipped.
        Dim sMachineTool As String = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.MachineTool)
        If sMachineTool <> "" Then
            ' The dictionary carries the same EntityType and Name keys that a real event delivers
            ' to EntityActivated.
            PowerMILLEventsHandling.EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Machinetool"}, {"Name", sMachineTool}})
        End If

        Dim sTool As String = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.Tool)
        If sTool <> "" Then
            PowerMILLEventsHandling.EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Tool"}, {"Name", sTool}})
        End If

        Dim sWorkplane As String = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.Workplane)
        If Not sWorkplane = "" Then
            PowerMILLEventsHandling.EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Workplane"}, {"Name", sWorkplane}})

        End If

        Dim sToolPath As String = Pmill.GetActiveEntityOf(PowerMILLAutomation.enumEntityType.Toolpath)
        If Not sToolPath = "" Then
            PowerMILLEventsHandling.EntityActivated(New Dictionary(Of String, String) From {{"EntityType", "Toolpath"}, {"Name", sToolPath}})

        End If
    End Sub

End Class
