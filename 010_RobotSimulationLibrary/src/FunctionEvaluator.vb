' Evaluates text at run time in two ways. VB.EvaluateFunction wraps a VB.NET fragment as the body
' of a generated shared function. It compiles that code in memory with CodeDom, invokes it through
' reflection and returns the result as text. Macro.EvaluateFunction runs PowerMILL macro code
' through PowerMILLAutomation. When its check flag is on, it resets a PowerMILL variable
' beforehand and appends a last line that sets it, then reads it back to tell whether the macro
' ran to the end.
Imports System.CodeDom.Compiler, System.Reflection

Friend Class FunctionEvaluator

    Class VB
        ''' <summary>
        ''' FunctionVBCode must be valid as a function body; for example, "Return 2 + 3" gives "5".
        ''' Each call compiles and loads a new assembly.
        ''' </summary>
        Public Shared Function EvaluateFunction(ByVal FunctionVBCode As String) As String

            Dim oVBProvider As New VBCodeProvider()
            Dim oCompilerParameters As New CompilerParameters()

            oCompilerParameters.GenerateExecutable = False
            oCompilerParameters.GenerateInMemory = True

            ' The generated function has no As clause, so its result is typed Object and any
            ' returned value is accepted. The namespace and class names here must match the
            ' GetType lookup below.
            Dim oAssemblyCode As String = "Imports System" & Environment.NewLine & _
                                          "Namespace PRIPost " & Environment.NewLine & _
                                          "Public Class PRIPostEval" & Environment.NewLine & _
                                          "Public Shared Function Evaluate()" & Environment.NewLine & _
                                          FunctionVBCode & Environment.NewLine & _
                                          "End Function" & Environment.NewLine & _
                                          "End Class" & Environment.NewLine & _
                                          "End Namespace"

            Dim oCompilerResults As CompilerResults = oVBProvider.CompileAssemblyFromSource( _
                                                            oCompilerParameters, New String() {oAssemblyCode})

            ' Errors also holds warnings; only actual errors raise this exception.
            If (oCompilerResults.Errors.HasErrors) Then
                Dim oErrorMessage As String = ""
                For Each Err As CompilerError In oCompilerResults.Errors
                    oErrorMessage &= Err.ErrorText & Environment.NewLine
                Next
                ' All error texts are joined one per line between dashed rulers in the exception
                ' message. Nothing is invoked when compilation fails.
                Throw New Exception("Invalid VB.NET function:" & _
                                    Environment.NewLine & Environment.NewLine & _
                                    "----------------------------------" & Environment.NewLine & _
                                    oErrorMessage & "----------------------------------" & _
                                    Environment.NewLine)
            End If

            ' Nothing as the target fits the Shared method, and Nothing as the arguments fits its
            ' empty parameter list. An exception thrown by the fragment arrives wrapped in a
            ' TargetInvocationException.
            Dim oMethodInfo As MethodInfo = oCompilerResults.CompiledAssembly.GetType("PRIPost.PRIPostEval").GetMethod("Evaluate")
            Dim oMethodInfoResult As Object = oMethodInfo.Invoke(Nothing, Nothing)
            ' A fragment that returns Nothing, or ends without a Return, yields an empty string.
            If (oMethodInfoResult Is Nothing) Then Return ""

            Return oMethodInfoResult.ToString

        End Function
    End Class

    Class Macro

        ''' <summary>
        ''' True by default, which turns on the completion check below.
        ''' </summary>
        Private Shared IsMacroDebugActive As Boolean = True

        Public Shared Function EvaluateFunction(ByVal MacroCode As String, ByRef Succeed As Boolean) As String
            Dim OriginalMacroCode As String = MacroCode

            If (IsMacroDebugActive = True) Then
                ' The reset is sent through Execute, which does nothing when no plugin services or
                ' token are set.
                PowerMILLAutomation.Execute("$PRIMacroCodeEvaluationCheck = 0", PowerMILLAutomation.ExecutionType.QueueCommand)
                MacroCode &= Environment.NewLine & "$PRIMacroCodeEvaluationCheck = 1"
            End If

            Dim oResult As String = PowerMILLAutomation.ExecuteMacroCode(MacroCode)

            ' Removes only one trailing CR LF pair; any further trailing line breaks remain.
            If (oResult.EndsWith(ControlChars.NewLine) = True) Then
                oResult = oResult.Substring(0, oResult.Length - 2)
            End If

            Dim oMacroTest As Integer = 1
            If (IsMacroDebugActive = True) Then
                Dim oValue As String = PowerMILLAutomation.GetParameterValueTerse("$PRIMacroCodeEvaluationCheck")
                ' The variable reads 1 only if the appended last line ran. CInt throws if the
                ' value is not numeric.
                oMacroTest = CInt(oValue)
            End If

            ' With the check flag off, oMacroTest stays 1, so the call always reports success.
            If (oMacroTest = 1) Then
                Succeed = True
                Return oResult
            Else
                Succeed = False
                ' On failure, the macro code is returned as given, without the appended check
                ' line, instead of the output.
                Return OriginalMacroCode
            End If

        End Function

    End Class


End Class
