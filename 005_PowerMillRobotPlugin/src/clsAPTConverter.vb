' Translates an APT cutter-location file into a G-code text file written next to it. APTConverter
' reads every non-blank line into an APTCommand. Each APTCommand classifies its line by the word
' before the first slash and parses the rest into coordinates, tool axis, feed, spindle, coolant,
' tool or base values. A second pass walks the commands in file order and writes at most one
' output line each. That pass carries modal state between lines: the last feed rate, a pending
' rapid flag and the file unit set by UNITS. ParstUnits compares that file unit with the PowerMILL
' project unit to convert positions and feeds.
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.MathTools

Friend Class APTCommand
    ''' <summary>
    ''' Unknown covers any word GetAPTCommand does not list; the converter echoes such lines in
    ''' parentheses as comments.
    ''' </summary>
    Enum CommandCode
        _UNITS = 0
        _GOTO = 1
        _MOVETO = 2
        _CIRC = 3
        _GOHOME = 4
        _FEDRAT = 5
        _RAPID = 6
        _COOLNT = 7
        _SPINDL = 8
        _LOADTL = 9
        _CSYS = 10
        _END = 11
        Unknown = 12
    End Enum

    ''' <summary>
    ''' The converter writes M8 for both ON and FLOOD, and M7 for both MIST and THRU.
    ''' </summary>
    Enum CoolantCode
        _ON = 0
        _OFF = 1
        _FLOOD = 2
        _THRU = 3
        _MIST = 4
    End Enum
    ''' <summary>
    ''' Set first in ParseAPTCommandString, so it is valid even when the line has no data after a
    ''' slash.
    ''' </summary>
    Private oCommand As CommandCode
    Private oX As Double = 0.0#
    Private oY As Double = 0.0#
    Private oZ As Double = 0.0#
    Private oI As Double = 0.0#
    Private oJ As Double = 0.0#
    ''' <summary>
    ''' The tool axis defaults to 0, 0, 1, which is what a GOTO with fewer than six values writes as
    ''' I, J and K.
    ''' </summary>
    Private oK As Double = 1.0#
    Private oFeedrate As Double = 0.0#
    Private oSpindleSpeed As Double = 0.0#
    ''' <summary>
    ''' Tool and Base default to 1, so a LOADTL or CSYS line without data writes 'M6 T1' or G54.
    ''' </summary>
    Private oTool As Integer = 1
    Private oBase As Integer = 1
    ''' <summary>
    ''' Coolant defaults to off, so a COOLNT line whose mode is not recognised writes M9.
    ''' </summary>
    Private oCoolant As CoolantCode = CoolantCode._OFF
    Private oAPTString As String = ""

    ''' <summary>
    ''' Stays Metric unless this is a UNITS line whose first field is INCH or MM.
    ''' </summary>
    Private oAPTFileUnit As RobotSimulationLibrary.Enumerators.Units = RobotSimulationLibrary.Enumerators.Units.Metric

    ''' <summary>
    ''' The raw line is stored before parsing so the converter can echo it in comments.
    ''' Number-format errors raised by the Extract methods propagate out of this constructor.
    ''' </summary>
    Public Sub New(ByVal APTCommandString As String)
        oAPTString = APTCommandString
        Dim tResult As Boolean = ParseAPTCommandString(APTCommandString)
        If tResult = False Then
            Throw New System.Exception("The APT command has generated an error:" & Environment.NewLine & Environment.NewLine & APTCommandString)
        End If
    End Sub

    Public ReadOnly Property APTFileUnit() As RobotSimulationLibrary.Enumerators.Units
        Get
            Return oAPTFileUnit
        End Get
    End Property

    Public Property APTString() As String
        Get
            Return oAPTString
        End Get
        Set(ByVal value As String)
            oAPTString = value
        End Set
    End Property

    Public ReadOnly Property Command() As CommandCode
        Get
            Return oCommand
        End Get
    End Property
    Public Property X() As Double
        Get
            Return oX
        End Get
        Set(ByVal value As Double)
            oX = value
        End Set
    End Property
    Public Property Y() As Double
        Get
            Return oY
        End Get
        Set(ByVal value As Double)
            oY = value
        End Set
    End Property
    Public Property Z() As Double
        Get
            Return oZ
        End Get
        Set(ByVal value As Double)
            oZ = value
        End Set
    End Property
    Public Property I() As Double
        Get
            Return oI
        End Get
        Set(ByVal value As Double)
            oI = value
        End Set
    End Property
    Public Property J() As Double
        Get
            Return oJ
        End Get
        Set(ByVal value As Double)
            oJ = value
        End Set
    End Property
    Public Property K() As Double
        Get
            Return oK
        End Get
        Set(ByVal value As Double)
            oK = value
        End Set
    End Property
    Public Property Feedrate() As Double
        Get
            Return oFeedrate
        End Get
        Set(ByVal value As Double)
            oFeedrate = value
        End Set
    End Property
    Public Property Tool() As Integer
        Get
            Return oTool
        End Get
        Set(ByVal value As Integer)
            oTool = value
        End Set
    End Property
    Public Property Base() As Integer
        Get
            Return oBase
        End Get
        Set(ByVal value As Integer)
            oBase = value
        End Set
    End Property

    Public Property SpindleSpeed() As Double
        Get
            Return oSpindleSpeed
        End Get
        Set(ByVal value As Double)
            oSpindleSpeed = value
        End Set
    End Property
    Public Property Coolant() As CoolantCode
        Get
            Return oCoolant
        End Get
        Set(ByVal value As CoolantCode)
            oCoolant = value
        End Set
    End Property

    ''' <summary>
    ''' Dispatches on the command word and hands only the text after the first slash to the matching
    ''' Extract method. MOVETO, GOHOME, RAPID and Unknown lines get no parsed data.
    ''' </summary>
    Private Function ParseAPTCommandString(ByVal APTLine As String) As Boolean
        oCommand = GetAPTCommand(APTLine)

        Dim tLineCommandData() As String
        ' The limit of 2 splits only at the first slash, so 'GOTO/1,2,3' gives 'GOTO' and '1,2,3'.
        ' A line without a slash gives one element and keeps every default.
        tLineCommandData = Split(APTLine.Trim, "/", 2)
        If tLineCommandData.Length > 1 Then
            Select Case oCommand
                Case CommandCode._CIRC
                    ' A CIRC with data after the slash keeps its defaults, and the converter
                    ' reports it as not supported.
                    Return True
                Case CommandCode._COOLNT
                    Extract_COOLNT(tLineCommandData(1))
                Case CommandCode._CSYS
                    Extract_CSYS(tLineCommandData(1))
                ' Any data on END is ignored; the converter writes 'M9 M30' regardless.
                Case CommandCode._END
                    Return True
                Case CommandCode._FEDRAT
                    Extract_FEDRAT(tLineCommandData(1))
                Case CommandCode._GOTO
                    Extract_GOTO(tLineCommandData(1))
                Case CommandCode._LOADTL
                    Extract_LOADTL(tLineCommandData(1))
                Case CommandCode._SPINDL
                    Extract_SPINDL(tLineCommandData(1))
                Case CommandCode._UNITS
                    Extract_UNITS(tLineCommandData(1))
            End Select
        End If

        Return True
    End Function

    Private Function GetAPTCommand(ByVal APTLine As String) As CommandCode
        ' Upper-casing makes the match case-insensitive, so 'goto/...' maps to _GOTO. The word
        ' itself is not trimmed at its end, so 'GOTO /1,2,3' yields Unknown.
        Dim APTCommandString As String = Split(APTLine.Trim, "/", 2)(0).ToUpper(PublicFunctions._InvariantCulture)
        Select Case APTCommandString
            Case "UNITS"
                Return CommandCode._UNITS
            Case "GOTO"
                Return CommandCode._GOTO
            Case "MOVETO"
                Return CommandCode._MOVETO
            Case "CIRC"
                Return CommandCode._CIRC
            Case "GOHOME"
                Return CommandCode._GOHOME
            Case "FEDRAT"
                Return CommandCode._FEDRAT
            Case "RAPID"
                Return CommandCode._RAPID
            Case "COOLNT"
                Return CommandCode._COOLNT
            Case "SPINDL"
                Return CommandCode._SPINDL
            Case "LOADTL"
                Return CommandCode._LOADTL
            Case "CSYS"
                Return CommandCode._CSYS
            Case "END"
                Return CommandCode._END
            Case Else
                Return CommandCode.Unknown
        End Select
    End Function


    Private Sub Extract_GOTO(ByVal APTLineData As String)
        Dim tLineData() As String
        ' All spaces are stripped before splitting on commas, so '10, 20, 30' reads as X 10, Y 20,
        ' Z 30. Missing trailing fields leave their coordinates at 0.
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            X = Convert.ToDouble(tLineData(0), PublicFunctions._InvariantCulture)
        End If
        If tLineData.Length > 1 Then
            Y = Convert.ToDouble(tLineData(1), PublicFunctions._InvariantCulture)
        End If
        If tLineData.Length > 2 Then
            Z = Convert.ToDouble(tLineData(2), PublicFunctions._InvariantCulture)
        End If
        ' The tool axis is read only when fields 3 to 5 all exist. It passes through
        ' NormalizeVector before I, J and K are set; otherwise they stay 0, 0, 1.
        If tLineData.Length > 5 Then
            Dim tVector As New Vector(Convert.ToDouble(tLineData(3), PublicFunctions._InvariantCulture), Convert.ToDouble(tLineData(4), PublicFunctions._InvariantCulture), Convert.ToDouble(tLineData(5), PublicFunctions._InvariantCulture))
            tVector = NormalizeVector(tVector)
            I = tVector.X
            J = tVector.Y
            K = tVector.Z
        End If
    End Sub

    Private Sub Extract_FEDRAT(ByVal APTLineData As String)
        Dim tLineData() As String
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            ' Takes the first numeric field and stops, so 'MMPM,500' sets Feedrate to 500. With no
            ' numeric field the feed stays 0, and the converter then omits the F word.
            For Each tData As String In tLineData
                If IsNumeric(tData) Then
                    Feedrate = Convert.ToDouble(tData, PublicFunctions._InvariantCulture)
                    Return
                End If
            Next
        End If
    End Sub

    Private Sub Extract_SPINDL(ByVal APTLineData As String)
        Dim tLineData() As String
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            ' Uses the same first-numeric rule as FEDRAT, so 'RPM,1200,CLW' gives 1200. If none is
            ' found the speed stays 0 and is written as 'S0 M3'.
            For Each tData As String In tLineData
                If IsNumeric(tData) Then
                    SpindleSpeed = Convert.ToDouble(tData, PublicFunctions._InvariantCulture)
                    Return
                End If
            Next
        End If
    End Sub

    Private Sub Extract_UNITS(ByVal APTLineData As String)
        Dim tLineData() As String
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            ' Only the first field is checked; any word other than INCH or MM leaves the unit
            ' Metric.
            Select Case tLineData(0).ToUpper(GlobalVariables._InvariantCulture)
                Case "INCH"
                    oAPTFileUnit = RobotSimulationLibrary.Enumerators.Units.Imperial
                Case "MM"
                    oAPTFileUnit = RobotSimulationLibrary.Enumerators.Units.Metric
            End Select
        End If
    End Sub

    Private Sub Extract_COOLNT(ByVal APTLineData As String)
        Dim tLineData() As String
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            ' Only the first field decides the mode, so 'FLOOD,ON' means flood.
            Select Case tLineData(0).ToUpper(GlobalVariables._InvariantCulture)
                Case "ON"
                    Coolant = CoolantCode._ON
                Case "OFF"
                    Coolant = CoolantCode._OFF
                Case "FLOOD"
                    Coolant = CoolantCode._FLOOD
                Case "MIST"
                    Coolant = CoolantCode._MIST
                Case "THRU"
                    Coolant = CoolantCode._THRU
            End Select
        End If
    End Sub

    Private Sub Extract_CSYS(ByVal APTLineData As String)
        Dim tLineData() As String
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            ' The first field must convert to an Integer or CType throws. The converter maps 1 to
            ' 6 onto G54 to G59.
            Base = CType(tLineData(0), Integer)
        End If
    End Sub

    Private Sub Extract_LOADTL(ByVal APTLineData As String)
        Dim tLineData() As String
        tLineData = Split(APTLineData.Trim.Replace(" ", ""), ",")

        If tLineData.Length > 0 Then
            ' The first field becomes the tool number, so 'LOADTL/5,ADJUST' writes 'M6 T5'.
            Dim tTempData() As String = Split(tLineData(0), ",")
            Tool = CType(tTempData(0), Integer)
        End If
    End Sub

