' Immutable event data for the start of an analysis, holding only a name fixed at construction.
Namespace EventsObjects
Class AnalysisStarted
    Inherits EventArgs

    Dim oName As String

    Public Sub New(ByVal Name As String)
        oName = Name
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return oName
        End Get
    End Property
End Class
End Namespace
