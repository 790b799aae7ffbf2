Imports System.Globalization

''' <summary>
''' Text box of the forms' numeric fields. IsNumericalOnly limits the keys to a number or an
''' expression, AllowSpace lets the space key through, and EvaluateExpression has the host evaluate
''' the typed expression (ForceEvaluate, Enter or leaving the box) and puts the result in its place.
''' Value reads the text as a number, with either decimal separator.
''' </summary>
Friend Class TextBoxEx
    Inherits TextBox

    Private oIsNumericalOnly As Boolean = False
    Private oAllowSpace As Boolean = True
    Private oEvaluateExpression As Boolean = False

    Public Property IsNumericalOnly() As Boolean
        Get
            Return oIsNumericalOnly
        End Get
        Set(ByVal value As Boolean)
            oIsNumericalOnly = value
        End Set
    End Property

    Public Property AllowSpace() As Boolean
        Get
            Return oAllowSpace
        End Get
        Set(ByVal value As Boolean)
            oAllowSpace = value
        End Set
    End Property

    Public Property EvaluateExpression() As Boolean
        Get
            Return oEvaluateExpression
        End Get
        Set(ByVal value As Boolean)
            oEvaluateExpression = value
        End Set
    End Property

    ''' <summary>
    ''' The text as a number; 0 when it is no number.
    ''' </summary>
    Public ReadOnly Property Value() As Double
        Get
            Dim Result As Double = 0
            Double.TryParse(Me.Text.Trim.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, Result)
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Replaces an expression by its value, evaluated by the host. A plain number, an empty box or
    ''' an expression the host cannot evaluate stays as typed.
    ''' </summary>
    Public Sub ForceEvaluate()
        If Not oEvaluateExpression Then Exit Sub
        Dim Expression As String = Me.Text.Trim
        Dim Number As Double
        If Expression = "" OrElse Double.TryParse(Expression.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, Number) Then Exit Sub
        If GlobalVariables.Pmill Is Nothing Then Exit Sub
        Dim Result As String = GlobalVariables.Pmill.Evaluate(Expression.Replace(",", "."))
        If Result IsNot Nothing AndAlso Double.TryParse(Result.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, Number) Then
            Me.Text = Number.ToString(CultureInfo.InvariantCulture)
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = " "c Then
            If Not oAllowSpace Then e.Handled = True
        ElseIf oIsNumericalOnly AndAlso Not Char.IsControl(e.KeyChar) Then
            ' Digits, separators and signs; an expression to evaluate may also use operators,
            ' brackets and letters (functions, parameters).
            If oEvaluateExpression Then
                If Not (Char.IsLetterOrDigit(e.KeyChar) OrElse "+-*/^().,_[]'".IndexOf(e.KeyChar) >= 0) Then e.Handled = True
            Else
                If Not (Char.IsDigit(e.KeyChar) OrElse "+-.,eE".IndexOf(e.KeyChar) >= 0) Then e.Handled = True
            End If
        End If
        If e.KeyChar = ChrW(Keys.Enter) Then
            ForceEvaluate()
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ForceEvaluate()
        MyBase.OnLeave(e)
    End Sub

End Class
