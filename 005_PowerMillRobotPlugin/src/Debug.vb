' Shared debug hooks for showing a message box or writing to a log file. The overloads take a
' string, a Double, a string dictionary or nothing, and the Double overload passes Value.ToString
' to the string overload.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic

Imports System.Windows.Forms


Class Debug



#Region "MESSAGEBOX in Debug Mode"
   Public Shared Sub DEBUG_____________MESSAGEBOX(ByVal sMessage As String)
   End Sub
   Public Shared Sub DEBUG_____________MESSAGEBOX(ByVal Value As Double)
      DEBUG_____________MESSAGEBOX(Value.ToString)
   End Sub
   Public Shared Sub DEBUG_____________MESSAGEBOX()
   End Sub
   Public Shared Sub DEBUG_____________MESSAGEBOX(ByVal oDic As Dictionary(Of String, String))
   End Sub
#End Region

#Region "Add to LogFile in Debug Mode"
   Public Shared Sub AddToLogFile(ByVal Text As String)
   End Sub
#End Region

End Class
