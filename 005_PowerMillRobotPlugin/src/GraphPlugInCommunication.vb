' Finds the enabled simulation analysis plug-in among the host's installed plug-ins and sends it
' commands through the host's PLUGIN command. CheckIfGraphPlugInIsAvailable must run first,
' because it fills the shared GUID and version that the other members read. Until it finds a match
' the GUID stays empty, so the send methods do nothing.
Imports PowerMillRobot

Class GraphPlugInCommunication

    Private Shared GraphPlugInGUID As String = ""
    Private Shared GraphPlugInVersion As PluginInfoItem.VersionInfo

    Public Shared ReadOnly Property IsGraphPlugInActive() As Boolean
        Get
            If GraphPlugInGUID = "" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public Shared Sub SendRobSimFile(ByVal RobSimFilePath As String)
        If IsGraphPlugInActive = True Then
            GlobalVariables.Pmill.Execute("PLUGIN " & GraphPlugInGUID & " RobSim=" & Chr(34) & RobSimFilePath & Chr(34))
        End If
    End Sub

    Public Shared Function GraphGoToPosition(ByVal Position As Int32) As Boolean
        If IsGraphPlugInActive = False Then
            Return False
        End If
        ' Version 2.2 or later gets GotoPosition and the method returns True; older versions get
        ' JogPosition and it returns False. So 2.1 jogs, while 2.2 and 3.0 go to the position.
        If GraphPlugInVersion.Major > 2 OrElse (GraphPlugInVersion.Major = 2 AndAlso GraphPlugInVersion.Minor >= 2) Then
            GlobalVariables.Pmill.Execute("PLUGIN " & GraphPlugInGUID & " GotoPosition=" & Position.ToString)
            Return True
        Else
            GlobalVariables.Pmill.Execute("PLUGIN " & GraphPlugInGUID & " JogPosition=" & Position.ToString)
            Return False
        End If
    End Function

    Public Shared Sub CheckIfGraphPlugInIsAvailable()
        Dim PmillPluginInfo As List(Of PluginInfoItem) = PowerMILLFun.GetPluginInformation
        ' The GUID is cleared first so a plug-in disabled since the last check reads as inactive.
        ' The file-name match ignores case, and the first enabled match wins.
        GraphPlugInGUID = ""
        For Each p As PluginInfoItem In PmillPluginInfo
            If IO.Path.GetFileNameWithoutExtension(p.Path).ToUpper(GlobalVariables._InvariantCulture).Contains("POWERMILLSIMULATIONANALYSISPLUGIN") AndAlso p.Status = PluginInfoItem.PluginStatus.Enabled Then
                GraphPlugInGUID = p.Guid
                GraphPlugInVersion = p.Version
                Exit For
            End If
        Next
    End Sub

End Class
