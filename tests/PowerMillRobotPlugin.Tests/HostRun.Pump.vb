Imports System.Threading

''' <summary>
''' What every test project that starts the host stand-in shares of its HostRun (the robot plug-in's
''' two and the analysis plug-in's): closing the windows, pumping the host's messages, the command box.
''' </summary>
Partial Public Class HostRun

    Private Sub [Stop]()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>Lets queued window messages and host events run.</summary>
    Public Sub Pump(Optional ByVal Milliseconds As Integer = 300)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>A line typed into the host's command box for the plug-in.</summary>
    Public Sub Command(ByVal Line As String)
        Services.Execute("PLUGIN * " & Line)
        Pump()
    End Sub
End Class
