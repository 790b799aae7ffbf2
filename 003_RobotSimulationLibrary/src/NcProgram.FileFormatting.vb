' Rewrites the text buffer of an output `File` during NC program generation. It splices the
' point-definition buffers and their start/end commands into `!Include_PointDefinitionN…!`
' placeholders, and applies counters and line numbers. It also fills program and NC-program
' totals, builds point-parameter lines, and formats numbers and feedrates from the post
' processor's settings. Every rewrite follows the same pattern: read `FileBuffer` as a string,
' chain `Replace` calls, then clear and refill the same buffer object. All formatting settings
' come from the shared `GlobalVariables.oRobot.PostProcessor` and
' `GlobalVariables.oCurrentDecimalSeparator`, so those must be set before any of these routines
' run.
Imports System.Windows.Forms
Imports RobotSimulationLibrary.PRIPostProcessor
Imports System.Linq

Partial Public Class NcProgram

#Region "PointDefinitions"

    ''' <summary>
    ''' replaces command "!Include_PointDefinition1!" by content of FileBufferPD1, !Include_PointDefinition2 ...
    ''' </summary>
    Private Shared Sub IntegratePointDefinitionsIntoMainFile(oFile As File, NCToolpath As NcProgram.NcObjects.NCToolpath, PMPoint As PowerMILLSimuPoint)

        ' The whole buffer is edited as one string and written back only at the end, so the
        ' placeholders for groups 1, 2 and 3 are replaced in that order. Text inserted for group 1
        ' that itself holds a group 2 or 3 placeholder is therefore expanded too.
        Dim sContent As String = oFile.FileBuffer.ToString

        ' A point-definition buffer with content causes its start and end commands to be looked up
        ' and inserted. An empty buffer only removes the three placeholders.
        If oFile.FileBufferPD1.ToString <> "" Then
            ' start include 
            Dim sPD1Start As String = ""
            ' The start command is selected by command kind, by the move type of `PMPoint` and by
            ' the toolpath file type. A blank command text leaves `sPD1Start` empty.
            Dim oCVPD1Start As File.CommandValue = oFile(File.enumCommand.PointDefinition1Start, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
            If oCVPD1Start.Text.Trim <> "" Then
                ' Only the toolpath and point are passed for variable substitution. The trailing
                ' newline keeps the start text on its own line in front of the included block.
                sPD1Start = ReplaceVariables(oCVPD1Start, oFile,
                                             NCToolpath,
                                             Nothing, Nothing, PMPoint,
                                             Nothing) & vbNewLine
            End If
            ' include
            Dim sPD1 As String = oFile.FileBufferPD1.ToString
            ' end include
            Dim sPD1End As String = ""
            Dim oCVPD1End As File.CommandValue = oFile(File.enumCommand.PointDefinition1End, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
            If oCVPD1End.Text.Trim <> "" Then
                sPD1End = ReplaceVariables(oCVPD1End, oFile,
                                           NCToolpath,
                                           Nothing, Nothing, PMPoint,
                                           Nothing) & vbNewLine
            End If

            ' The placeholder followed by a line break is replaced first, so its line break
            ' disappears with it. For "A", newline, placeholder, newline, "B" with an empty start
            ' command, the result is "A", newline, "B" rather than a blank line in between. The
            ' second call catches placeholders that are not followed by a line break.
            sContent = sContent.Replace("!Include_PointDefinition1Start!" & vbNewLine, sPD1Start)
            sContent = sContent.Replace("!Include_PointDefinition1Start!", sPD1Start)

            ' The block text is inserted unchanged with no added newline, so its own final line
            ' break, if any, decides whether the next line follows directly.
            sContent = sContent.Replace("!Include_PointDefinition1!" & vbNewLine, sPD1)
            sContent = sContent.Replace("!Include_PointDefinition1!", sPD1)

            sContent = sContent.Replace("!Include_PointDefinition1End!" & vbNewLine, sPD1End)
            sContent = sContent.Replace("!Include_PointDefinition1End!", sPD1End)
        Else
            ' With no point definitions for group 1, all three placeholders are erased together
            ' with their line breaks, leaving no empty lines behind.
            sContent = sContent.Replace("!Include_PointDefinition1Start!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition1Start!", "")

            sContent = sContent.Replace("!Include_PointDefinition1!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition1!", "")

            sContent = sContent.Replace("!Include_PointDefinition1End!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition1End!", "")
        End If

        ' Same handling as group 1, using `FileBufferPD2` and the `PointDefinition2` start and end
        ' commands.
        If oFile.FileBufferPD2.ToString <> "" Then
            ' start include
            Dim sPD2Start As String = ""
            Dim oCVPD2Start As File.CommandValue = oFile(File.enumCommand.PointDefinition2Start, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
            If oCVPD2Start.Text.Trim <> "" Then
                sPD2Start = ReplaceVariables(oCVPD2Start, oFile,
                                             NCToolpath,
                                             Nothing, Nothing, PMPoint,
                                             Nothing) & vbNewLine
            End If
            ' include
            Dim sPD2 As String = oFile.FileBufferPD2.ToString
            ' end include
            Dim sPD2End As String = ""
            Dim oCVPD2End As File.CommandValue = oFile(File.enumCommand.PointDefinition2End, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
            If oCVPD2End.Text.Trim <> "" Then
                sPD2End = ReplaceVariables(oCVPD2End, oFile,
                                           NCToolpath,
                                           Nothing, Nothing, PMPoint,
                                           Nothing) & vbNewLine
            End If

            sContent = sContent.Replace("!Include_PointDefinition2Start!" & vbNewLine, sPD2Start)
            sContent = sContent.Replace("!Include_PointDefinition2Start!", sPD2Start)

            sContent = sContent.Replace("!Include_PointDefinition2!" & vbNewLine, sPD2)
            sContent = sContent.Replace("!Include_PointDefinition2!", sPD2)

            sContent = sContent.Replace("!Include_PointDefinition2End!" & vbNewLine, sPD2End)
            sContent = sContent.Replace("!Include_PointDefinition2End!", sPD2End)
        Else
            sContent = sContent.Replace("!Include_PointDefinition2Start!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition2Start!", "")

            sContent = sContent.Replace("!Include_PointDefinition2!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition2!", "")

            sContent = sContent.Replace("!Include_PointDefinition2End!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition2End!", "")
        End If

        ' Same handling as group 1, using `FileBufferPD3` and the `PointDefinition3` start and end
        ' commands.
        If oFile.FileBufferPD3.ToString <> "" Then
            ' start include
            Dim sPD3Start As String = ""
            Dim oCVPD3Start As File.CommandValue = oFile(File.enumCommand.PointDefinition3Start, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
            If oCVPD3Start.Text.Trim <> "" Then
                sPD3Start = ReplaceVariables(oCVPD3Start, oFile,
                                             NCToolpath,
                                             Nothing, Nothing, PMPoint,
                                             Nothing) & vbNewLine
            End If
            ' include
            Dim sPD3 As String = oFile.FileBufferPD3.ToString
            ' end include
            Dim sPD3End As String = ""
            Dim oCVPD3End As File.CommandValue = oFile(File.enumCommand.PointDefinition3End, PMPoint.MoveType(True), NcObjects.NCToolpath.enumFileType.Toolpath)
            If oCVPD3End.Text.Trim <> "" Then
                sPD3End = ReplaceVariables(oCVPD3End, oFile,
                                           NCToolpath,
                                           Nothing, Nothing, PMPoint,
                                           Nothing) & vbNewLine
            End If

            sContent = sContent.Replace("!Include_PointDefinition3Start!" & vbNewLine, sPD3Start)
            sContent = sContent.Replace("!Include_PointDefinition3Start!", sPD3Start)

            sContent = sContent.Replace("!Include_PointDefinition3!" & vbNewLine, sPD3)
            sContent = sContent.Replace("!Include_PointDefinition3!", sPD3)

            sContent = sContent.Replace("!Include_PointDefinition3End!" & vbNewLine, sPD3End)
            sContent = sContent.Replace("!Include_PointDefinition3End!", sPD3End)
        Else
            sContent = sContent.Replace("!Include_PointDefinition3Start!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition3Start!", "")

            sContent = sContent.Replace("!Include_PointDefinition3!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition3!", "")

            sContent = sContent.Replace("!Include_PointDefinition3End!" & vbNewLine, "")
            sContent = sContent.Replace("!Include_PointDefinition3End!", "")
        End If

        ' Clearing and appending keeps the buffer object that `oFile` already holds instead of
        ' assigning a new one.
        oFile.FileBuffer.Clear()
        oFile.FileBuffer.Append(sContent)

    End Sub

#End Region

#Region "replace variables in file"

    Friend Shared Sub SetCountersToFile(oFile As File)

        ' A missing file is ignored rather than raising an error.
        If oFile Is Nothing Then Exit Sub

        ' `FileBuffer` is replaced by whatever buffer `Functions.AddCounters` returns.
        oFile.FileBuffer = Functions.AddCounters(oFile.FileBuffer)

    End Sub

    Friend Shared Sub AddLineNumberToFile(oFile As File)
        If oFile Is Nothing Then Exit Sub

        ' Two numbering passes run: `!LineNumber!` starting at 1, then `!LineNumberIndex0!`
        ' starting at 0. The two sequences therefore differ by one on the same line.
        oFile.FileBuffer = Functions.AddLineNumbers(oFile.FileBuffer, 1, "!LineNumber!", -1)
        oFile.FileBuffer = Functions.AddLineNumbers(oFile.FileBuffer, 0, "!LineNumberIndex0!", -1)

    End Sub


    ''' <summary>
    ''' Builds the point-parameter lines for one print position. Every configured `PointParameter`
    ''' is compared with every parameter carried by the point. A pair matches on equal name, an
    ''' enabled setting, the requested print position and the file filter. Each match adds its
    ''' `CDATAValue` template with the value filled in, followed by a newline.
    ''' </summary>
    Friend Shared Function GetPointParameters(File As File, PowerMILLPoint As PowerMILLSimuPoint, PrintPosition As PointParameter.enumPrintPosition) As String

        ' A missing point or the `None` position yields an empty string without reading any
        ' settings.
        If PowerMILLPoint Is Nothing Then Return ""
        If PrintPosition = PointParameter.enumPrintPosition.None Then Return ""

        Dim sPointparameter As String = ""
        For Each oPointParameter As PointParameter In GlobalVariables.oRobot.PostProcessor.PointParameters
            For Each PMPointParameterObj As PowerMILLSimuPoint.PointParameterObj In PowerMILLPoint.PointParameters
                ' An empty `FilesID` list applies the parameter to every file. Otherwise the
                ' current file's ID must be listed.
                If oPointParameter.FilesID.Count = 0 OrElse oPointParameter.FilesID.Contains(File.ID) Then
                    If oPointParameter.Name = PMPointParameterObj.Name AndAlso oPointParameter.Enabled AndAlso oPointParameter.PrintPosition = PrintPosition Then
                        ' In `IfChanged` mode a line is written only when the point reports the
                        ' value as changed, so repeated identical values are printed once.
                        If oPointParameter.Mode = PointParameter.enumMode.IfChanged Then
                            If PMPointParameterObj.HasChanged Then
                                ' Both the plain `!Variable!` and the `!udp_Variable!` spellings
                                ' in the template receive the raw value, with no number formatting
                                ' applied.
                                sPointparameter &= oPointParameter.CDATAValue.Replace("!" & oPointParameter.Variable & "!", PMPointParameterObj.Value).Replace("!udp_" & oPointParameter.Variable & "!", PMPointParameterObj.Value) & vbNewLine
                            Else
                                ' do not print value - it has already been set
                            End If
                        Else
                            sPointparameter &= oPointParameter.CDATAValue.Replace("!" & oPointParameter.Variable & "!", PMPointParameterObj.Value).Replace("!udp_" & oPointParameter.Variable & "!", PMPointParameterObj.Value) & vbNewLine
                        End If

                    End If
                End If
            Next
        Next

        ' Output made only of line breaks and spaces counts as empty. Otherwise the final newline
        ' is cut off, so "A", newline, "B", newline becomes "A", newline, "B", and the caller
        ' controls the line ending.
        If sPointparameter.Replace(vbNewLine, "").Trim <> "" Then
            If sPointparameter.EndsWith(vbNewLine) Then
                Return sPointparameter.Substring(0, sPointparameter.Length - vbNewLine.Length)
            Else
                Return sPointparameter
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Zero-pads the rounded value to `iSize` digits, so 42 with size 4 gives "0042" and 3.6 with
    ''' size 2 gives "04". Longer numbers are not cut: 12345 with size 3 stays "12345". Sizes
    ''' outside 1 to 9 fall back to the culture-dependent `ToString`.
    ''' </summary>
    Private Shared Function SetFormat0000(ByVal Value As Double, ByVal iSize As Integer) As String
        Select Case iSize
            Case 1
                Return String.Format("{0:0}", Value)
            Case 2
                Return String.Format("{0:00}", Value)
            Case 3
                Return String.Format("{0:000}", Value)
            Case 4
                Return String.Format("{0:0000}", Value)
            Case 5
                Return String.Format("{0:00000}", Value)
            Case 6
                Return String.Format("{0:000000}", Value)
            Case 7
                Return String.Format("{0:0000000}", Value)
            Case 8
                Return String.Format("{0:00000000}", Value)
            Case 9
                Return String.Format("{0:000000000}", Value)
            Case Else
                Return Value.ToString
        End Select

    End Function


    ''' <summary>
    ''' Numeric text has its commas turned into dots and is parsed with `GlobalVariables._nfi`
    ''' before being formatted as a number. Non-numeric text is returned unchanged.
    ''' </summary>
    Friend Shared Function GetFormatedVariable(VariableName As String, Value As String) As String
        If IsNumeric(Value) Then
            Return GetFormatedVariable(VariableName, Convert.ToDouble(Value.Replace(",", "."), GlobalVariables._nfi))
        Else
            Return Value
        End If
    End Function


    ''' <summary>
    ''' Formats a number with the variable's entry in the post processor's `VariableFormat` when one
    ''' exists. The value is scaled, rounded, written with fixed or free decimals, left-padded with
    ''' spaces and given a dot separator. Example: 12.3456 with scale 1, 2 places, trailing zeros
    ''' and word length 8 gives "   12.35".
    ''' </summary>
    Private Shared Function GetFormatedVariable(VariableName As String, Value As Double) As String
        If GlobalVariables.oRobot.PostProcessor.VariableFormat(VariableName) Then
            Dim DecimalPlaces As Integer = GlobalVariables.oRobot.PostProcessor.VariableFormat.Variable(VariableName).DecimalPlaces
            Dim TrailingZeros As Boolean = GlobalVariables.oRobot.PostProcessor.VariableFormat.Variable(VariableName).TrailingZeros
            Dim WordLength As Integer = GlobalVariables.oRobot.PostProcessor.VariableFormat.Variable(VariableName).WordLength
            Dim ScaleFactor As Double = GlobalVariables.oRobot.PostProcessor.VariableFormat.Variable(VariableName).ScaleFactor

            ' `Math.Round` uses banker's rounding by default, so 2.5 with 0 places gives 2. A
            ' place count above 15 or below 0 throws `ArgumentOutOfRangeException` here.
            Dim d As Double = Math.Round(Value * ScaleFactor, DecimalPlaces)
            Dim sValue As String = ""
            ' With trailing zeros the decimals are fixed, so 12.5 with 3 places gives "12.500".
            ' Without them, `d.ToString` gives "12.5".
            If TrailingZeros Then
                Select Case DecimalPlaces
                    Case 0
                        sValue = Format(d, "0")
                    Case 1
                        sValue = Format(d, "0.0")
                    Case 2
                        sValue = Format(d, "0.00")
                    Case 3
                        sValue = Format(d, "0.000")
                    Case 4
                        sValue = Format(d, "0.0000")
                    Case 5
                        sValue = Format(d, "0.00000")
                    Case 6
                        sValue = Format(d, "0.000000")
                    Case 7
                        sValue = Format(d, "0.0000000")
                    Case 8
                        sValue = Format(d, "0.00000000")
                    Case 9
                        sValue = Format(d, "0.000000000")
                    ' Place counts above 9 are still rounded to that many places but are printed
                    ' with only 9 decimals.
                    Case Else
                        sValue = Format(d, "0.000000000")
                End Select
            Else
                sValue = d.ToString
            End If
            ' Spaces are added until the text reaches `WordLength`. Longer text is left untouched,
            ' never truncated.
            If WordLength > sValue.Length Then
                Dim sSpaces As String = ""
                For n As Integer = sValue.Length To WordLength - 1
                    sSpaces &= " "
                Next

                sValue = sSpaces & sValue
            End If
            ' `Format` and `ToString` follow the current culture. When the current separator is
            ' not a dot, commas are replaced by dots so the output uses a dot.
            If GlobalVariables.oCurrentDecimalSeparator = "." Then
                Return sValue
            Else
                Return sValue.Replace(",", ".")
            End If

        Else
            ' Variables without a format entry are written unscaled with full precision, using the
            ' same separator handling.
            If GlobalVariables.oCurrentDecimalSeparator = "." Then
                Return Value.ToString
            Else
                Return Value.ToString.Replace(",", ".")
            End If

        End If

    End Function

    ''' <summary>
    ''' Fills the program-wide totals into the buffer and returns the same placeholder-to-value
    ''' pairs so the caller can apply them elsewhere. The Index0 variant is the count minus one: 250
    ''' points give "250" and "249", and 0 points give "-1".
    ''' </summary>
    Private Shared Function SetGlobalVariablesAtProgramEnd(File As File, ProgramNumberOfPoints As Integer) As Dictionary(Of String, String)

        Dim d As New Dictionary(Of String, String)
        Dim sFile As String = File.FileBuffer.ToString

        sFile = sFile.Replace("!Program.TotalPointNumber!", ProgramNumberOfPoints.ToString.Replace(",", "."))
        d.Add("!Program.TotalPointNumber!", ProgramNumberOfPoints.ToString.Replace(",", "."))

        sFile = sFile.Replace("!Program.TotalPointNumberIndex0!", (ProgramNumberOfPoints - 1).ToString.Replace(",", "."))
        d.Add("!Program.TotalPointNumberIndex0!", (ProgramNumberOfPoints - 1).ToString.Replace(",", "."))

        sFile = sFile.Replace("!Tool.NumberOfTools!", GlobalVariables.oRobot.PostProcessor.NumberOfTools.ToString.Replace(",", "."))
        d.Add("!Tool.NumberOfTools!", GlobalVariables.oRobot.PostProcessor.NumberOfTools.ToString.Replace(",", "."))

        sFile = sFile.Replace("!FixtureOffset.NumberOfFixtureOffsets!", GlobalVariables.oRobot.PostProcessor.NumberOfFixtureOffsets.ToString.Replace(",", "."))
        d.Add("!FixtureOffset.NumberOfFixtureOffsets!", GlobalVariables.oRobot.PostProcessor.NumberOfFixtureOffsets.ToString.Replace(",", "."))

        ' The same buffer object is refilled rather than replaced.
        File.FileBuffer.Clear()
        File.FileBuffer.Append(sFile)

        Return d

    End Function


    ''' <summary>
    ''' Same pattern as the program-level totals, but for the point count of the current NC program
    ''' only.
    ''' </summary>
    Private Shared Function SetGlobalVariablesAtNCProgramEnd(File As File, NCProgramNumberOfPoints As Integer) As Dictionary(Of String, String)

        Dim d As New Dictionary(Of String, String)
        Dim sFile As String = File.FileBuffer.ToString

        sFile = sFile.Replace("!NCProgram.TotalPointNumber!", NCProgramNumberOfPoints.ToString.Replace(",", "."))
        d.Add("!NCProgram.TotalPointNumber!", NCProgramNumberOfPoints.ToString.Replace(",", "."))

        sFile = sFile.Replace("!NCProgram.TotalPointNumberIndex0!", (NCProgramNumberOfPoints - 1).ToString.Replace(",", "."))
        d.Add("!NCProgram.TotalPointNumberIndex0!", (NCProgramNumberOfPoints - 1).ToString.Replace(",", "."))

        File.FileBuffer.Clear()
        File.FileBuffer.Append(sFile)

        Return d
    End Function


    ''' <summary>
    ''' The divisors imply the input is in millimetres per minute. For 6000 the result is 0.1 m/s, 6
    ''' m/min, 100 mm/s or 6000 mm/min. The value is rounded to `FeedrateDecimalPlaces` and then
    ''' snapped by `GetClosestAvailableFeedrate`. An unlisted unit keeps the millimetre-per-minute
    ''' value.
    ''' </summary>
    Friend Shared Function ConvertPowerMILLFeedrateToRobotFeedrate(Feedrate As Double) As Double

        Dim d As Double = 0
        Select Case GlobalVariables.oRobot.PostProcessor.FeedrateUnit
            Case enumFeedrateUnit.MeterPerSecond
                d = Math.Round((Feedrate / 60 / 1000), GlobalVariables.oRobot.PostProcessor.FeedrateDecimalPlaces)
            Case enumFeedrateUnit.MeterPerMinute
                d = Math.Round((Feedrate / 1000), GlobalVariables.oRobot.PostProcessor.FeedrateDecimalPlaces)
            Case enumFeedrateUnit.MillimeterPerSecond
                d = Math.Round((Feedrate / 60), GlobalVariables.oRobot.PostProcessor.FeedrateDecimalPlaces)
            Case enumFeedrateUnit.MillimeterPerMinute
                d = Math.Round(Feedrate, GlobalVariables.oRobot.PostProcessor.FeedrateDecimalPlaces)
            Case Else
                d = Math.Round(Feedrate, GlobalVariables.oRobot.PostProcessor.FeedrateDecimalPlaces)
        End Select

        Return GetClosestAvailableFeedrate(d)

    End Function

    ''' <summary>
    ''' When the available-feedrate list is in use, an exact match is returned. Otherwise the next
    ''' lower listed value is returned, or the lowest listed value when the input is below all of
    ''' them. Example with 100, 200 and 500: 350 gives 200, and 50 gives 100.
    ''' </summary>
    Friend Shared Function GetClosestAvailableFeedrate(Feedrate As Double) As Double
        If GlobalVariables.oRobot.PostProcessor.UseAvailableFeedrates Then
            Dim myAvailableFeedrates As List(Of Double) = GlobalVariables.oRobot.PostProcessor.AvailableFeedrates
            ' The match uses exact `Double` equality, so 199.999 does not count as 200.
            If myAvailableFeedrates.Contains(Feedrate) Then
                Return Feedrate
            Else
                ' The input is inserted and the list sorted so that the input's index shows its
                ' neighbours.
                myAvailableFeedrates.Add(Feedrate)
                myAvailableFeedrates.Sort()

                ' An empty list grows to one entry after the insert, and the input is then
                ' returned unchanged.
                If myAvailableFeedrates.Count < 2 Then
                    Return Feedrate
                End If

                For n As Integer = 0 To myAvailableFeedrates.Count - 1
                    If myAvailableFeedrates(n) = Feedrate Then

                        ' Index 0 means the input is below every listed value, so the smallest
                        ' listed value at index 1 is used instead.
                        If n <= 0 Then Return myAvailableFeedrates(1)
                        Return myAvailableFeedrates(n - 1)
                    End If
                Next

                Return Feedrate
            End If
        Else
            ' With the list disabled, the rounded feedrate passes through unchanged.
            Return Feedrate
        End If
    End Function

#End Region



End Class
