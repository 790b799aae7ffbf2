' Stand-in for the host CAM system's machine tool commands (not the real host), the ones the robot
' plug-in's Robot Library pane (005) sends: IMPORT MACHINETOOL 'file' makes the .mtd file a machine
' tool named after the file (name_1, ... if taken) with PathName = the file and Post = the file's
' POST (<machine POST="SIMPOST.1">), and activates it, with the entity events (EntityCreated,
' EntityActivated); EDIT PAR "entity('machinetool','').Post" 'SimPost.2' and DELETE MACHINETOOL ALL
' are the generic EDIT PAR and DELETE (PluginServices.vb). The stand-in draws nothing and reads
' nothing else of the file.
Imports System.Text.RegularExpressions

Namespace Global.PowerMILL

Partial Public Class PluginServices

    ''' <summary>Runs the line when it is a machine tool import (a missing file is only logged);
    ''' False when it is not.</summary>
    Private Function ExecuteMachineToolLine(ByVal Line As String) As Boolean
        Dim c As EntityCollection = oProject.MachineTools
        Dim m As Match = Regex.Match(Line, "^IMPORT\s+MACHINETOOL\s+(?:FILE\s+)?" & ArgumentPattern & "\s*$", RegexOptions.IgnoreCase)
        If Not m.Success Then Return False
        Dim FileName As String = Project.Unquote(m.Groups(1).Value)
        If Not File.Exists(FileName) Then
            Log("no machine tool file " & FileName)
            Return True
        End If
        Dim unique As String = UniqueName(c, Path.GetFileNameWithoutExtension(FileName))
        Dim machine As Entity = c.Add(unique)
        machine.Attributes("PathName") = FileName
        machine.Attributes("Post") = Regex.Match(File.ReadAllText(FileName), "<machine\s[^>]*\bPOST=""([^""]*)""", RegexOptions.IgnoreCase).Groups(1).Value
        RaiseHostEvent("EntityCreated", "EntityType", EventTypeName(c), "Name", unique)
        Activate(c, c(CObj(unique)))
        Return True
    End Function

End Class

End Namespace
