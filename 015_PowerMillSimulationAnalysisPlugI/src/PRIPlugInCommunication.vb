''' <summary>
''' Answers with a PONG by passing Pmill.Execute a PLUGIN command built from the GUID constant.
''' </summary>
Module PRIPlugInCommunication
    Public Sub SendPong()
        Pmill.Execute("PLUGIN " & PRIPlugInGUID & " PONG=6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0")
    End Sub

    Public Const PRIPlugInGUID As String = "{80F45F46-D932-4431-8424-F972B1B4E61B}"
End Module
