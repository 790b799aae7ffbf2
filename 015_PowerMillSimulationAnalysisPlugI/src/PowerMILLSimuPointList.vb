''' <summary>
''' Keeps an ordered list of simulation points and derives summary values from it: the last point's
''' time, whether timing data exists, whether any feed move exists, and the first feedrate found for
''' each move category. MaxTime is cached and reset only when Points is assigned a new list. The
''' parameter-name set is also cached. It is built when it is empty or when ReloadList is True, and
''' a reload adds to the set without clearing it.
''' </summary>
Public Class PowerMILLSimuPointList

#Region "Properties"
    Private oPoints As New List(Of PowerMILLSimuPoint)
    ''' <summary>
    ''' -1 marks the cached max time as not yet computed, so a real value of -1 would be read again
    ''' on every access.
    ''' </summary>
    Private oMaxTime As Double = -1
    Public Property Points As List(Of PowerMILLSimuPoint)
        Set(value As List(Of PowerMILLSimuPoint))
            oPoints = value
            oMaxTime = -1
        End Set
        Get
            Return oPoints
        End Get
    End Property

    Public ReadOnly Property MaxTime As Double
        Get
            If oMaxTime = -1 Then
                ' Uses the last point's Time, which makes the list order define the maximum; an
                ' empty list throws here.
                oMaxTime = oPoints(oPoints.Count - 1).Time
            End If
            Return oMaxTime
        End Get
    End Property

    Public ReadOnly Property IsTimeBasedCompatible As Boolean
        Get
            ' A maximum of zero means no timing, for example when every point has Time 0.
            If MaxTime = 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property IsMoveTypeCompatible As Boolean
        Get
            For Each oPoint In Points
                If oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then Return True
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property Feedrate_Cut As Double
        Get
            ' If there is no feed move at all, the cut, plunge and rapid lookups all return 0.
            If IsMoveTypeCompatible Then
                For Each oPoint In Points
                    If oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Then
                        Return oPoint.Feedrate
                    End If
                Next
                Return 0
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Feedrate_Plunge As Double
        Get
            If IsMoveTypeCompatible Then
                For Each oPoint As PowerMILLSimuPoint In Points
                    If oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move Then
                        Return oPoint.Feedrate
                    End If
                Next
                Return 0
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Feedrate_Rapid As Double
        Get
            If IsMoveTypeCompatible Then
                For Each oPoint As PowerMILLSimuPoint In Points
                    ' A rapid move is any move that is neither feed nor plunge, and the first such
                    ' point's feedrate is returned.
                    If Not (oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move Or
                            oPoint.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move) Then
                        Return oPoint.Feedrate
                    End If
                Next
                Return 0
            Else
                Return 0
            End If
        End Get
    End Property


    Private oPointParametersNameHashSet As New HashSet(Of String)
    Public ReadOnly Property PointParametersNameHashSet(Optional ReloadList As Boolean = False, Optional IncludeStandard As Boolean = False) As HashSet(Of String)
        Get
            ' The three standard names are added only inside the loop, so nothing is added when
            ' Points is empty. IncludeStandard is ignored when the cached set is returned.
            If oPointParametersNameHashSet.Count = 0 OrElse ReloadList Then
                For Each oPoint As PowerMILLSimuPoint In Points
                    If IncludeStandard Then
                        oPointParametersNameHashSet.Add("TIME")
                        oPointParametersNameHashSet.Add("MOVETYPE")
                        oPointParametersNameHashSet.Add("FEED")
                    End If
                    For Each oPointParameter As PowerMILLSimuPoint.PointParameter In oPoint.PointParameters
                        oPointParametersNameHashSet.Add(oPointParameter.Name)
                    Next
                Next
                Return oPointParametersNameHashSet
            Else
                Return oPointParametersNameHashSet
            End If
        End Get
    End Property
#End Region 'Properties

End Class
