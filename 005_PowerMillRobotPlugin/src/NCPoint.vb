' Parses one space-separated NC coordinate line into X, Y and Z values plus a table of name=value
' parameters; the constructor does all the parsing, and the read-only properties expose the
' results.
#Region "NCPoint"

Public Class NCPoint

    Private oX As Double = 0

    Private oY As Double = 0

    Private oZ As Double = 0

    ''' <summary>
    ''' Keys keep their original case, and the Parameters property returns this same dictionary
    ''' object, so callers can change it.
    ''' </summary>
    Private oParameters As New Dictionary(Of String, String)

    Sub New(CoordinateLine As String)

        ExtractCoordinateAndParameters(CoordinateLine)

    End Sub

    ''' <summary>
    ''' Axis letters match case-insensitively, and every copy of the letter is stripped before
    ''' parsing with _nfi, so "x12.5" gives 12.5; an axis that is absent stays 0. A token starting
    ''' with X, Y or Z always takes the axis branch, even if it contains "=". Unparsable numbers
    ''' throw, and a repeated parameter key makes Dictionary.Add throw.
    ''' </summary>
    Private Sub ExtractCoordinateAndParameters(CoordinateLine As String)

        Dim AllItemsInCoordinateLine() As String = Split(CoordinateLine, " ")

        For Each ItemInCoordinateLine In AllItemsInCoordinateLine

            If ItemInCoordinateLine.Trim <> "" Then

                If ItemInCoordinateLine.ToUpper(GlobalVariables._InvariantCulture).StartsWith("X") = True Then

                    oX = Convert.ToDouble(ItemInCoordinateLine.ToUpper(GlobalVariables._InvariantCulture).Replace("X", ""), _nfi)

                ElseIf ItemInCoordinateLine.ToUpper(GlobalVariables._InvariantCulture).StartsWith("Y") = True Then

                    oY = Convert.ToDouble(ItemInCoordinateLine.ToUpper(GlobalVariables._InvariantCulture).Replace("Y", ""), _nfi)

                ElseIf ItemInCoordinateLine.ToUpper(GlobalVariables._InvariantCulture).StartsWith("Z") = True Then

                    oZ = Convert.ToDouble(ItemInCoordinateLine.ToUpper(GlobalVariables._InvariantCulture).Replace("Z", ""), _nfi)

                ElseIf ItemInCoordinateLine.Contains("=") = True Then

                    Dim ParameterLine() As String = Split(ItemInCoordinateLine.Trim, "=", 2)

                    oParameters.Add(ParameterLine(0), ParameterLine(1).Replace(" ", "_"))

                End If

            End If

        Next

    End Sub

    Public ReadOnly Property X As Double
        Get
            Return oX
        End Get
    End Property

    Public ReadOnly Property Y As Double
        Get
            Return oY
        End Get
    End Property

    Public ReadOnly Property Z As Double
        Get
            Return oZ
        End Get
    End Property

    Public ReadOnly Property Parameters As Dictionary(Of String, String)

        Get

            Return oParameters

        End Get

    End Property

End Class
#End Region
