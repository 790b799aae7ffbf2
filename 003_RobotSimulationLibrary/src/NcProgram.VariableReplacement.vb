' Fills `!…!` placeholders in generated robot program text. Two subs patch a file already on disk
' with the names of the previous and next files, then overwrite it. ReplaceVariables runs a fixed
' chain over a command's text: toolpath values, file values when no Arguments are given, main-file
' values, evaluation in the command's language, a second main-file pass if any `!` remains, and
' finally total NC program time values. Evaluation failures set GlobalVariables.StopPostprocessing
' instead of throwing, so callers receive the unevaluated text.
Partial Public Class NcProgram

    Friend Shared Sub ReplacePreviousFileVariables(ByVal CurrentFileToPatch As PRIPostProcessor.File, ByVal PreviousFile As PRIPostProcessor.File)

        ' Reads the whole file into memory and closes the reader first, because the same path is
        ' reopened for overwriting below.
        Dim fmFile As New System.IO.StreamReader(CurrentFileToPatch.ActualFilePath)
        Dim sFileContent As String = fmFile.ReadToEnd()
        fmFile.Close()

        If Not PreviousFile Is Nothing Then
            ' Spaces become underscores, so a previous file named "Part A" is written as "Part_A".
            sFileContent = sFileContent.Replace("!PreviousProgram.Name!", PreviousFile.ActualNameWithoutExtension.Replace(" ", "_"))
            sFileContent = sFileContent.Replace("!PreviousProgram.NameWithExtension!", PreviousFile.ActualNameWithExtension.Replace(" ", "_"))
            sFileContent = sFileContent.Replace("!PreviousProgram.Extension!", PreviousFile.ActualExtension.Replace(" ", "_"))
        Else
            ' With no previous file, the placeholders are removed rather than left as raw tags in
            ' the output.
            sFileContent = sFileContent.Replace("!PreviousProgram.Name!", "")
            sFileContent = sFileContent.Replace("!PreviousProgram.NameWithExtension!", "")
            sFileContent = sFileContent.Replace("!PreviousProgram.Extension!", "")
        End If

        ' False truncates the file, replacing it with the patched text instead of appending to it.
        Dim fmNewFile As New System.IO.StreamWriter(CurrentFileToPatch.ActualFilePath, False)
        fmNewFile.Write(sFileContent)
        fmNewFile.Close()
    End Sub

    Friend Shared Sub ReplaceNextFileVariables(ByVal CurrentFileToPatch As PRIPostProcessor.File, ByVal NextFile As PRIPostProcessor.File)

        Dim fmFile As New System.IO.StreamReader(CurrentFileToPatch.ActualFilePath)
        Dim sFileContent As String = fmFile.ReadToEnd()
        fmFile.Close()

        If Not NextFile Is Nothing Then
            sFileContent = sFileContent.Replace("!NextProgram.Name!", NextFile.ActualNameWithoutExtension.Replace(" ", "_"))
            sFileContent = sFileContent.Replace("!NextProgram.NameWithExtension!", NextFile.ActualNameWithExtension.Replace(" ", "_"))
            sFileContent = sFileContent.Replace("!NextProgram.Extension!", NextFile.ActualExtension.Replace(" ", "_"))
        Else
            ' With no next file, the placeholders are emptied, mirroring the previous-file case.
            sFileContent = sFileContent.Replace("!NextProgram.Name!", "")
            sFileContent = sFileContent.Replace("!NextProgram.NameWithExtension!", "")
            sFileContent = sFileContent.Replace("!NextProgram.Extension!", "")
        End If

        Dim fmNewFile As New System.IO.StreamWriter(CurrentFileToPatch.ActualFilePath, False)
        fmNewFile.Write(sFileContent)
        fmNewFile.Close()
    End Sub

    ''' <summary>
    ''' evaluate parameters_if and _else_ after replacing parameters
    ''' </summary>
    Friend Shared Function EvaluateCode(ByVal Code As String, ByVal Language As PRIPostProcessor.File.CommandValue.enumLanguageType) As String

        Try
            Select Case Language

                Case PRIPostProcessor.File.CommandValue.enumLanguageType.Macro

                    Dim bEvaluated As Boolean = False
                    ' The macro evaluator reports success through bEvaluated rather than by
                    ' throwing.
                    Dim Result As String = FunctionEvaluator.Macro.EvaluateFunction(Code, bEvaluated)

                    If bEvaluated Then
                        Return Result
                    Else
                        ' The empty message makes the handler skip the message box but still stop
                        ' postprocessing.
                        Throw New Exception("")
                    End If

                Case PRIPostProcessor.File.CommandValue.enumLanguageType.VB

                    Return FunctionEvaluator.VB.EvaluateFunction(Code)

                Case Else

                    ' Other language types pass through as plain text without evaluation.
                    Return Code

            End Select


        Catch exc As Exception

            ' Shows the error together with the offending code, then flags the run to stop and
            ' returns the code unevaluated.
            If exc.Message <> "" Then MessageBox.Show(exc.Message & System.Environment.NewLine & System.Environment.NewLine & Code, "PowerMill Robot Postprocessor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GlobalVariables.StopPostprocessing = True

            Return Code

        End Try

    End Function

    Friend Shared Function ReplaceVariables(ByVal oCommandValue As PRIPostProcessor.File.CommandValue, ByVal oFile As PRIPostProcessor.File, ByVal oNCToolpath As NcObjects.NCToolpath, ByVal oNCToolpathPrevious As NcObjects.NCToolpath, ByVal oNCToolpathNext As NcObjects.NCToolpath, ByVal PMPoint As PowerMILLSimuPoint, Optional ByVal Arguments As PrintMainFilesArguments = Nothing) As String

        Dim sReplacedCode As String = ""
        sReplacedCode = ReplaceToolpathVariables(oCommandValue.Text, oNCToolpath, oNCToolpathPrevious, oNCToolpathNext, PMPoint)
        ' File placeholders are substituted only when no main-file Arguments are supplied.
        If Arguments Is Nothing Then sReplacedCode = ReplaceFileVariables(sReplacedCode, oFile)
        sReplacedCode = ReplaceMainFileVariables(sReplacedCode, Arguments)
        sReplacedCode = EvaluateCode(sReplacedCode, oCommandValue.LanguageType)
        ' A second pass catches placeholders that evaluation produced or left in place. It is
        ' skipped when no `!` remains.
        If sReplacedCode.Contains("!") Then sReplacedCode = ReplaceMainFileVariables(sReplacedCode, Arguments)
        ' Time values come last, so they also reach text produced by evaluation.
        sReplacedCode = ReplaceStaticVariables(sReplacedCode)

        Return sReplacedCode

    End Function

    Friend Shared Function ReplaceStaticVariables(ByVal sInputString As String) As String

        ' StringBuilder.Replace edits the buffer in place and returns the same builder, so the
        ' reassignments are harmless.
        Dim sCode As New System.Text.StringBuilder(sInputString)

        'NCProgram
        sCode = sCode.Replace("!NCProgram.Time!", GetFormatedVariable("NCProgram.Time", GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime.ToString()))
        ' `!NCProgram.Time!` cannot swallow this tag, because its closing `!` does not match the
        ' "D" that follows "Time".
        sCode = sCode.Replace("!NCProgram.TimeD!", GetFormatedVariable("NCProgram.TimeD", Functions.GetTimeFromSeconds(GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime, Enumerators.TimeStyle.Days)))
        sCode = sCode.Replace("!NCProgram.TimeH!", GetFormatedVariable("NCProgram.TimeH", Functions.GetTimeFromSeconds(GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime, Enumerators.TimeStyle.Hour)))
        sCode = sCode.Replace("!NCProgram.TimeM!", GetFormatedVariable("NCProgram.TimeM", Functions.GetTimeFromSeconds(GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime, Enumerators.TimeStyle.Minutes)))
        ' The hours-minutes-seconds form is inserted as returned, without passing through
        ' GetFormatedVariable.
        sCode = sCode.Replace("!NCProgram.TimeHMS!", Functions.GetTimeFromSeconds(GlobalVariables.oRobot.PostProcessor.GlobalProperties.NCProgramTotalTime, Enumerators.TimeStyle.HourMinutesSeconds))

        Return sCode.ToString
    End Function

End Class
