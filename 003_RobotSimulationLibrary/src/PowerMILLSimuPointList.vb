''' <summary>
''' The points of one simulated toolpath (a .robsim file), with the toolpath-level values the
''' post-processor prints: spindle speed, tool, end time and one feedrate per kind of move. Each of
''' these is read from the points unless it has been set (split toolpaths copy them from the whole).
''' </summary>
Public Class PowerMILLSimuPointList

    ''' <summary>
    ''' The list every getter below reads; each derived value is computed afresh from it on every
    ''' call unless an override has been set, so later edits to Points show up in them.
    ''' </summary>
    Public Property Points As New List(Of PowerMILLSimuPoint)

    Public ReadOnly Property Count As Integer
        Get
            Return Points.Count
        End Get
    End Property

    ''' <summary>
    ''' Reads index 0, so it needs at least one point; SpindleSpeed and Tool check Count before
    ''' calling it.
    ''' </summary>
    Public ReadOnly Property FirstPoint As PowerMILLSimuPoint
        Get
            Return Points(0)
        End Get
    End Property

    ''' <summary>
    ''' Reads index Count - 1, so like FirstPoint it needs at least one point, which MaxTime checks
    ''' first. With a single point it returns the same object as FirstPoint.
    ''' </summary>
    Public ReadOnly Property LastPoint As PowerMILLSimuPoint
        Get
            Return Points(Points.Count - 1)
        End Get
    End Property

#Region "Toolpath values"
    ''' <summary>
    ''' Nothing means "derive from the points". Once a setter stores a value, that value is returned
    ''' from then on, and nothing in this class resets it to Nothing.
    ''' </summary>
    Private oMaxTime As Double? = Nothing
    Private oSpindleSpeed As Double? = Nothing
    Private oTool As Integer? = Nothing
    ''' <summary>
    ''' Each feedrate override is separate. Setting Feedrate_Plunge, for example, leaves
    ''' Feedrate_RampLeadIn still derived from the points.
    ''' </summary>
    Private oFeedrateCut, oFeedratePlunge, oFeedrateRapid, oFeedrateLeadIn, oFeedrateLeadOut, oFeedrateRampLeadIn As Double?

    ''' <summary>Time of the last point (the toolpath's duration in seconds); 0 for no point.</summary>
    Public Property MaxTime As Double
        Get
            If oMaxTime.HasValue Then Return oMaxTime.Value
            If Points.Count = 0 Then Return 0
            ' Only the last point is read. The result is the duration only when the points are
            ' stored in time order.
            Return LastPoint.Time
        End Get
        Set(ByVal value As Double)
            oMaxTime = value
        End Set
    End Property

    Public Property SpindleSpeed As Double
        Get
            If oSpindleSpeed.HasValue Then Return oSpindleSpeed.Value
            If Points.Count = 0 Then Return 0
            ' Only the first point is read. A spindle speed change later in the toolpath does not
            ' change this value.
            Return FirstPoint.SpindleSpeed
        End Get
        Set(ByVal value As Double)
            oSpindleSpeed = value
        End Set
    End Property

    Public Property Tool As Integer
        Get
            If oTool.HasValue Then Return oTool.Value
            If Points.Count = 0 Then Return 0
            Return FirstPoint.Tool
        End Get
        Set(ByVal value As Integer)
            oTool = value
        End Set
    End Property

    ''' <summary>Feedrate of the first point that matches; 0 when none does.</summary>
    Private Function GetFeedrate(ByVal Match As Func(Of PowerMILLSimuPoint, Boolean)) As Double
        ' Scans in list order and stops at the first match. For example, points Rapid(5000),
        ' Feed(1200), Feed(800) give Feedrate_Cut = 1200.
        For Each oPoint As PowerMILLSimuPoint In Points
            If Match(oPoint) Then Return oPoint.Feedrate
        Next
        Return 0
    End Function

    Public Property Feedrate_Cut As Double
        Get
            If oFeedrateCut.HasValue Then Return oFeedrateCut.Value
            Return GetFeedrate(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move)
        End Get
        Set(ByVal value As Double)
            oFeedrateCut = value
        End Set
    End Property

    Public Property Feedrate_Plunge As Double
        Get
            If oFeedratePlunge.HasValue Then Return oFeedratePlunge.Value
            Return GetFeedrate(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move)
        End Get
        Set(ByVal value As Double)
            oFeedratePlunge = value
        End Set
    End Property

    Public Property Feedrate_Rapid As Double
        Get
            If oFeedrateRapid.HasValue Then Return oFeedrateRapid.Value
            ' Both rapid kinds count, so whichever of Rapid_Move or Rapid_Feed_Move comes first
            ' supplies the value.
            Return GetFeedrate(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Move OrElse p.MoveType = PowerMILLSimuPoint.enumMoveType.Rapid_Feed_Move)
        End Get
        Set(ByVal value As Double)
            oFeedrateRapid = value
        End Set
    End Property

    Public Property Feedrate_LeadIn As Double
        Get
            If oFeedrateLeadIn.HasValue Then Return oFeedrateLeadIn.Value
            Return GetFeedrate(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_IN_Move)
        End Get
        Set(ByVal value As Double)
            oFeedrateLeadIn = value
        End Set
    End Property

    Public Property Feedrate_LeadOut As Double
        Get
            If oFeedrateLeadOut.HasValue Then Return oFeedrateLeadOut.Value
            Return GetFeedrate(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Lead_OUT_Move)
        End Get
        Set(ByVal value As Double)
            oFeedrateLeadOut = value
        End Set
    End Property

    ''' <summary>Feedrate of a plunge that belongs to a lead (ramp lead-in).</summary>
    Public Property Feedrate_RampLeadIn As Double
        Get
            If oFeedrateRampLeadIn.HasValue Then Return oFeedrateRampLeadIn.Value
            ' A plunge that belongs to a lead matches this filter and Feedrate_Plunge's. When that
            ' plunge is the first plunge, both properties return the same number.
            Return GetFeedrate(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Plunge_Move AndAlso p.CompType = PowerMILLSimuPoint.enumCompType.McTP_LeadComp)
        End Get
        Set(ByVal value As Double)
            oFeedrateRampLeadIn = value
        End Set
    End Property

    ''' <summary>True when the cutting moves do not all share one feedrate.</summary>
    Public ReadOnly Property IsMultipleFeedrateCut As Boolean
        Get
            ' Compares exact Double values through Distinct. Cut feeds 1000, 1000, 1500 give two
            ' distinct values and True; no cutting move gives False. An overridden Feedrate_Cut
            ' plays no part.
            Return Points.Where(Function(p) p.MoveType = PowerMILLSimuPoint.enumMoveType.Feed_Move).Select(Function(p) p.Feedrate).Distinct().Count() > 1
        End Get
    End Property

    ''' <summary>True when the simulation file carried a collision state for at least one point.</summary>
    Public ReadOnly Property IsCollisionChecked As Boolean
        Get
            ' False for an empty list, and also when every point is NOT_CHECKED.
            Return Points.Any(Function(p) p.CollisionState <> Enumerators.CollisionState.NOT_CHECKED)
        End Get
    End Property
#End Region

#Region "Joint ranges"
    ''' <summary>Smallest and largest value of each joint over the points.</summary>
    Public Structure structPointRange
        Public A1Min, A1Max, A2Min, A2Max, A3Min, A3Max, A4Min, A4Max, A5Min, A5Max, A6Min, A6Max As Double
        Public E1Min, E1Max, E2Min, E2Max, E3Min, E3Max, E4Min, E4Max, E5Min, E5Max, E6Min, E6Max As Double
        Public E7Min, E7Max, E8Min, E8Max, E9Min, E9Max, E10Min, E10Max, E11Min, E11Max, E12Min, E12Max As Double
    End Structure

    Public Function GetPointsRange() As structPointRange
        ' Both arrays run from 0 to _TotalNumberOfAxis and are indexed by joint number from 1, so
        ' slot 0 stays 0.
        Dim dMin(GlobalVariables._TotalNumberOfAxis), dMax(GlobalVariables._TotalNumberOfAxis) As Double
        For iJoint As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim oJoint As Enumerators.Joint = CType(iJoint, Enumerators.Joint)
            ' With no points, every minimum and maximum stays 0. This avoids Min and Max on an
            ' empty sequence, which throw.
            If Points.Count > 0 Then
                dMin(iJoint) = Points.Min(Function(p) p.Axis(oJoint))
                dMax(iJoint) = Points.Max(Function(p) p.Axis(oJoint))
            End If
        Next
        ' Joints 1–6 fill A1–A6 and joints 7–18 fill E1–E12, so the arrays must reach index 18.
        ' For example, joint 7 spanning -500 to 1200 gives E1Min = -500 and E1Max = 1200.
        Return New structPointRange With {
            .A1Min = dMin(1), .A1Max = dMax(1), .A2Min = dMin(2), .A2Max = dMax(2), .A3Min = dMin(3), .A3Max = dMax(3),
            .A4Min = dMin(4), .A4Max = dMax(4), .A5Min = dMin(5), .A5Max = dMax(5), .A6Min = dMin(6), .A6Max = dMax(6),
            .E1Min = dMin(7), .E1Max = dMax(7), .E2Min = dMin(8), .E2Max = dMax(8), .E3Min = dMin(9), .E3Max = dMax(9),
            .E4Min = dMin(10), .E4Max = dMax(10), .E5Min = dMin(11), .E5Max = dMax(11), .E6Min = dMin(12), .E6Max = dMax(12),
            .E7Min = dMin(13), .E7Max = dMax(13), .E8Min = dMin(14), .E8Max = dMax(14), .E9Min = dMin(15), .E9Max = dMax(15),
            .E10Min = dMin(16), .E10Max = dMax(16), .E11Min = dMin(17), .E11Max = dMax(17), .E12Min = dMin(18), .E12Max = dMax(18)}
    End Function
#End Region

End Class
