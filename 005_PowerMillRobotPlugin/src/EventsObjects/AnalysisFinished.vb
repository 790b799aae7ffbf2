' Immutable event data for the end of an analysis. It holds a name and a message, both fixed in
' the constructor and exposed read-only.
Namespace EventsObjects
Class AnalysisFinished
    Inherits EventArgs

    Dim oName As String
    Dim oMessage As String

    Public Sub New(ByVal Name As String, ByVal Message As String)
        oName = Name
        oMessage = Message
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return oName
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Return oMessage
        End Get
    End Property
End Class
End Namespace
