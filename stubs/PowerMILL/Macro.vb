' Stand-in for the host CAM system's macro expressions and user parameters (not the real host):
' EDIT PAR CREATE INT|REAL|STRING 'name' makes a user parameter of the in-memory project,
' $name = expr sets it, and PRINT PAR / GetParameterValue(Terse) answer it. Expressions: numbers,
' 'strings' or "strings", + - * / (+ also joins two strings), parentheses and parameter
' references ($name or name).
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.PowerMILL

Partial Public Class Project

    ''' <summary>User parameters by name (case sensitive): Integer (INT), Double (REAL) or String.</summary>
    Public ReadOnly Property UserParameters As New Dictionary(Of String, Object)(StringComparer.Ordinal)

    ''' <summary>Creates a user parameter with its type's empty value; one that exists is kept.
    ''' False for a type the stand-in doesn't know.</summary>
    Public Function CreateUserParameter(ByVal ParameterType As String, ByVal Name As String) As Boolean
        Dim v As Object
        Select Case ParameterType.ToUpperInvariant()
            Case "INT" : v = 0
            Case "REAL" : v = 0.0
            Case "STRING" : v = ""
            Case Else : Return False
        End Select
        If Not UserParameters.ContainsKey(Name) Then UserParameters(Name) = v
        Return True
    End Function

    ''' <summary>$name = expr: False when the parameter doesn't exist, the expression fails or its
    ''' value doesn't fit the parameter's type (a REAL given to an INT is cut to its whole part).</summary>
    Public Function AssignUserParameter(ByVal Name As String, ByVal Expression As String) As Boolean
        If Not UserParameters.ContainsKey(Name) Then Return False
        Dim v As Object = EvaluateExpression(Expression)
        If v Is Nothing Then Return False
        Dim current As Object = UserParameters(Name)
        If TypeOf current Is String Then
            If Not TypeOf v Is String Then Return False
            UserParameters(Name) = v
        Else
            If Not TypeOf v Is Double Then Return False
            UserParameters(Name) = If(TypeOf current Is Integer, CObj(CInt(Math.Truncate(CDbl(v)))), v)
        End If
        Return True
    End Function

    ''' <summary>An entity's user parameters (its attributes UserParameters.name) as the host prints
    ''' them: a heading line, then "name: (real|string) value" a line.</summary>
    Public Shared Function UserParameterList(ByVal Entity As Entity) As String
        Dim list As String = "UserParameters"
        For Each a As KeyValuePair(Of String, String) In Entity.Attributes.Where(Function(p) p.Key.StartsWith("UserParameters.", StringComparison.OrdinalIgnoreCase))
            list &= vbCrLf & a.Key.Substring(15) & ": (" & If(Double.TryParse(a.Value, NumberStyles.Float, CultureInfo.InvariantCulture, Nothing), "real", "string") & ") " & a.Value
        Next
        Return list
    End Function

    ''' <summary>A value of EvaluateExpression as the host prints it: numbers in invariant culture.</summary>
    Public Shared Function FormatValue(ByVal Value As Object) As String
        If TypeOf Value Is Double Then Return CDbl(Value).ToString("R", CultureInfo.InvariantCulture)
        Return CStr(Value)
    End Function

    ''' <summary>The value of an expression (Double or String); Nothing when it can't be read, names an
    ''' unknown parameter, mixes a string and a number or divides by zero.</summary>
    Public Function EvaluateExpression(ByVal Expression As String) As Object
        Dim tokens As New List(Of String)
        For Each m As Match In Regex.Matches(Expression, "\s*('[^']*'|""[^""]*""|\$?[A-Za-z_]\w*|\d+(?:\.\d*)?|\.\d+|\S)")
            tokens.Add(m.Groups(1).Value)
        Next
        Dim position As Integer = 0
        Dim v As Object = ParseSum(tokens, position)
        If position <> tokens.Count Then Return Nothing
        Return v
    End Function

    Private Function ParseSum(ByVal Tokens As List(Of String), ByRef Position As Integer) As Object
        Dim v As Object = ParseProduct(Tokens, Position)
        While v IsNot Nothing AndAlso Position < Tokens.Count AndAlso (Tokens(Position) = "+" OrElse Tokens(Position) = "-")
            Dim op As String = Tokens(Position)
            Position += 1
            Dim r As Object = ParseProduct(Tokens, Position)
            If r Is Nothing Then Return Nothing
            If op = "+" AndAlso TypeOf v Is String AndAlso TypeOf r Is String Then
                v = CStr(v) & CStr(r)
            ElseIf TypeOf v Is Double AndAlso TypeOf r Is Double Then
                v = If(op = "+", CDbl(v) + CDbl(r), CDbl(v) - CDbl(r))
            Else
                Return Nothing
            End If
        End While
        Return v
    End Function

    Private Function ParseProduct(ByVal Tokens As List(Of String), ByRef Position As Integer) As Object
        Dim v As Object = ParseFactor(Tokens, Position)
        While v IsNot Nothing AndAlso Position < Tokens.Count AndAlso (Tokens(Position) = "*" OrElse Tokens(Position) = "/")
            Dim op As String = Tokens(Position)
            Position += 1
            Dim r As Object = ParseFactor(Tokens, Position)
            If Not TypeOf v Is Double OrElse Not TypeOf r Is Double Then Return Nothing
            If op = "/" AndAlso CDbl(r) = 0 Then Return Nothing
            v = If(op = "*", CDbl(v) * CDbl(r), CDbl(v) / CDbl(r))
        End While
        Return v
    End Function

    Private Function ParseFactor(ByVal Tokens As List(Of String), ByRef Position As Integer) As Object
        If Position >= Tokens.Count Then Return Nothing
        Dim t As String = Tokens(Position)
        Position += 1
        If t = "-" OrElse t = "+" Then
            Dim v As Object = ParseFactor(Tokens, Position)
            If Not TypeOf v Is Double Then Return Nothing
            Return If(t = "-", -CDbl(v), v)
        End If
        If t = "(" Then
            Dim v As Object = ParseSum(Tokens, Position)
            If Position >= Tokens.Count OrElse Tokens(Position) <> ")" Then Return Nothing
            Position += 1
            Return v
        End If
        If t.Length >= 2 AndAlso (t.StartsWith("'") OrElse t.StartsWith("""")) Then Return t.Substring(1, t.Length - 2)
        If Char.IsDigit(t(0)) OrElse t(0) = "."c Then Return Double.Parse(t, CultureInfo.InvariantCulture)
        Dim p As Object = Nothing
        If (Char.IsLetter(t(0)) OrElse t(0) = "_"c OrElse t(0) = "$"c) AndAlso UserParameters.TryGetValue(t.TrimStart("$"c), p) Then
            Return If(TypeOf p Is Integer, CDbl(CInt(p)), p)
        End If
        Return Nothing
    End Function

End Class

End Namespace
