' Wraps the PowerMILL plugin services. Shared fields hold the services object and the session
' token, and both must be assigned before any call can reach PowerMILL. Execute sends one command
' in the chosen mode. ExecuteMacroCode runs multi-line macro text by writing it to a temporary
' .mac file and calling MACRO on that file. The remaining members read a parameter value or queue
' a fixed echo command.
Imports PowerMILL

Friend Class PowerMILLAutomation

    Public Shared PowerMILLPluginServices As PluginServices = Nothing
    Public Shared PowerMILLPluginToken As String = String.Empty

    Enum ExecutionType
        QueueCommand
        DoCommand
        InsertCommand
    End Enum

    Public Shared Sub Execute(ByVal Command As String, Optional ByVal Execution As ExecutionType = ExecutionType.QueueCommand)

        ' Without services or a token, the command is dropped silently and no error is raised.
        If (PowerMILLPluginServices Is Nothing = True OrElse PowerMILLPluginToken Is String.Empty = True) Then
            Exit Sub
        End If

        ' DoCommand is the fallback for every mode other than QueueCommand and InsertCommand.
        If (Execution = ExecutionType.QueueCommand) Then
            PowerMILLPluginServices.QueueCommand(PowerMILLPluginToken, Command)
        ElseIf (Execution = ExecutionType.InsertCommand) Then
            PowerMILLPluginServices.InsertCommand(PowerMILLPluginToken, Command)
        Else
            PowerMILLPluginServices.DoCommand(PowerMILLPluginToken, Command)
        End If

    End Sub

    Public Shared Function GetParameterValueTerse(ByVal Parameter As String) As String
        'Gets the value of the parameter
        Dim oReturn As String = PowerMILLPluginServices.GetParameterValueTerse(PowerMILLPluginToken, Parameter)
        Return oReturn
    End Function

    Public Shared Function ExecuteMacroCode(ByVal Command As String) As String
        If (PowerMILLPluginServices Is Nothing = True OrElse PowerMILLPluginToken Is String.Empty = True) Then
            Return String.Empty
        End If
        Dim oReturn As Object = New Object
        Dim oTemporaryFilePath As String = IO.Path.GetTempFileName
        ' GetTempFileName returns an absolute path, so Combine returns the renamed path unchanged.
        ' Replace swaps every ".tmp" in the path, giving a .mac name beside the empty .tmp file
        ' that GetTempFileName created.
        Dim oTemporaryMacroPath As String = IO.Path.Combine(IO.Path.GetTempPath, oTemporaryFilePath.Replace(".tmp", ".mac"))
        Dim oWriter As IO.StreamWriter = New IO.StreamWriter(oTemporaryMacroPath, False)
        oWriter.WriteLine(Command)
        oWriter.Close()
        ' DoCommandEx fills oReturn with the macro's output, which the method returns as text.
        PowerMILLPluginServices.DoCommandEx(PowerMILLPluginToken, "MACRO '" & oTemporaryMacroPath & "'", oReturn)
        ' Both files are removed: the .mac written here and the .tmp that GetTempFileName created
        ' on disk.
        If (IO.File.Exists(oTemporaryMacroPath) = True) Then IO.File.Delete(oTemporaryMacroPath)
        If (IO.File.Exists(oTemporaryFilePath) = True) Then IO.File.Delete(oTemporaryFilePath)
        Return oReturn.ToString
    End Function

    Public Shared Sub DisableEchoCommand()
        Execute("ECHO OFF DCPDEBUG UNTRACE COMMAND ACCEPT", ExecutionType.QueueCommand)
    End Sub

End Class
