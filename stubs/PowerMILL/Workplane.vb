' Stand-in for the host CAM system's workplane commands (not the real host), the ones the robot
' plug-in (005) sends to create a workplane (PowerMILLFun.CreateWorkplane, used by part
' positioning): CREATE WORKPLANE 'name' (the generic CREATE of PluginServices.vb, which gives the new
' workplane the frame of the active one, the world's when none is active),
' MODE NOGUI WORKPLANE_EDIT START 'name', MODE POSITION WORKSPACE RELATIVE,
' MODE NOGUI COORDINPUT COORDINATES x y z (relative: the origin moves along the workplane's own
' axes; else it is put at x y z of the world), MODE NOGUI WORKPLANE_EDIT TWIST X|Y|Z then
' TWIST 'degrees' (about that axis of the edited workplane, right hand), and
' MODE NOGUI WORKPLANE_EDIT FINISH ACCEPT, which gives the workplane its new Origin.X ... ZAxis.Z
' attributes, answered by entity('workplane';'name').Origin.X and the like.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.PowerMILL

Partial Public Class PluginServices

    Private Shared ReadOnly FrameNames As String() = {"Origin", "XAxis", "YAxis", "ZAxis"}

    Private oEditedWorkplane As Entity
    Private oEditedFrame As Double()()
    Private oTwistAxis As Integer = 2
    Private oRelativePosition As Boolean

    ''' <summary>A workplane's origin and axes as the project answers them (the world's where it has none).</summary>
    Private Function WorkplaneFrame(ByVal Workplane As Entity) As Double()()
        Dim frame As Double()() = {New Double() {0, 0, 0}, New Double() {1, 0, 0}, New Double() {0, 1, 0}, New Double() {0, 0, 1}}
        If Workplane Is Nothing Then Return frame
        For i As Integer = 0 To 3
            For j As Integer = 0 To 2
                Dim v As String = oProject.Evaluate("entity('workplane';'" & Workplane.Name & "')." & FrameNames(i) & "." & "XYZ".Substring(j, 1))
                If v IsNot Nothing Then frame(i)(j) = Double.Parse(v, CultureInfo.InvariantCulture)
            Next
        Next
        Return frame
    End Function

    Private Shared Sub SetWorkplaneFrame(ByVal Workplane As Entity, ByVal Frame As Double()())
        For i As Integer = 0 To 3
            For j As Integer = 0 To 2
                Workplane.Attributes(FrameNames(i) & "." & "XYZ".Substring(j, 1)) = Frame(i)(j).ToString("R", CultureInfo.InvariantCulture)
            Next
        Next
    End Sub

    ''' <summary>Runs a workplane edit command; False for any other line.</summary>
    Private Function ExecuteWorkplaneLine(ByVal Line As String) As Boolean
        Dim m As Match = Regex.Match(Line, "^MODE\s+NOGUI\s+WORKPLANE_EDIT\s+START\s+" & ArgumentPattern & "\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            oEditedWorkplane = oProject.Workplanes(CObj(Project.Unquote(m.Groups(1).Value)))
            If oEditedWorkplane Is Nothing Then Log("no workplane " & m.Groups(1).Value)
            oEditedFrame = WorkplaneFrame(oEditedWorkplane)
            oRelativePosition = False
            Return True
        End If

        If Regex.IsMatch(Line, "^MODE\s+POSITION\s+WORKSPACE\s+RELATIVE\s*$", RegexOptions.IgnoreCase) Then
            oRelativePosition = True
            Return True
        End If

        m = Regex.Match(Line, "^MODE\s+NOGUI\s+COORDINPUT\s+COORDINATES\s+(\S+)\s+(\S+)\s+(\S+)\s*$", RegexOptions.IgnoreCase)
        If m.Success AndAlso oEditedWorkplane IsNot Nothing Then
            Dim d As Double() = {0, 0, 0}
            For j As Integer = 0 To 2
                d(j) = Double.Parse(m.Groups(j + 1).Value, CultureInfo.InvariantCulture)
            Next
            For j As Integer = 0 To 2
                If oRelativePosition Then
                    oEditedFrame(0)(j) += d(0) * oEditedFrame(1)(j) + d(1) * oEditedFrame(2)(j) + d(2) * oEditedFrame(3)(j)
                Else
                    oEditedFrame(0)(j) = d(j)
                End If
            Next
            Return True
        End If

        m = Regex.Match(Line, "^MODE\s+NOGUI\s+WORKPLANE_EDIT\s+TWIST\s+(?:([XYZ])|'([^']*)')\s*$", RegexOptions.IgnoreCase)
        If m.Success AndAlso oEditedWorkplane IsNot Nothing Then
            If m.Groups(1).Success Then
                oTwistAxis = "XYZ".IndexOf(m.Groups(1).Value.ToUpperInvariant())
                Return True
            End If
            ' The two other axes turn about the chosen one: a' = a cos + (axis x a) sin.
            Dim angle As Double = Double.Parse(m.Groups(2).Value, CultureInfo.InvariantCulture) * Math.PI / 180.0
            Dim k As Double() = oEditedFrame(oTwistAxis + 1)
            For i As Integer = 1 To 3
                If i = oTwistAxis + 1 Then Continue For
                Dim a As Double() = oEditedFrame(i)
                Dim c As Double() = {k(1) * a(2) - k(2) * a(1), k(2) * a(0) - k(0) * a(2), k(0) * a(1) - k(1) * a(0)}
                oEditedFrame(i) = {a(0) * Math.Cos(angle) + c(0) * Math.Sin(angle), a(1) * Math.Cos(angle) + c(1) * Math.Sin(angle), a(2) * Math.Cos(angle) + c(2) * Math.Sin(angle)}
            Next
            Return True
        End If

        If Regex.IsMatch(Line, "^MODE\s+NOGUI\s+WORKPLANE_EDIT\s+FINISH\s+ACCEPT\s*$", RegexOptions.IgnoreCase) Then
            If oEditedWorkplane IsNot Nothing Then SetWorkplaneFrame(oEditedWorkplane, oEditedFrame)
            oEditedWorkplane = Nothing
            Return True
        End If
        Return False
    End Function

End Class

End Namespace
