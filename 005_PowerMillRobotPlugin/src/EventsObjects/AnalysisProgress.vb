' Immutable event data for analysis progress, holding a name and a percentage set once in the
' constructor. The percentage is passed on unchecked, so values above 100 can reach the handlers.
Namespace EventsObjects
Class AnalysisProgress
    Inherits EventArgs

    Dim oPercentage As Integer
    Dim oName As String

    Public Sub New(ByVal Name As String, ByVal Percentage As Integer)
        oPercentage = Percentage
        oName = Name
    End Sub

    Public ReadOnly Property Percentage() As Int32
        Get
            Return oPercentage
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return oName
        End Get
    End Property
End Class
End Namespace
