' Fills text templates by replacing "!Name!" placeholder tokens with values. Common tokens cover
' the clock and special characters, point tokens cover a simulation point's axes, vectors and
' numbering, and file tokens cover the names of an output file, a main file and the subprograms it
' lists. The Replace functions work on a StringBuilder, whose Replace edits the builder in place
' and returns it, so they can be chained on one buffer. Robot and post-processor settings are read
' from the shared GlobalVariables.oRobot. Other helpers pick the start and end command at a
' move-type boundary between two consecutive points, and map tool and fixture-offset numbers to
' dense indices stored in shared dictionaries.
Option Strict On

Partial Public Class NcProgram


	''' <summary>
	''' String overload: wraps the text in a StringBuilder, runs the builder overload on it and
	''' returns the resulting text.
	''' </summary>
	Friend Shared Function ReplaceCommonVariables(ByVal InputString As String) As String
		Return NcProgram.ReplaceCommonVariables(New System.Text.StringBuilder(InputString)).ToString
	End Function

	''' <summary>
	''' Tokens are matched literally, including both exclamation marks, so "!Date!" never consumes
	''' part of "!Date.Year!". Each Date.Now is read separately, so fields can straddle a rollover:
	''' the minute can be read at 10:59:59.999 and the second just after it.
	''' </summary>
	Friend Shared Function ReplaceCommonVariables(ByVal InputString As System.Text.StringBuilder) As System.Text.StringBuilder
		InputString = InputString.Replace("!Date!", GlobalVariables.oRobot.getDate("/"))
		InputString = InputString.Replace("!Time!", GlobalVariables.oRobot.getTime(":"))

		' The year is written without padding, while the month, day, hour, minute and second below
		' use D2. For example, March gives "03" and 7 seconds gives "07".
		InputString = InputString.Replace("!Date.Year!", Date.Now.Year.ToString)
		InputString = InputString.Replace("!Date.Month!", String.Format("{0:D2}", Date.Now.Month))
		InputString = InputString.Replace("!Date.Day!", String.Format("{0:D2}", Date.Now.Day))
		InputString = InputString.Replace("!Date.Hour!", String.Format("{0:D2}", Date.Now.Hour))
		InputString = InputString.Replace("!Date.Minute!", String.Format("{0:D2}", Date.Now.Minute))
		InputString = InputString.Replace("!Date.Second!", String.Format("{0:D2}", Date.Now.Second))

		' These tokens let a template hold characters that are awkward to store directly: a space,
		' a CR+LF line break, a tab, and the XML CDATA delimiters.
		InputString = InputString.Replace("!Space!", " ")
		InputString = InputString.Replace("!Enter!", vbNewLine)
		InputString = InputString.Replace("!Tab!", vbTab)
		InputString = InputString.Replace("!XML.CDATAStart!", "<![CDATA[")
		InputString = InputString.Replace("!XML.CDATAEnd!", "]]>")

		Return InputString
	End Function

	''' <summary>
	''' Returns the builder unchanged when the point is Nothing, so its tokens stay in the text.
	''' VariableName prefixes every token: "Prev" produces "!Prev.I!" and a blank name produces
	''' "!I!". VariableName must not be Nothing, because Trim is called on it.
	''' </summary>
	Friend Shared Function ReplacePowerMILLSimulationPointVariables(ByVal InputString As System.Text.StringBuilder, ByVal PMPoint As PowerMILLSimuPoint, ByVal VariableName As String) As System.Text.StringBuilder
		If PMPoint Is Nothing = True Then Return InputString

		If VariableName.Trim <> "" Then VariableName &= "."

		' Each value goes through GetFormatedVariable along with its token name without the
		' exclamation marks. The name is the prefixed one, e.g. "Prev.I".
		InputString = InputString.Replace("!" & VariableName & "I!", NcProgram.GetFormatedVariable(VariableName & "I", PMPoint.I(True)))
		InputString = InputString.Replace("!" & VariableName & "J!", NcProgram.GetFormatedVariable(VariableName & "J", PMPoint.J(True)))
		InputString = InputString.Replace("!" & VariableName & "K!", NcProgram.GetFormatedVariable(VariableName & "K", PMPoint.K(True)))

		InputString = InputString.Replace("!" & VariableName & "U!", NcProgram.GetFormatedVariable(VariableName & "U", PMPoint.U(True)))
		InputString = InputString.Replace("!" & VariableName & "V!", NcProgram.GetFormatedVariable(VariableName & "V", PMPoint.V(True)))
		InputString = InputString.Replace("!" & VariableName & "W!", NcProgram.GetFormatedVariable(VariableName & "W", PMPoint.W(True)))

		' The move and compensation enums are converted to Integer, so their numeric codes are
		' written rather than their names.
		InputString = InputString.Replace("!" & VariableName & "MoveType!", NcProgram.GetFormatedVariable(VariableName & "MoveType", CInt(PMPoint.MoveType)))
		InputString = InputString.Replace("!" & VariableName & "CompType!", NcProgram.GetFormatedVariable(VariableName & "CompType", CInt(PMPoint.CompType)))

		InputString = InputString.Replace("!" & VariableName & "ContactNormalVector.I!", NcProgram.GetFormatedVariable(VariableName & "ContactNormalVector.I", PMPoint.ContactNormalVector.X))
		InputString = InputString.Replace("!" & VariableName & "ContactNormalVector.J!", NcProgram.GetFormatedVariable(VariableName & "ContactNormalVector.J", PMPoint.ContactNormalVector.Y))
		InputString = InputString.Replace("!" & VariableName & "ContactNormalVector.K!", NcProgram.GetFormatedVariable(VariableName & "ContactNormalVector.K", PMPoint.ContactNormalVector.Z))
		' CollisionState is written with plain ToString and does not pass through
		' GetFormatedVariable like the other values.
		InputString = InputString.Replace("!" & VariableName & "CollisionState!", PMPoint.CollisionState.ToString)

		InputString = InputString.Replace("!" & VariableName & "A1!", NcProgram.GetFormatedVariable(VariableName & "A1", PMPoint.A1))
		InputString = InputString.Replace("!" & VariableName & "A2!", NcProgram.GetFormatedVariable(VariableName & "A2", PMPoint.A2))

		' With linked A2/A3 motion, !A3! gets A3 minus A2 times the robot's linked direction. For
		' example, A2=10 and A3=5 give -5 with direction 1 and 15 with direction -1. Only this
		' token is affected.
		If GlobalVariables.oRobot.PostProcessor.PRIPostSettings.LinkedMotionA2A3 = True Then
			Dim ResultantA3 As Double
			ResultantA3 = PMPoint.A3 + (PMPoint.A2 * PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.oRobot) * -1)
			InputString = InputString.Replace("!" & VariableName & "A3!", NcProgram.GetFormatedVariable(VariableName & "A3", ResultantA3))
		Else
			InputString = InputString.Replace("!" & VariableName & "A3!", NcProgram.GetFormatedVariable(VariableName & "A3", PMPoint.A3))
		End If

		InputString = InputString.Replace("!" & VariableName & "A4!", NcProgram.GetFormatedVariable(VariableName & "A4", PMPoint.A4))
		InputString = InputString.Replace("!" & VariableName & "A5!", NcProgram.GetFormatedVariable(VariableName & "A5", PMPoint.A5))
		InputString = InputString.Replace("!" & VariableName & "A6!", NcProgram.GetFormatedVariable(VariableName & "A6", PMPoint.A6))

		' "!A3-A2!" always uses the point's raw A3, even when the linked-motion setting changes
		' !A3! above. For example, A3=30 and A2=10 give 20.
		InputString = InputString.Replace("!" & VariableName & "A3-A2!", NcProgram.GetFormatedVariable(VariableName & "A3-A2", PMPoint.A3 - PMPoint.A2))

		' The same pattern repeats for E1 to E12. An axis the robot has takes the point's value
		' through GetFormatedVariable. A missing axis takes the post-processor's fallback value
		' via ToString, unformatted.
		If GlobalVariables.oRobot.E1.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E1!", NcProgram.GetFormatedVariable(VariableName & "E1", PMPoint.E1))
		Else
			InputString = InputString.Replace("!" & VariableName & "E1!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E1).ToString)
		End If

		If GlobalVariables.oRobot.E2.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E2!", NcProgram.GetFormatedVariable(VariableName & "E2", PMPoint.E2))
		Else
			InputString = InputString.Replace("!" & VariableName & "E2!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E2).ToString)
		End If

		If GlobalVariables.oRobot.E3.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E3!", NcProgram.GetFormatedVariable(VariableName & "E3", PMPoint.E3))
		Else
			InputString = InputString.Replace("!" & VariableName & "E3!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E3).ToString)
		End If

		If GlobalVariables.oRobot.E4.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E4!", NcProgram.GetFormatedVariable(VariableName & "E4", PMPoint.E4))
		Else
			InputString = InputString.Replace("!" & VariableName & "E4!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E4).ToString)
		End If

		If GlobalVariables.oRobot.E5.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E5!", NcProgram.GetFormatedVariable(VariableName & "E5", PMPoint.E5))
		Else
			InputString = InputString.Replace("!" & VariableName & "E5!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E5).ToString)
		End If

		If GlobalVariables.oRobot.E6.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E6!", NcProgram.GetFormatedVariable(VariableName & "E6", PMPoint.E6))
		Else
			InputString = InputString.Replace("!" & VariableName & "E6!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E6).ToString)
		End If

		If GlobalVariables.oRobot.E7.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E7!", NcProgram.GetFormatedVariable(VariableName & "E7", PMPoint.E7))
		Else
			InputString = InputString.Replace("!" & VariableName & "E7!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E7).ToString)
		End If

		If GlobalVariables.oRobot.E8.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E8!", NcProgram.GetFormatedVariable(VariableName & "E8", PMPoint.E8))
		Else
			InputString = InputString.Replace("!" & VariableName & "E8!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E8).ToString)
		End If

		If GlobalVariables.oRobot.E9.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E9!", NcProgram.GetFormatedVariable(VariableName & "E9", PMPoint.E9))
		Else
			InputString = InputString.Replace("!" & VariableName & "E9!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E9).ToString)
		End If

		If GlobalVariables.oRobot.E10.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E10!", NcProgram.GetFormatedVariable(VariableName & "E10", PMPoint.E10))
		Else
			InputString = InputString.Replace("!" & VariableName & "E10!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E10).ToString)
		End If

		If GlobalVariables.oRobot.E11.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E11!", NcProgram.GetFormatedVariable(VariableName & "E11", PMPoint.E11))
		Else
			InputString = InputString.Replace("!" & VariableName & "E11!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E11).ToString)
		End If

		If GlobalVariables.oRobot.E12.Exists Then
			InputString = InputString.Replace("!" & VariableName & "E12!", NcProgram.GetFormatedVariable(VariableName & "E12", PMPoint.E12))
		Else
			InputString = InputString.Replace("!" & VariableName & "E12!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(PRIPostProcessor.enumExternalAxis.E12).ToString)
		End If

		' The converted feedrate's commas are swapped for dots, so under a culture that writes
		' "12,5" the output is still "12.5".
		InputString = InputString.Replace("!" & VariableName & "Feedrate.FromSimulationPoint!", NcProgram.ConvertPowerMILLFeedrateToRobotFeedrate(PMPoint.Feedrate).ToString.Replace(",", "."))
		' PointNumber is the one-based number (Index + 1), and the Index0 variants give the raw
		' Index. For example, Index 4 gives PointNumber 5 and PointNumberIndex0 4.
		InputString = InputString.Replace("!" & VariableName & "Program.PointNumber!", (PMPoint.Index + 1).ToString)
		' The "()" variants pass SetFormat0000 a width equal to the character count of
		' SplitValue's text. For example, SplitValue 5000 gives width 4.
		InputString = InputString.Replace("!" & VariableName & "Program.PointNumber()!", NcProgram.SetFormat0000(PMPoint.Index + 1, GlobalVariables.oRobot.PostProcessor.SplitValue.ToString.Length))
		InputString = InputString.Replace("!" & VariableName & "Program.PointNumberIndex0!", PMPoint.Index.ToString)
		InputString = InputString.Replace("!" & VariableName & "Program.PointNumberIndex0()!", NcProgram.SetFormat0000(PMPoint.Index, GlobalVariables.oRobot.PostProcessor.SplitValue.ToString.Length))

		' The previous-point numbers are one below the current ones: Index 4 gives
		' PreviousPointNumber 4 and PreviousPointNumberIndex0 3. For the point at Index 0, the
		' Index0 variant becomes "-1".
		InputString = InputString.Replace("!" & VariableName & "Program.PreviousPointNumber!", (PMPoint.Index).ToString)
		InputString = InputString.Replace("!" & VariableName & "Program.PreviousPointNumber()!", NcProgram.SetFormat0000(PMPoint.Index, GlobalVariables.oRobot.PostProcessor.SplitValue.ToString.Length))
		InputString = InputString.Replace("!" & VariableName & "Program.PreviousPointNumberIndex0!", (PMPoint.Index - 1).ToString)
		InputString = InputString.Replace("!" & VariableName & "Program.PreviousPointNumberIndex0()!", NcProgram.SetFormat0000(PMPoint.Index - 1, GlobalVariables.oRobot.PostProcessor.SplitValue.ToString.Length))

		Return InputString
	End Function

	''' <summary>
	''' Only Toolpath, Transition and Home files are filled. For Nothing or any other file type, the
	''' program tokens are left in the text untouched. Spaces in every name become underscores.
	''' </summary>
	Friend Shared Function ReplaceFileVariables(ByVal sInputString As String, ByVal oFile As PRIPostProcessor.File) As String
		Dim InputString As New System.Text.StringBuilder(sInputString)

		If oFile Is Nothing = False AndAlso (oFile.Type = PRIPostProcessor.File.enumFileType.Toolpath Or oFile.Type = PRIPostProcessor.File.enumFileType.Transition Or oFile.Type = PRIPostProcessor.File.enumFileType.Home) Then
			' !Program.Name! takes SplitProgramName, while !Program.FileName! takes the actual
			' file name without extension, so the two can differ.
			InputString = InputString.Replace("!Program.Name!", oFile.SplitProgramName.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.NameWithExtension!", oFile.ActualNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.FileNameWithExtension!", oFile.ActualNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.FileName!", oFile.ActualNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.Extension!", oFile.ActualExtension.Replace(" ", "_"))
		End If

		Return InputString.ToString
	End Function

	''' <summary>
	''' With arguments present, this fills the current, previous and next file names and then the
	''' list of subprograms printed in the main file. With Nothing, only the five current-program
	''' tokens are blanked; the Previous, Next and Programs tokens stay in the text.
	''' </summary>
	Friend Shared Function ReplaceMainFileVariables(ByVal sInputString As String, ByVal Arguments As NcProgram.PrintMainFilesArguments) As String
		Dim InputString As New System.Text.StringBuilder(sInputString)

		If Arguments Is Nothing = False Then
			InputString = InputString.Replace("!Program.Name!", Arguments.ActualFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.NameWithExtension!", Arguments.ActualFileNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.FileNameWithExtension!", Arguments.ActualFileNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.FileName!", Arguments.ActualFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Program.Extension!", Arguments.ActualExtension.Replace(" ", "_"))

			InputString = InputString.Replace("!PreviousProgram.Name!", Arguments.PreviousFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!PreviousProgram.NameWithExtension!", Arguments.PreviousFileNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!PreviousProgram.Extension!", Arguments.PreviousFileExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!NextProgram.Name!", Arguments.NextFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!NextProgram.NameWithExtension!", Arguments.NextFileNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!NextProgram.Extension!", Arguments.NextFileExtension.Replace(" ", "_"))

			' Runs last on the same builder, so the indexed "!Programs[...]!" tokens are filled
			' after the single-file tokens.
			InputString = NcProgram.ReplaceProgramsPrintedInMainVariables(InputString, Arguments)
		Else
			InputString = InputString.Replace("!Program.Name!", "")
			InputString = InputString.Replace("!Program.NameWithExtension!", "")
			InputString = InputString.Replace("!Program.FileNameWithExtension!", "")

			InputString = InputString.Replace("!Program.FileName!", "")
			InputString = InputString.Replace("!Program.Extension!", "")
		End If

		Return InputString.ToString
	End Function

	''' <summary>
	''' Arguments must not be Nothing, because its list is read directly. Tokens are built per
	''' index: with 3 programs, "!Programs[0].Name!" to "!Programs[2].Name!" are filled, and a token
	''' with index 3 or higher stays in the text.
	''' </summary>
	Friend Shared Function ReplaceProgramsPrintedInMainVariables(ByVal InputString As System.Text.StringBuilder, ByVal Arguments As NcProgram.PrintMainFilesArguments) As System.Text.StringBuilder
		InputString = InputString.Replace("!Programs.Count!", Arguments.NCToolPathPrintedInMain.Count.ToString)
		Dim i As Integer
		For i = 0 To Arguments.NCToolPathPrintedInMain.Count - 1
			' Name and FileName both receive the file name without extension; only
			' FileNameWithExtension carries the extension.
			InputString = InputString.Replace("!Programs[" & i & "].Name!", Arguments.NCToolPathPrintedInMain(i).ActualFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Programs[" & i & "].FileName!", Arguments.NCToolPathPrintedInMain(i).ActualFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Programs[" & i & "].FileNameWithExtension!", Arguments.NCToolPathPrintedInMain(i).ActualFileNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Programs[" & i & "].Extension!", Arguments.NCToolPathPrintedInMain(i).ActualExtension.Replace(" ", "_"))
		Next

		' The de-duplicated tokens are filled after the full list on the same builder, so a
		' template can use both.
		InputString = NcProgram.ReplaceProgramsPrintedInMainVariablesNoDuplicates(InputString, Arguments)

		Return InputString
	End Function

	''' <summary>
	''' Builds a list of the printed subprograms that keeps only the first occurrence of each
	''' ActualFileNameWithExtension, in original order. For example, A, B, A gives
	''' NoDuplicates.Count 2, while !Programs.Count! is 3.
	''' </summary>
	Friend Shared Function ReplaceProgramsPrintedInMainVariablesNoDuplicates(ByVal InputString As System.Text.StringBuilder, ByVal Arguments As NcProgram.PrintMainFilesArguments) As System.Text.StringBuilder
		Dim NCToolPathPrintedInMain_NoDuplicates_List As New List(Of NcProgram.SubToolpathResultObj)
		For Each oSubToolpathResultObj In Arguments.NCToolPathPrintedInMain
			Dim ToolPathAlreadyListed As Boolean = False
			' Compares against every entry kept so far; the scan continues after a match, which
			' does not change the result.
			For Each oSubToolpathResultObj2 In NCToolPathPrintedInMain_NoDuplicates_List
				If oSubToolpathResultObj2.ActualFileNameWithExtension = oSubToolpathResultObj.ActualFileNameWithExtension Then
					ToolPathAlreadyListed = True
				End If
			Next
			If ToolPathAlreadyListed = False Then NCToolPathPrintedInMain_NoDuplicates_List.Add(oSubToolpathResultObj)
		Next

		InputString = InputString.Replace("!Programs.NoDuplicates.Count!", NCToolPathPrintedInMain_NoDuplicates_List.Count.ToString)
		Dim i As Integer
		' Indices here count positions in the de-duplicated list, so "!Programs.NoDuplicates[1]!"
		' can name a different file than "!Programs[1]!".
		For i = 0 To NCToolPathPrintedInMain_NoDuplicates_List.Count - 1
			InputString = InputString.Replace("!Programs.NoDuplicates[" & i & "].Name!", NCToolPathPrintedInMain_NoDuplicates_List(i).ActualFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Programs.NoDuplicates[" & i & "].FileName!", NCToolPathPrintedInMain_NoDuplicates_List(i).ActualFileNameWithoutExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Programs.NoDuplicates[" & i & "].FileNameWithExtension!", NCToolPathPrintedInMain_NoDuplicates_List(i).ActualFileNameWithExtension.Replace(" ", "_"))
			InputString = InputString.Replace("!Programs.NoDuplicates[" & i & "].Extension!", NCToolPathPrintedInMain_NoDuplicates_List(i).ActualExtension.Replace(" ", "_"))
		Next

		Return InputString
	End Function

	''' <summary>
	''' Returns False for the eight listed move types: rapid, rapid feed, the two join moves and the
	''' four cycle moves. Any other move type counts as cutting for retraction purposes.
	''' </summary>
	Friend Shared Function IsPointACuttingMoveOrSimilarForRetraction(ByVal oPoint As PowerMILLSimuPoint) As Boolean
		Select Case oPoint.MoveType
			Case PowerMILLSimuPoint.enumMoveType.Rapid_Move
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Rapid_Feed_Move
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Join_Move
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Join_Multax
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move
				Return False
			Case PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move
				Return False
			Case Else
				Return True
		End Select
	End Function

	''' <summary>
	''' Returns the start command when a point begins a new run of a move type, or Unknown
	''' otherwise. With no previous point, a feed move only starts when its CompType is
	''' McTP_SegComp, and rapid moves give Unknown.
	''' </summary>
	Private Shared Function GetMoveTypeStart(ByVal oPoint As PowerMILLSimuPoint, ByVal oPrevPoint As PowerMILLSimuPoint) As PRIPostProcessor.File.enumCommand
		If oPrevPoint Is Nothing Then
			If oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move Then
				Return PRIPostProcessor.File.enumCommand.PlungeMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleLinkMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move Then
				Return PRIPostProcessor.File.enumCommand.CyclePlungeMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleRapidMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleOutputMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_IN_Move Then
				Return PRIPostProcessor.File.enumCommand.LeadInMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
				If oPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_SegComp Then
					Return PRIPostProcessor.File.enumCommand.LinearMoveStart
				End If
			End If
		Else
			' With a previous point, a start is returned only when the move type changes.
			' Rapid_Move and Rapid_Feed_Move count as one group: Rapid_Feed_Move after Rapid_Move
			' gives Unknown, while Rapid_Move after Feed_Move gives RapidMoveStart.
			If oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move Then
				Return PRIPostProcessor.File.enumCommand.PlungeMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleLinkMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move Then
				Return PRIPostProcessor.File.enumCommand.CyclePlungeMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleRapidMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleOutputMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_IN_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_IN_Move Then
				Return PRIPostProcessor.File.enumCommand.LeadInMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move And Not oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
				If oPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_SegComp Then
					Return PRIPostProcessor.File.enumCommand.LinearMoveStart
				End If
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
				If oPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_SegComp And Not oPrevPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_SegComp Then
					Return PRIPostProcessor.File.enumCommand.LinearMoveStart
				End If
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Move And Not (oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Move Or oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Feed_Move) Then
				Return PRIPostProcessor.File.enumCommand.RapidMoveStart
			ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Feed_Move And Not (oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Move Or oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Feed_Move) Then
				Return PRIPostProcessor.File.enumCommand.RapidFeedMoveStart
			End If
		End If

		Return PRIPostProcessor.File.enumCommand.Unknown
	End Function

	''' <summary>
	''' oPrevPoint must not be Nothing, because its fields are read unguarded. The checks run in
	''' order and the first match wins, so the linear check takes priority.
	''' </summary>
	Private Shared Function GetMoveTypeEnd(ByVal oPoint As PowerMILLSimuPoint, ByVal oPrevPoint As PowerMILLSimuPoint) As PRIPostProcessor.File.enumCommand
		' LinearMoveEnd covers two cases: leaving a feed move, or staying in feed while CompType
		' drops McTP_SegComp. For example, a previous plunge with McTP_SegComp followed by a
		' non-SegComp feed gives LinearMoveEnd, not PlungeMoveEnd.
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
				Return PRIPostProcessor.File.enumCommand.LinearMoveEnd
			End If
		ElseIf oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
			If Not oPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_SegComp And oPrevPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_SegComp Then
				Return PRIPostProcessor.File.enumCommand.LinearMoveEnd
			End If
		End If

		' Each remaining check returns that type's end command when the previous point had the
		' type and the current point does not. Lead-in and rapid moves have no end command here.
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_OUT_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_OUT_Move Then
				Return PRIPostProcessor.File.enumCommand.LeadOutMoveEnd
			End If
		End If
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move Then
				Return PRIPostProcessor.File.enumCommand.PlungeMoveEnd
			End If
		End If
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleLinkMoveEnd
			End If
		End If
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move Then
				Return PRIPostProcessor.File.enumCommand.CyclePlungeMoveEnd
			End If
		End If
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleRapidMoveEnd
			End If
		End If
		If Not oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move Then
			If oPrevPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move Then
				Return PRIPostProcessor.File.enumCommand.CycleOutputMoveEnd
			End If
		End If

		Return PRIPostProcessor.File.enumCommand.Unknown
	End Function

	''' <summary>
	''' Looks the tool number up in the shared DicToolIndexNumber. An unseen number is added with
	''' the current count as its index, so indices are dense and follow first appearance: tools 7,
	''' 3, 7 give 0, 1, 0.
	''' </summary>
	Friend Shared Function GetToolIndexFromToolNumber(ByVal ToolNumber As Integer) As Integer
		For Each i In DicToolIndexNumber.Keys
			If ToolNumber = i Then
				Return DicToolIndexNumber(i)
			End If
		Next
		' After the Add, the second scan finds the new key and returns its index; the exception is
		' reached only if that lookup fails.
		DicToolIndexNumber.Add(ToolNumber, DicToolIndexNumber.Count)
		For Each i In DicToolIndexNumber.Keys
			If ToolNumber = i Then
				Return DicToolIndexNumber(i)
			End If
		Next
		Throw New Exception("GetToolIndexFromToolNumber -> ToolNumber not found " & ToolNumber)
	End Function

	''' <summary>
	''' Same scheme as the tool lookup, using the shared DicFixtureOffsetIndexNumber. Offsets 54,
	''' 55, 54 map to 0, 1, 0 on first use.
	''' </summary>
	Friend Shared Function GetFixtureOffsetIndexFromFixtureOffsetNumber(ByVal CSNumber As Integer) As Integer
		For Each i In DicFixtureOffsetIndexNumber.Keys
			If CSNumber = i Then
				Return DicFixtureOffsetIndexNumber(i)
			End If
		Next
		DicFixtureOffsetIndexNumber.Add(CSNumber, DicFixtureOffsetIndexNumber.Count)
		For Each i In DicFixtureOffsetIndexNumber.Keys
			If CSNumber = i Then
				Return DicFixtureOffsetIndexNumber(i)
			End If
		Next
		Throw New Exception("GetFixtureOffsetIndexFromFixtureOffsetNumber -> CoordinateSystem not found " & CSNumber)

	End Function

	''' <summary>
	''' Counts distinct tool numbers, compared by their string form, across the toolpaths. Tools 1,
	''' 2, 1 give 2, and an empty list gives 0.
	''' </summary>
	Friend Shared Function GetNumberOfTools(ByVal NcToolpathList As List(Of NcProgram.NcObjects.NCToolpath)) As Integer
		Dim ToolNumbers As New List(Of String)

		For Each oNcToolpath In NcToolpathList
			If ToolNumbers.Contains(oNcToolpath.Tool.Number.ToString) = False Then
				ToolNumbers.Add(oNcToolpath.Tool.Number.ToString)
			End If
		Next

		Return ToolNumbers.Count
	End Function


End Class
