''' <summary>
''' Track bar hosted in a tool strip (the teach-and-learn replay speed).
''' </summary>
Friend Class ToolStripTrackBar
    Inherits ToolStripControlHost

    ''' <summary>
    ''' Hosts a new TrackBar as this item's control. AutoSize is turned off so the track bar does
    ''' not fix its own height and can take the size the tool strip item gives it.
    ''' </summary>
    Public Sub New()
        MyBase.New(New TrackBar())
        TrackBar.AutoSize = False
    End Sub

    ''' <summary>
    ''' Casts the hosted control back to its type; it is the TrackBar created in the constructor, so
    ''' the cast holds.
    ''' </summary>
    Public ReadOnly Property TrackBar() As TrackBar
        Get
            Return DirectCast(Me.Control, TrackBar)
        End Get
    End Property

    ''' <summary>
    ''' Each property forwards straight to the hosted track bar. Setting Value outside
    ''' Minimum..Maximum throws ArgumentOutOfRangeException, so set the range before the value.
    ''' </summary>
    Public Property Value() As Integer
        Get
            Return TrackBar.Value
        End Get
        Set(ByVal value As Integer)
            TrackBar.Value = value
        End Set
    End Property

    Public Property Minimum() As Integer
        Get
            Return TrackBar.Minimum
        End Get
        Set(ByVal value As Integer)
            TrackBar.Minimum = value
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Return TrackBar.Maximum
        End Get
        Set(ByVal value As Integer)
            TrackBar.Maximum = value
        End Set
    End Property

    Public Property TickFrequency() As Integer
        Get
            Return TrackBar.TickFrequency
        End Get
        Set(ByVal value As Integer)
            TrackBar.TickFrequency = value
        End Set
    End Property

    Public Property TickStyle() As TickStyle
        Get
            Return TrackBar.TickStyle
        End Get
        Set(ByVal value As TickStyle)
            TrackBar.TickStyle = value
        End Set
    End Property

End Class
