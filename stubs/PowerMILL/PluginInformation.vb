' Stand-in for the host's plug-in information (not the real host), the part the robot plug-in (005)
' needs to find the analysis plug-in (015) in the host: RequestInformation("PluginInformation")
' answers the plug-ins this host stand-in has loaded (a project file's "information
' PluginInformation = ..." line wins).
Imports System.Security
Imports System.Text

Namespace Global.PowerMILL

Partial Public Class PluginServices

    ''' <summary>
    ''' One Plugin element a loaded plug-in, in a Plugins element: its Guid (in braces), Name,
    ''' Version (major.minor.issue, as its Version member gives them), Status (Enabled: the host
    ''' stand-in loads only those) and Path (its assembly).
    ''' </summary>
    Public Function PluginInformation() As String
        Dim xml As New StringBuilder("<Plugins>")
        For Each o As Object In Plugins.Values.Distinct()
            Dim version As Object() = {0, 0, 0}
            If FindMember(o.GetType(), "Version") IsNot Nothing Then CallMember(o, "Version", version)
            xml.Append("<Plugin><Guid>{" & o.GetType().GUID.ToString().ToUpperInvariant() & "}</Guid>")
            xml.Append("<Name>" & SecurityElement.Escape(CStr(CallMember(o, "Name"))) & "</Name>")
            xml.Append("<Version>" & String.Join(".", version) & "</Version><Status>Enabled</Status>")
            xml.Append("<Path>" & SecurityElement.Escape(o.GetType().Assembly.Location) & "</Path></Plugin>")
        Next
        Return xml.Append("</Plugins>").ToString()
    End Function

End Class

End Namespace
