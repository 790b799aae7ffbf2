''' <summary>
''' Holds no state or behavior; its only member is an empty constructor.
''' </summary>
Friend Class EventID

    Public Sub New()
    End Sub
End Class