End Class

Friend Class APTConverter
    ''' <summary>
    ''' Shared, reset to metric at the start of each conversion and then set only by UNITS lines.
    ''' </summary>
    Private Shared APTFileUnit As RobotSimulationLibrary.Enumerators.Units = RobotSimulationLibrary.Enumerators.Units.Metric

    ''' <summary>
    ''' Returns True once the output is written and hands the output path back through
    ''' sStandardFilePath. Read or parse errors surface as exceptions rather than False.
    ''' </summary>
    Friend Shared Function ConvertAPTFiletoStandardInputFile(ByVal sAPTFilePath As String, ByRef sStandardFilePath As String) As Boolean
        ' Without this reset, a UNITS line from an earlier file would still apply to GOTO lines
        ' that come before this file's own UNITS line.
        APTFileUnit = RobotSimulationLibrary.Enumerators.Units.Metric
        sStandardFilePath = sAPTFilePath & ".nc"

        ' Picks a name that does not exist yet: 'part.apt' goes to 'part.apt.nc'. If that exists
        ' it tries 'part.apt_1.nc', then 'part.apt_2.nc', and so on up to the first free name.
        If System.IO.File.Exists(sStandardFilePath) = True Then
            Dim i As Integer
            i = 1
            Do
                sStandardFilePath = sAPTFilePath & "_" & i.ToString & ".nc"
                If System.IO.File.Exists(sStandardFilePath) = False Then
                    Exit Do
                End If
                i = i + 1
            Loop
        End If

        Dim tReadCommands As New List(Of APTCommand)

        ' The reader is closed in the Finally block, so the input file is released even when a
        ' line fails to parse.
        Dim tFile As New System.IO.StreamReader(sAPTFilePath)
        Dim tLine As String
        Dim tCommand As APTCommand

        Try
            ' The whole file is parsed before anything is written, so a bad line stops the
            ' conversion before the output file is created.
            While tFile.Peek <> -1
                tLine = tFile.ReadLine
                ' Blank or whitespace-only lines are skipped; every other line, including unknown
                ' words, becomes a command.
                If tLine.Trim <> "" Then
                    tCommand = New APTCommand(tLine)
                    tReadCommands.Add(tCommand)
                End If
            End While
        Finally
            tFile.Close()
        End Try

        ' False means overwrite, but the path chosen above does not exist yet, so a new file is
        ' created.
        Dim tFileOut As New System.IO.StreamWriter(sStandardFilePath, False)
        ' Holds the last FEDRAT value; it applies to every later GOTO until another FEDRAT
        ' replaces it.
        Dim tFeedrate As Double = 0

        ' A RAPID sets this to 0 for exactly one following GOTO, which resets it to 1. For
        ' example, RAPID followed by two GOTOs writes G0 and then G1.
        Dim tMove As Integer = 1

        For Each tCommandData As APTCommand In tReadCommands
            Dim tstringtoWrite As String = ""
            Select Case tCommandData.Command
                Case APTCommand.CommandCode._UNITS
                    ' From here on, ParstUnits converts from this unit; earlier GOTO lines were
                    ' converted as metric. The note written here shows the project's unit, not the
                    ' file's.
                    APTFileUnit = tCommandData.APTFileUnit
                    tstringtoWrite = "(" & tCommandData.APTString & ")" & Environment.NewLine & "( => File units set as '" & PowerMILLProject.Units.ToString & "')"
                Case APTCommand.CommandCode._CIRC
                    tstringtoWrite = "(==> WARNING: 'CIRC' NOT SUPPORTED: '" & tCommandData.APTString & "')"
                Case APTCommand.CommandCode._COOLNT
                    Select Case tCommandData.Coolant
                        Case APTCommand.CoolantCode._FLOOD
                            tstringtoWrite = "M8"
                        Case APTCommand.CoolantCode._MIST
                            tstringtoWrite = "M7"
                        Case APTCommand.CoolantCode._OFF
                            tstringtoWrite = "M9"
                        Case APTCommand.CoolantCode._ON
                            tstringtoWrite = "M8"
                        Case APTCommand.CoolantCode._THRU
                            tstringtoWrite = "M7"
                    End Select
                Case APTCommand.CommandCode._CSYS
                    ' Bases outside 1 to 6 fall back to G54.
                    Select Case tCommandData.Base
                        Case 1
                            tstringtoWrite = "G54"
                        Case 2
                            tstringtoWrite = "G55"
                        Case 3
                            tstringtoWrite = "G56"
                        Case 4
                            tstringtoWrite = "G57"
                        Case 5
                            tstringtoWrite = "G58"
                        Case 6
                            tstringtoWrite = "G59"
                        Case Else
                            tstringtoWrite = "G54"
                    End Select
                Case APTCommand.CommandCode._END
                    tstringtoWrite = "M9 M30"
                Case APTCommand.CommandCode._FEDRAT
                    ' Writes nothing here. The feed is emitted only on later GOTO lines, converted
                    ' with the unit in force at that GOTO.
                    tFeedrate = tCommandData.Feedrate
                Case APTCommand.CommandCode._GOHOME
                    tstringtoWrite = "(==> WARNING: 'GOHOME' NOT SUPPORTED: '" & tCommandData.APTString & "')"
                Case APTCommand.CommandCode._GOTO
                    Dim tTempfeedrate As String = ""
                    If tFeedrate > 0 Then
                        ' A feed of 0 or less gives no F word, so moves before any FEDRAT carry no
                        ' feed.
                        tTempfeedrate = "F" & ParstUnits(tFeedrate).ToString(PublicFunctions._InvariantCulture)
                    End If
                    Dim tx As Double, ty As Double, tz As Double
                    tx = ParstUnits(tCommandData.X)
                    ty = ParstUnits(tCommandData.Y)
                    tz = ParstUnits(tCommandData.Z)

                    ' Positions are unit-converted, but I, J and K are written unconverted with
                    ' nine decimals. With a metric file and project, RAPID then GOTO/10,20,30 with
                    ' no feed writes 'G0 X10 Y20 Z30 I0.000000000 J0.000000000 K1.000000000'. The
                    ' trailing space is trimmed on write.
                    tstringtoWrite = "G" & tMove.ToString & " X" & tx.ToString(PublicFunctions._InvariantCulture) & " Y" & ty.ToString(PublicFunctions._InvariantCulture) & " Z" & tz.ToString(PublicFunctions._InvariantCulture) & " I" & tCommandData.I.ToString("0.000000000", PublicFunctions._InvariantCulture) & " J" & tCommandData.J.ToString("0.000000000", PublicFunctions._InvariantCulture) & " K" & tCommandData.K.ToString("0.000000000", PublicFunctions._InvariantCulture) & " " & tTempfeedrate
                    tMove = 1
                Case APTCommand.CommandCode._LOADTL
                    tstringtoWrite = "M6 T" & tCommandData.Tool
                Case APTCommand.CommandCode._MOVETO
                    ' MOVETO is echoed in parentheses as a comment, the same as Unknown lines
                    ' below.
                    tstringtoWrite = "(" & tCommandData.APTString & ")"
                Case APTCommand.CommandCode._RAPID
                    ' Only changes state; the empty string means no output line for this command.
                    tMove = 0
                Case APTCommand.CommandCode._SPINDL
                    ' M3 is always appended, whatever other words the SPINDL line carried.
                    tstringtoWrite = "S" & tCommandData.SpindleSpeed.ToString(PublicFunctions._InvariantCulture) & " M3"
                Case Else
                    tstringtoWrite = "(" & tCommandData.APTString & ")"
            End Select

            ' Commands that produce no text, namely FEDRAT and RAPID, write no line; text is
            ' trimmed before it is written.
            If tstringtoWrite.Trim <> "" Then
                tFileOut.WriteLine(tstringtoWrite.Trim)
            End If
        Next

        tFileOut.Close()

        Return True

    End Function

    ''' <summary>
    ''' Converts only when the file unit and the PowerMILL project unit differ, using MmToInch or
    ''' InchToMm. Matching units, or any other unit value, return Value unchanged.
    ''' </summary>
    Private Shared Function ParstUnits(ByVal Value As Double) As Double
        Select Case APTFileUnit
            Case RobotSimulationLibrary.Enumerators.Units.Metric
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
                    Return MmToInch(Value)
                End If
            Case RobotSimulationLibrary.Enumerators.Units.Imperial
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Metric Then
                    Return InchToMm(Value)
                End If
        End Select

        Return Value
    End Function
End Class
