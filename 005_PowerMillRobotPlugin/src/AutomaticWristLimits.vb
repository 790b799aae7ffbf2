''' <summary>
''' Holds a single on/off flag for automatic wrist limits; it starts off and is read and set through
''' Enabled.
''' </summary>
Friend Class AutomaticWristLimits

    Private oEnabled As Boolean = False


    Public Sub New()
        Enabled = False
    End Sub

    Public Property Enabled() As Boolean
        Get
            Return oEnabled
        End Get
        Set(ByVal value As Boolean)
            oEnabled = value
        End Set
    End Property

End Class
