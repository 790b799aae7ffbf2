Option Explicit On
Option Strict On
Friend Class PowerMILLAutomation

    ''' <summary>
    ''' Both the services and the token must be set by the host before use. Execute and
    ''' ExecuteMacroCode do nothing while either is unset.
    ''' </summary>
    Public Shared PowerMILLPluginServices As PowerMILL.PluginServices = Nothing
    Public Shared PowerMILLPluginToken As String = String.Empty
    Public Enum ExecutionType
        QueueCommand
        DoCommand
        InsertCommand
    End Enum

    ''' <summary>Executes a PowerMILL command</summary>
    Public Shared Sub Execute(ByVal Command As String, Optional ByVal Execution As ExecutionType = ExecutionType.QueueCommand)
        If PowerMILLPluginServices Is Nothing OrElse PowerMILLPluginToken Is String.Empty Then Exit Sub
        If Execution = ExecutionType.QueueCommand Then
            PowerMILLPluginServices.QueueCommand(PowerMILLPluginToken, Command)
        ElseIf Execution = ExecutionType.InsertCommand Then
            PowerMILLPluginServices.InsertCommand(PowerMILLPluginToken, Command)
        Else
            PowerMILLPluginServices.DoCommand(PowerMILLPluginToken, Command)
        End If
    End Sub

    ''' <summary>Returns the value of a given PowerMILL parameter</summary>
    ''' <param name="Parameter">The parameter to interogate, e.g. $PRINCdlTool. Case sensitive</param>
    ''' <returns>The parameter value</returns>
    Public Shared Function GetParameterValueTerse(ByVal Parameter As String) As String
        Dim Value As String
        ' This method has no guard, so PowerMILLPluginServices must already be set before it is
        ' called.
        Value = PowerMILLPluginServices.GetParameterValueTerse(PowerMILLPluginToken, Parameter)
        Return Value
    End Function

    ''' <summary>Executes the macro code in PowerMILL and returns the console output</summary>
    ''' <param name="command">Macro code</param>
    ''' <returns>PowerMILL console output</returns>
    Public Shared Function ExecuteMacroCode(ByVal command As String) As String
        'shared token used for each operation
        If PowerMILLPluginServices Is Nothing OrElse PowerMILLPluginToken Is String.Empty Then Return String.Empty
        ' GetTempFileName creates an empty .tmp file. It is removed so that only the .mac file
        ' written below is left, and the .mac file is deleted once the macro has run.
        Dim TempMacro As String = System.IO.Path.GetTempFileName()
        System.IO.File.Delete(TempMacro)
        TempMacro = System.IO.Path.ChangeExtension(TempMacro, "mac")
        Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(TempMacro)
            sw.WriteLine(command)
        End Using
        ' DoCommandEx fills this with the console output of the macro run.
        Dim Result As New Object()
        PowerMILLPluginServices.DoCommandEx(PowerMILLPluginToken, "MACRO '" + TempMacro + "'", Result)
        System.IO.File.Delete(TempMacro)
        Return Result.ToString
    End Function

    Public Shared Sub DisableEchoCommand()
        Execute("ECHO OFF DCPDEBUG UNTRACE COMMAND ACCEPT", ExecutionType.QueueCommand)
    End Sub

End Class
