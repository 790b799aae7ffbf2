' Stand-in for the host CAM system's machine tool commands (not the real host), the ones the robot
' plug-in's Robot Library pane (005) sends: IMPORT MACHINETOOL 'file' makes the .mtd file a machine
' tool named after the file (name_1, ... if taken) with PathName = the file, and activates it;
' DELETE MACHINETOOL ALL deactivates the active one and deletes them all. Each step raises the
' entity events (EntityCreated, EntityActivated, EntityDeactivated, EntityDeleted). The stand-in
' draws nothing and reads nothing of the file.
Imports System.Text.RegularExpressions

Namespace Global.PowerMILL

Partial Public Class PluginServices

    ''' <summary>Runs the line when it is a machine tool import (a missing file is only logged) or
    ''' DELETE MACHINETOOL ALL; False when it is neither.</summary>
    Private Function ExecuteMachineToolLine(ByVal Line As String) As Boolean
        Dim c As EntityCollection = oProject.MachineTools
        If Regex.IsMatch(Line, "^DELETE\s+MACHINETOOL\s+ALL\s*$", RegexOptions.IgnoreCase) Then
            Deactivate(c)
            For Each e As Entity In c
                c.Remove(e.Name)
                RaiseHostEvent("EntityDeleted", "EntityType", EventTypeName(c), "Name", e.Name)
            Next
            Return True
        End If
        Dim m As Match = Regex.Match(Line, "^IMPORT\s+MACHINETOOL\s+(?:FILE\s+)?" & ArgumentPattern & "\s*$", RegexOptions.IgnoreCase)
        If Not m.Success Then Return False
        Dim FileName As String = Project.Unquote(m.Groups(1).Value)
        If Not File.Exists(FileName) Then
            Log("no machine tool file " & FileName)
            Return True
        End If
        Dim unique As String = UniqueName(c, Path.GetFileNameWithoutExtension(FileName))
        c.Add(unique).Attributes("PathName") = FileName
        RaiseHostEvent("EntityCreated", "EntityType", EventTypeName(c), "Name", unique)
        Activate(c, c(CObj(unique)))
        Return True
    End Function

    ''' <summary>The name, or the first of name_1, name_2, ... that no entity of the collection has.</summary>
    Private Shared Function UniqueName(ByVal c As EntityCollection, ByVal Name As String) As String
        Dim unique As String = Name
        Dim i As Integer = 0
        While c(CObj(unique)) IsNot Nothing
            i += 1
            unique = Name & "_" & i
        End While
        Return unique
    End Function

End Class

End Namespace
