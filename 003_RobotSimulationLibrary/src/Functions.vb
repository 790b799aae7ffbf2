Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Text helpers of NC program creation: counters, line numbers, substitution characters, toolpath
''' variables and time formats.
''' </summary>
Friend Module Functions

    ''' <summary>
    ''' Replaces each "#n", where n is the Index of a post-processor counter, by the counter's current
    ''' value (zero-padded to its word length); the counter then moves on by its increment. A "#n"
    ''' with no such counter is left as it is.
    ''' </summary>
    Public Function AddCounters(ByVal Text As String) As String
        If Text Is Nothing OrElse GlobalVariables.oRobot Is Nothing OrElse GlobalVariables.oRobot.PostProcessor Is Nothing Then Return Text
        Dim oCounters As List(Of NcProgram.Counter) = GlobalVariables.oRobot.PostProcessor.Counters.Items
        Return Regex.Replace(Text, "#(\d+)", Function(m As Match)
                                                 Dim oCounter As NcProgram.Counter = oCounters.FirstOrDefault(Function(c) c.Index = CInt(m.Groups(1).Value))
                                                 If oCounter Is Nothing Then Return m.Value
                                                 Return oCounter.NextText()
                                             End Function)
    End Function

    Public Function AddCounters(ByVal Text As StringBuilder) As StringBuilder
        If Text Is Nothing Then Return Text
        Return New StringBuilder(AddCounters(Text.ToString))
    End Function

    ''' <summary>
    ''' Replaces each occurrence of Token by a line number, counting from StartNumber, in the order the
    ''' tokens appear. WordLength above 0 pads the numbers with zeros; -1 leaves them as they are.
    ''' </summary>
    Public Function AddLineNumbers(ByVal Text As StringBuilder, ByVal StartNumber As Integer, ByVal Token As String, ByVal WordLength As Integer) As StringBuilder
        If Text Is Nothing OrElse Token = "" Then Return Text
        Dim sText As String = Text.ToString
        If Not sText.Contains(Token) Then Return Text
        Dim iNumber As Integer = StartNumber
        Dim oResult As New StringBuilder
        Dim iFrom As Integer = 0
        Dim iAt As Integer = sText.IndexOf(Token, StringComparison.Ordinal)
        While iAt >= 0
            oResult.Append(sText, iFrom, iAt - iFrom)
            oResult.Append(If(WordLength > 0, iNumber.ToString.PadLeft(WordLength, "0"c), iNumber.ToString))
            iNumber += 1
            iFrom = iAt + Token.Length
            iAt = sText.IndexOf(Token, iFrom, StringComparison.Ordinal)
        End While
        oResult.Append(sText, iFrom, sText.Length - iFrom)
        Return oResult
    End Function

    ''' <summary>Applies the post-processor's substitution characters (Find to Replace, in file order).</summary>
    Public Function ReplaceSubstituteCharacters(ByVal Text As String) As String
        If Text Is Nothing OrElse GlobalVariables.oRobot Is Nothing OrElse GlobalVariables.oRobot.PostProcessor Is Nothing Then Return Text
        For Each oChar As NcProgram.SubstitutionChar In GlobalVariables.oRobot.PostProcessor.SubstitutionChars.Items
            If oChar.Find <> "" Then Text = Text.Replace(oChar.Find, oChar.Replace)
        Next
        Return Text
    End Function

    ''' <summary>Replaces each key of the toolpath variables (written with its "!" marks, as "!Program.TotalPointNumber!") by its value.</summary>
    Public Function ReplaceVariablesDictionary(ByVal Text As String, ByVal Variables As Dictionary(Of String, String)) As String
        If Text Is Nothing OrElse Variables Is Nothing Then Return Text
        For Each oPair As KeyValuePair(Of String, String) In Variables
            Text = Text.Replace(oPair.Key, oPair.Value)
        Next
        Return Text
    End Function

    ''' <summary>
    ''' A duration in seconds as days, hours, minutes or seconds (decimal numbers, invariant), or as
    ''' "h:mm:ss" for HourMinutesSeconds.
    ''' </summary>
    Public Function GetTimeFromSeconds(ByVal Seconds As Double, ByVal Style As Enumerators.TimeStyle) As String
        Select Case Style
            Case Enumerators.TimeStyle.Days : Return (Seconds / 86400.0).ToString(GlobalVariables._InvariantCulture)
            Case Enumerators.TimeStyle.Hour : Return (Seconds / 3600.0).ToString(GlobalVariables._InvariantCulture)
            Case Enumerators.TimeStyle.Minutes : Return (Seconds / 60.0).ToString(GlobalVariables._InvariantCulture)
            Case Enumerators.TimeStyle.Seconds : Return Seconds.ToString(GlobalVariables._InvariantCulture)
            Case Else
                Dim oSpan As TimeSpan = TimeSpan.FromSeconds(Math.Round(Seconds))
                Return CInt(Math.Floor(oSpan.TotalHours)).ToString & ":" & oSpan.Minutes.ToString("00") & ":" & oSpan.Seconds.ToString("00")
        End Select
    End Function

End Module
