Option Strict On
Option Explicit On
Friend Class FunctionEvaluator

    ''' <summary>
    ''' Evaluates PowerMILL macro code and returns console output
    ''' </summary>
    Public Class Macro
        ''' <summary>
        ''' When True, each evaluation is wrapped with a check flag in PowerMILL that is read back
        ''' afterwards.
        ''' </summary>
        Private Shared IsMacroDebugActive As Boolean = True

        Public Shared Function EvaluateFunction(ByVal MacroCode As String, ByRef Succeed As Boolean) As String
            'When debug is active the string on input should be a valid boolean or integer macro expression
            Dim OriginalMacroCode As String = MacroCode

            'Create a output table in PowerMill (only an output made on PowerMill console from the macro code can be read)
            If IsMacroDebugActive Then
                ' The flag is reset to 0, and the last line of the macro sets it to 1, so it stays
                ' 0 if the macro stops early on an error. This relies on the queued reset taking
                ' effect before the macro runs.
                PowerMILLAutomation.Execute("$PRIMacroCodeEvaluationCheck = 0", PowerMILLAutomation.ExecutionType.QueueCommand)
                MacroCode &= System.Environment.NewLine & "$PRIMacroCodeEvaluationCheck = 1"
            End If

            'Execute the macro code in PowerMill
            Dim Result As String = PowerMILLAutomation.ExecuteMacroCode(MacroCode)
            'Delete the last carriage return detected in the result
            If Result.EndsWith(ControlChars.CrLf) Then
                ' Only one trailing CrLf is removed, so output ending in two line breaks keeps
                ' one.
                Result = Result.Substring(0, Result.Length - 2)
            End If

            'The $PRIMacroCodeEvaluationCheck should be "1" at this point, that means that no error was passed
            'and that the execution of the macro has not finished prematurably due to an error
            Dim EvaluationCheck As Integer = 1
            If IsMacroDebugActive Then
                Dim Value As String = PowerMILLAutomation.GetParameterValueTerse("$PRIMacroCodeEvaluationCheck")
                ' CInt throws if the parameter value is not numeric.
                EvaluationCheck = CInt(Value)
            End If

            'Define the execution has completly succeed
            If EvaluationCheck = 1 Then
                Succeed = True
                Return Result
            Else
                'Return the macro code as it has not been evaluated
                Succeed = False
                ' The returned code is the input, without the appended check line.
                Return OriginalMacroCode
            End If
        End Function
    End Class

    ''' <summary>
    ''' Evaluates VB code functions
    ''' </summary>
    Public Class VB
        Public Shared Function EvaluateFunction(ByVal FunctionVBCode As String) As String
            Dim CodeProvider As Microsoft.VisualBasic.VBCodeProvider = New Microsoft.VisualBasic.VBCodeProvider
            Dim CodeParameters As System.CodeDom.Compiler.CompilerParameters = New System.CodeDom.Compiler.CompilerParameters()
            CodeParameters.GenerateExecutable = False
            CodeParameters.GenerateInMemory = True
            ' The snippet becomes the body of a function with no declared return type, so it must
            ' contain its own Return. Without one the function returns Nothing and the result is
            ' an empty string.
            Dim VBCode As String = "Imports System" & Environment.NewLine _
                       & "Namespace PRIPost " + Environment.NewLine _
                       & "Public Class PRIPostEval" + Environment.NewLine _
                       & "Public Shared Function Evaluate()" + Environment.NewLine _
                       & FunctionVBCode + Environment.NewLine _
                       & "End Function" + Environment.NewLine _
                       & "End Class" + Environment.NewLine _
                       & "End Namespace"
            ' Every call compiles and loads a new in-memory assembly.
            Dim results As System.CodeDom.Compiler.CompilerResults = CodeProvider.CompileAssemblyFromSource(CodeParameters, VBCode)
            If results.Errors.HasErrors Then
                Dim ErrorMsg As String = ""
                Dim errors As System.CodeDom.Compiler.CompilerError
                For Each errors In results.Errors
                    ErrorMsg += errors.ErrorText + Environment.NewLine
                Next
                Throw New System.Exception("Invalid VB.NET function:" & Environment.NewLine & Environment.NewLine & "----------------------------------" & Environment.NewLine & ErrorMsg & "----------------------------------" & Environment.NewLine)
            End If
            Dim aType As Type
            aType = results.CompiledAssembly.GetType("PRIPost.PRIPostEval")
            Dim mi As System.Reflection.MethodInfo = aType.GetMethod("Evaluate")
            Dim Result As Object = mi.Invoke(Nothing, Nothing)
            If Result Is Nothing Then
                Return ""
            Else
                Return Result.ToString
            End If
        End Function
    End Class

End Class
