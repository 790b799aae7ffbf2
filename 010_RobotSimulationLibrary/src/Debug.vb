''' <summary>
''' Offers debugging and logging hooks whose bodies exit at once, so every call does nothing,
''' whatever its arguments.
''' </summary>
Friend Class Debug

    Public Shared Sub DEBUG_____________HERE(Optional ByVal Message As String = "")
        Exit Sub
    End Sub

    Public Shared Sub DEBUG_____________HERE(ByVal Value As Double)
        DEBUG_____________HERE(Value.ToString)
    End Sub

    Public Shared Sub WriteLog(ByVal Text As String, Optional ByVal LogFilePath As String = "C:\PRI_DEBUG.log")

        Exit Sub

    End Sub

End Class
