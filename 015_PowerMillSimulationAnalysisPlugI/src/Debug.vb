' Declares, only when the DEBUG symbol is defined, shared log and debug-prompt methods matching
' those in Functions; none of their bodies perform any work.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Diagnostics

Friend Class Debug
#If DEBUG Then 'VB 2005 and above
    Public Shared Sub AddToLogFile(ByVal Text As String)


    End Sub

    Public Shared Sub DEBUG_____________MESSAGEBOX(ByVal sMessage As String)
    End Sub
    Public Shared Sub DEBUG_____________MESSAGEBOX()
    End Sub
    Public Shared Sub DEBUG_____________MESSAGEBOX(ByVal oDic As Dictionary(Of String, String))
    End Sub
#End If
End Class
