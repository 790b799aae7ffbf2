Imports RobotSimulationLibrary.MathObjects

''' <summary>
''' Vector, matrix and angle tools used by the library and the robot plug-in.
''' A Matrix3x3 holds a frame's axes as its columns: VectorX, VectorY and VectorZ are the X, Y and Z
''' axes expressed in the parent frame. Matrix.GetMatrix3x3FromEulerAngles and GetMatrix3x3FromQuaternion
''' give the transition matrix, the inverse of that frame (its axes as rows), which the callers
''' invert to get the frame; GetEulerAngles reads that form unless MatrixIsInverted (a frame).
''' AxisAngles and GetQuaternionFromMatrix3x3 work on the frame. Euler angles passed in are in
''' degrees; GetEulerAngles returns radians.
''' </summary>
Public Module MathTools

    Private Const Epsilon As Double = 0.000000001

    Public Enum enumAngleUnit
        Radian
        Degree
    End Enum

#Region "Units"
    Public Function InchToMm(ByVal Value As Double) As Double
        Return Value * 25.4
    End Function

    Public Function MmToInch(ByVal Value As Double) As Double
        Return Value / 25.4
    End Function

    ''' <summary>Invariant text of a number, as written in the point lines (dot as decimal separator).</summary>
    Public Function GetValueInString(ByVal Value As Double) As String
        Return Value.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region

#Region "Vectors and points"
    Public Function GetNormOfVector(ByVal oVector As Vector) As Double
        Return Math.Sqrt(oVector.X * oVector.X + oVector.Y * oVector.Y + oVector.Z * oVector.Z)
    End Function

    ''' <summary>Unit vector of the same direction; a zero vector is returned as a zero vector.</summary>
    Public Function NormalizeVector(ByVal oVector As Vector) As Vector
        Dim dNorm As Double = GetNormOfVector(oVector)
        If dNorm = 0 Then Return New Vector(0, 0, 0)
        Return New Vector(oVector.X / dNorm, oVector.Y / dNorm, oVector.Z / dNorm)
    End Function

    Public Function ScalarProduct(ByVal V1 As Vector, ByVal V2 As Vector) As Double
        Return V1.X * V2.X + V1.Y * V2.Y + V1.Z * V2.Z
    End Function

    ''' <summary>The unit vector normal to V1 and V2 (right hand, V1 to V2); parallel vectors give a zero vector.</summary>
    Public Function VectorProduct(ByVal V1 As Vector, ByVal V2 As Vector) As Vector
        Return NormalizeVector(CrossProduct(V1, V2))
    End Function

    ''' <summary>The cross product itself: its length is |V1| |V2| sin of the angle between them.</summary>
    Private Function CrossProduct(ByVal V1 As Vector, ByVal V2 As Vector) As Vector
        Return New Vector(V1.Y * V2.Z - V1.Z * V2.Y, V1.Z * V2.X - V1.X * V2.Z, V1.X * V2.Y - V1.Y * V2.X)
    End Function

    Public Function GetDeterminantInXYplane(ByVal V1 As Vector, ByVal V2 As Vector) As Double
        Return V1.X * V2.Y - V1.Y * V2.X
    End Function

    Public Function GetDeterminantInYZplane(ByVal V1 As Vector, ByVal V2 As Vector) As Double
        Return V1.Y * V2.Z - V1.Z * V2.Y
    End Function

    Public Function GetDeterminantInZXplane(ByVal V1 As Vector, ByVal V2 As Vector) As Double
        Return V1.Z * V2.X - V1.X * V2.Z
    End Function

    ''' <summary>Angle between two vectors in degrees (0 to 180); 0 when one of them is a zero vector.</summary>
    Public Function GetAngleBetweenTwoVectors(ByVal V1 As Vector, ByVal V2 As Vector) As Double
        Dim dNorm As Double = GetNormOfVector(V1) * GetNormOfVector(V2)
        If dNorm = 0 Then Return 0
        Dim dCos As Double = ScalarProduct(V1, V2) / dNorm
        dCos = Math.Max(-1.0, Math.Min(1.0, dCos))
        Return Math.Acos(dCos) * 180.0 / Math.PI
    End Function

    Public Function GetAngleBetweenTwoVectors(ByVal I1 As Double, ByVal J1 As Double, ByVal K1 As Double, ByVal I2 As Double, ByVal J2 As Double, ByVal K2 As Double) As Double
        Return GetAngleBetweenTwoVectors(New Vector(I1, J1, K1), New Vector(I2, J2, K2))
    End Function

    Public Function GetDistanceBetween2Points(ByVal X1 As Double, ByVal Y1 As Double, ByVal Z1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal Z2 As Double) As Double
        Return Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2 + (Z2 - Z1) ^ 2)
    End Function

    Public Function VectorsAreParallel(ByVal V1 As Vector, ByVal V2 As Vector) As Boolean
        Dim dNorm As Double = GetNormOfVector(V1) * GetNormOfVector(V2)
        If dNorm = 0 Then Return False
        Return GetNormOfVector(CrossProduct(V1, V2)) / dNorm < 0.000001
    End Function

    ''' <summary>True when the two lines (origin, vector) are one and the same line.</summary>
    Public Function VectorsAreCollinear(ByVal Origin1 As Point, ByVal Vector1 As Vector, ByVal Origin2 As Point, ByVal Vector2 As Vector) As Boolean
        If Not VectorsAreParallel(Vector1, Vector2) Then Return False
        Dim oBetween As New Vector(Origin1, Origin2)
        If GetNormOfVector(oBetween) < 0.000001 Then Return True
        Return VectorsAreParallel(oBetween, Vector1)
    End Function

    Public Function TranslatePointAlongVector(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal I As Double, ByVal J As Double, ByVal K As Double, ByVal Distance As Double) As Point
        Return TranslatePointAlongVector(New Point(X, Y, Z), New Vector(I, J, K), Distance)
    End Function

    ''' <summary>The point moved Distance along the direction of oVector.</summary>
    Public Function TranslatePointAlongVector(ByVal oPoint As Point, ByVal oVector As Vector, ByVal Distance As Double) As Point
        Dim oUnit As Vector = NormalizeVector(oVector)
        Return New Point(oPoint.X + oUnit.X * Distance, oPoint.Y + oUnit.Y * Distance, oPoint.Z + oUnit.Z * Distance)
    End Function

    ''' <summary>
    ''' Moves a tool point along a linear axis by Distance (the opposite way when ReverseDirection);
    ''' its vectors keep their direction. The objects passed in are changed.
    ''' </summary>
    Public Sub TranslatePointAndVector(ByRef oPoint As Point, ByRef oVectorZ As Vector, ByRef oVectorX As Vector, ByVal oAxisVector As Vector, ByVal Distance As Double, Optional ByVal ReverseDirection As Boolean = False)
        Dim oNew As Point = TranslatePointAlongVector(oPoint, oAxisVector, If(ReverseDirection, -Distance, Distance))
        oPoint.X = oNew.X : oPoint.Y = oNew.Y : oPoint.Z = oNew.Z
    End Sub

    ''' <summary>
    ''' Turns a tool point and its vectors by Angle degrees about the axis line (origin, vector),
    ''' the other way when ReverseDirection. The objects passed in are changed.
    ''' </summary>
    Public Sub RotatePointAndVector(ByRef oPoint As Point, ByRef oVectorZ As Vector, ByRef oVectorX As Vector, ByVal oAxisOrigin As Point, ByVal oAxisVector As Vector, ByVal Angle As Double, Optional ByVal ReverseDirection As Boolean = False)
        Dim oRotation As Matrix3x3 = AxisAngles.GetMatrix3x3FromAxisAngle(New AxisAngle4(If(ReverseDirection, -Angle, Angle) * Math.PI / 180.0, oAxisVector))
        Dim oRelative As New Vector(oPoint.X - oAxisOrigin.X, oPoint.Y - oAxisOrigin.Y, oPoint.Z - oAxisOrigin.Z)
        Dim oTurned As Vector = Matrix.Multiply(oRotation, oRelative)
        oPoint.X = oAxisOrigin.X + oTurned.X : oPoint.Y = oAxisOrigin.Y + oTurned.Y : oPoint.Z = oAxisOrigin.Z + oTurned.Z
        Dim oZ As Vector = Matrix.Multiply(oRotation, oVectorZ)
        oVectorZ.X = oZ.X : oVectorZ.Y = oZ.Y : oVectorZ.Z = oZ.Z
        Dim oX As Vector = Matrix.Multiply(oRotation, oVectorX)
        oVectorX.X = oX.X : oVectorX.Y = oX.Y : oVectorX.Z = oX.Z
    End Sub

    ''' <summary>The vector turned by Angle degrees about the line (oAxisOrigin, oAxisVector), its tip taken as a point.</summary>
    Public Function RotateAroundAxis(ByVal oVector As Vector, ByVal oAxisOrigin As Point, ByVal oAxisVector As Vector, ByVal Angle As Double) As Vector
        Dim oRotation As Matrix3x3 = AxisAngles.GetMatrix3x3FromAxisAngle(New AxisAngle4(Angle * Math.PI / 180.0, oAxisVector))
        Dim oTurned As Vector = Matrix.Multiply(oRotation, New Vector(oVector.X - oAxisOrigin.X, oVector.Y - oAxisOrigin.Y, oVector.Z - oAxisOrigin.Z))
        Return New Vector(oAxisOrigin.X + oTurned.X, oAxisOrigin.Y + oTurned.Y, oAxisOrigin.Z + oTurned.Z)
    End Function

    ''' <summary>The point turned by Angle degrees about the X, Y or Z axis of its frame (through the origin).</summary>
    Public Function RotateAroundAxis(ByVal oPoint As Point, ByVal Axis As Enumerators.XYZ, ByVal Angle As Double) As Point
        Dim oAxisVector As Vector
        Select Case Axis
            Case Enumerators.XYZ.X : oAxisVector = New Vector(1, 0, 0)
            Case Enumerators.XYZ.Y : oAxisVector = New Vector(0, 1, 0)
            Case Else : oAxisVector = New Vector(0, 0, 1)
        End Select
        Dim oTurned As Vector = RotateAroundAxis(New Vector(oPoint.X, oPoint.Y, oPoint.Z), New Point(0, 0, 0), oAxisVector, Angle)
        Return New Point(oTurned.X, oTurned.Y, oTurned.Z)
    End Function

    Public Function GetMiddleOfTwoPoints(ByVal P1 As Point, ByVal P2 As Point) As Point
        Return New Point((P1.X + P2.X) / 2, (P1.Y + P2.Y) / 2, (P1.Z + P2.Z) / 2)
    End Function

    ''' <summary>
    ''' A direction given in the toolpath space of a point (the part, carried by the robot's rotary
    ''' table axes) expressed in machine tool space: turned about each rotary axis of the table by
    ''' the point's value of that axis, the axis nearest the part (E12) first. Linear axes and axes
    ''' of the head leave a direction as it is.
    ''' </summary>
    Public Function TransformVectorFromToolpathSpaceToMachineToolSpace(ByVal oRobot As RobotSimulation, ByVal oPoint As PowerMILLSimuPoint, ByVal oVector As Vector) As Vector
        Dim oResult As New Vector(oVector.X, oVector.Y, oVector.Z)
        For Joint As Enumerators.Joint = Enumerators.Joint.E12 To Enumerators.Joint.E1 Step -1
            Dim oAxis As MachineToolDefinition.MachineAxis = oRobot.Axis(Joint)
            If oAxis.Exists AndAlso oAxis.AxisType = Enumerators.AxisType.Rotary AndAlso oAxis.MachinePart = Enumerators.MachinePart.Table Then
                oResult = RotateAroundAxis(oResult, New Point(0, 0, 0), oAxis.AxisVector, oPoint.Axis(Joint))
            End If
        Next
        Return oResult
    End Function

    ''' <summary>
    ''' Circle through three points. Collinear or coincident points give an invalid ArcInfo.
    ''' </summary>
    Public Function GetArcFromThreePoints(ByVal oStart As Point, ByVal oMid As Point, ByVal oEnd As Point) As ArcInfo
        Dim a As New Vector(oStart, oMid)
        Dim b As New Vector(oStart, oEnd)
        Dim n As Vector = CrossProduct(a, b)
        Dim dN2 As Double = ScalarProduct(n, n)
        If dN2 < 0.0000000001 Then Return New ArcInfo()
        ' Centre = start + ((|a|² b - |b|² a) × n) / (2 |n|²)
        Dim dA2 As Double = ScalarProduct(a, a)
        Dim dB2 As Double = ScalarProduct(b, b)
        Dim t As New Vector(dA2 * b.X - dB2 * a.X, dA2 * b.Y - dB2 * a.Y, dA2 * b.Z - dB2 * a.Z)
        Dim c As Vector = CrossProduct(t, n)
        Dim oCenter As New Point(oStart.X + c.X / (2 * dN2), oStart.Y + c.Y / (2 * dN2), oStart.Z + c.Z / (2 * dN2))
        Dim dRadius As Double = GetDistanceBetween2Points(oStart.X, oStart.Y, oStart.Z, oCenter.X, oCenter.Y, oCenter.Z)
        Return New ArcInfo(oStart, oMid, oEnd, oCenter, dRadius)
    End Function
#End Region

#Region "Coordinate systems"
    Private Function ToWorld(ByVal oPoint As Point, ByVal oFrame As WorkplaneMatrix) As Point
        Dim v As Vector = Matrix.Multiply(oFrame.Matrix3x3, New Vector(oPoint.X, oPoint.Y, oPoint.Z))
        Return New Point(oFrame.Origin.X + v.X, oFrame.Origin.Y + v.Y, oFrame.Origin.Z + v.Z)
    End Function

    ''' <summary>A world point expressed in oFrame, given the inverse of oFrame's axes.</summary>
    Private Function FromWorld(ByVal oPoint As Point, ByVal oFrame As WorkplaneMatrix, ByVal oInvertedAxes As Matrix3x3) As Point
        Dim v As Vector = Matrix.Multiply(oInvertedAxes, New Vector(oPoint.X - oFrame.Origin.X, oPoint.Y - oFrame.Origin.Y, oPoint.Z - oFrame.Origin.Z))
        Return New Point(v.X, v.Y, v.Z)
    End Function

    ''' <summary>A point given in OldCoordinateSystem, expressed in NewCoordinateSystem.</summary>
    Public Function GetPointInNewCoordinateSystem(ByVal oPoint As Point, ByVal NewCoordinateSystem As WorkplaneMatrix, ByVal OldCoordinateSystem As WorkplaneMatrix) As Point
        Return FromWorld(ToWorld(oPoint, OldCoordinateSystem), NewCoordinateSystem, Matrix.GetInvertMatrix(NewCoordinateSystem.Matrix3x3))
    End Function

    ''' <summary>A direction given in OldCoordinateSystem, expressed in NewCoordinateSystem.</summary>
    Public Function GetVectorInNewCoordinateSystem(ByVal oVector As Vector, ByVal NewCoordinateSystem As WorkplaneMatrix, ByVal OldCoordinateSystem As WorkplaneMatrix) As Vector
        Dim oWorld As Vector = Matrix.Multiply(OldCoordinateSystem.Matrix3x3, oVector)
        Return Matrix.Multiply(Matrix.GetInvertMatrix(NewCoordinateSystem.Matrix3x3), oWorld)
    End Function

    ''' <summary>An orientation given in OldCoordinateSystem, expressed in NewCoordinateSystem (each axis turned as GetVectorInNewCoordinateSystem turns a direction).</summary>
    Public Function GetMatrixInNewCoordinateSystem(ByVal oMatrix As Matrix3x3, ByVal NewCoordinateSystem As WorkplaneMatrix, ByVal OldCoordinateSystem As WorkplaneMatrix) As Matrix3x3
        Return Matrix.Multiply(Matrix.GetInvertMatrix(NewCoordinateSystem.Matrix3x3), Matrix.Multiply(OldCoordinateSystem.Matrix3x3, oMatrix))
    End Function

    ''' <summary>A workplane given in OldCoordinateSystem, expressed in NewCoordinateSystem.</summary>
    Public Function GetWorkplaneMatrixInNewCoordinateSystem(ByVal oWorkplane As WorkplaneMatrix, ByVal NewCoordinateSystem As WorkplaneMatrix, ByVal OldCoordinateSystem As WorkplaneMatrix) As WorkplaneMatrix
        Dim oInvertedAxes As Matrix3x3 = Matrix.GetInvertMatrix(NewCoordinateSystem.Matrix3x3)
        Return New WorkplaneMatrix(FromWorld(ToWorld(oWorkplane.Origin, OldCoordinateSystem), NewCoordinateSystem, oInvertedAxes),
                                   Matrix.Multiply(oInvertedAxes, Matrix.Multiply(OldCoordinateSystem.Matrix3x3, oWorkplane.Matrix3x3)))
    End Function

    ''' <summary>The workplane turned by Angle degrees about the line (oOrigin, oVector).</summary>
    Public Function RotateWorkplaneMatrix(ByVal oWorkplane As WorkplaneMatrix, ByVal oOrigin As Point, ByVal oVector As Vector, ByVal Angle As Double) As WorkplaneMatrix
        Dim oPoint As New Point(oWorkplane.Origin.X, oWorkplane.Origin.Y, oWorkplane.Origin.Z)
        Dim oZ As New Vector(oWorkplane.VectorZ.X, oWorkplane.VectorZ.Y, oWorkplane.VectorZ.Z)
        Dim oX As New Vector(oWorkplane.VectorX.X, oWorkplane.VectorX.Y, oWorkplane.VectorX.Z)
        RotatePointAndVector(oPoint, oZ, oX, oOrigin, oVector, Angle, False)
        Return New WorkplaneMatrix(oPoint, New Matrix3x3(oX, VectorProduct(oZ, oX), oZ))
    End Function

    ''' <summary>
    ''' The two points at Offset from the origin along the X and Y axes of the matrix, which with the
    ''' origin define the workplane (3-point frame notation).
    ''' </summary>
    Public Sub GetWorkplaneBy3Points(ByVal oOrigin As Point, ByVal oMatrix As Matrix3x3, ByVal Offset As Double, ByRef oOX As Point, ByRef oOY As Point)
        oOX = TranslatePointAlongVector(oOrigin, oMatrix.VectorX, Offset)
        oOY = TranslatePointAlongVector(oOrigin, oMatrix.VectorY, Offset)
    End Sub

    ''' <summary>
    ''' Plane-line-point alignment: the plane through P1, P2, P3 gives the normal of the workplane
    ''' plane named by PlaneType, the line P4-P5 (projected on that plane) the axis named by LineAxis,
    ''' and P6 projected on the plane the origin.
    ''' </summary>
    Public Function GetWorkplaneMatrixFromPLPAlignment(ByVal P1 As Point, ByVal P2 As Point, ByVal P3 As Point, ByVal PlaneType As Enumerators.Plane, ByVal ReversePlane As Boolean,
                                                       ByVal P4 As Point, ByVal P5 As Point, ByVal LineAxis As Enumerators.XYZ, ByVal ReverseAxis As Boolean, ByVal P6 As Point) As WorkplaneMatrix
        Dim oNormal As Vector = VectorProduct(New Vector(P1, P2), New Vector(P1, P3))
        If GetNormOfVector(oNormal) = 0 Then Throw New Exception("GetWorkplaneMatrixFromPLPAlignment -> the three plane points are aligned")
        If ReversePlane Then oNormal = New Vector(-oNormal.X, -oNormal.Y, -oNormal.Z)
        Dim oLine As New Vector(P4, P5)
        Dim dOnNormal As Double = ScalarProduct(oLine, oNormal)
        oLine = NormalizeVector(New Vector(oLine.X - dOnNormal * oNormal.X, oLine.Y - dOnNormal * oNormal.Y, oLine.Z - dOnNormal * oNormal.Z))
        If GetNormOfVector(oLine) = 0 Then Throw New Exception("GetWorkplaneMatrixFromPLPAlignment -> the line is normal to the plane")
        If ReverseAxis Then oLine = New Vector(-oLine.X, -oLine.Y, -oLine.Z)
        Dim dP6 As Double = ScalarProduct(New Vector(P1, P6), oNormal)
        Dim oOrigin As New Point(P6.X - dP6 * oNormal.X, P6.Y - dP6 * oNormal.Y, P6.Z - dP6 * oNormal.Z)
        Dim oX, oY, oZ As Vector
        Select Case PlaneType
            Case Enumerators.Plane.YZ
                oX = oNormal
                If LineAxis = Enumerators.XYZ.Z Then oZ = oLine : oY = VectorProduct(oZ, oX) Else oY = oLine : oZ = VectorProduct(oX, oY)
            Case Enumerators.Plane.ZX
                oY = oNormal
                If LineAxis = Enumerators.XYZ.X Then oX = oLine : oZ = VectorProduct(oX, oY) Else oZ = oLine : oX = VectorProduct(oY, oZ)
            Case Else
                oZ = oNormal
                If LineAxis = Enumerators.XYZ.Y Then oY = oLine : oX = VectorProduct(oY, oZ) Else oX = oLine : oY = VectorProduct(oZ, oX)
        End Select
        Return New WorkplaneMatrix(oOrigin, New Matrix3x3(oX, oY, oZ))
    End Function
#End Region

#Region "Rotations"
    Private Function Element(ByVal m As Matrix3x3, ByVal Row As Integer, ByVal Col As Integer) As Double
        Dim v As Vector = If(Col = 0, m.VectorX, If(Col = 1, m.VectorY, m.VectorZ))
        Return If(Row = 0, v.X, If(Row = 1, v.Y, v.Z))
    End Function

    Private Function FromRows(ByVal r00 As Double, ByVal r01 As Double, ByVal r02 As Double, ByVal r10 As Double, ByVal r11 As Double, ByVal r12 As Double, ByVal r20 As Double, ByVal r21 As Double, ByVal r22 As Double) As Matrix3x3
        Return New Matrix3x3(New Vector(r00, r10, r20), New Vector(r01, r11, r21), New Vector(r02, r12, r22))
    End Function

    ''' <summary>Rotation matrix to quaternion (Q1 = scalar part, Q2..Q4 = vector part).</summary>
    Public Function GetQuaternionFromMatrix3x3(ByVal m As Matrix3x3) As Quaternion
        Dim r00 As Double = Element(m, 0, 0), r11 As Double = Element(m, 1, 1), r22 As Double = Element(m, 2, 2)
        Dim dTrace As Double = r00 + r11 + r22
        Dim q As New Quaternion
        If dTrace > 0 Then
            Dim s As Double = Math.Sqrt(dTrace + 1.0) * 2
            q.Q1 = 0.25 * s
            q.Q2 = (Element(m, 2, 1) - Element(m, 1, 2)) / s
            q.Q3 = (Element(m, 0, 2) - Element(m, 2, 0)) / s
            q.Q4 = (Element(m, 1, 0) - Element(m, 0, 1)) / s
        ElseIf r00 > r11 AndAlso r00 > r22 Then
            Dim s As Double = Math.Sqrt(1.0 + r00 - r11 - r22) * 2
            q.Q1 = (Element(m, 2, 1) - Element(m, 1, 2)) / s
            q.Q2 = 0.25 * s
            q.Q3 = (Element(m, 0, 1) + Element(m, 1, 0)) / s
            q.Q4 = (Element(m, 0, 2) + Element(m, 2, 0)) / s
        ElseIf r11 > r22 Then
            Dim s As Double = Math.Sqrt(1.0 + r11 - r00 - r22) * 2
            q.Q1 = (Element(m, 0, 2) - Element(m, 2, 0)) / s
            q.Q2 = (Element(m, 0, 1) + Element(m, 1, 0)) / s
            q.Q3 = 0.25 * s
            q.Q4 = (Element(m, 1, 2) + Element(m, 2, 1)) / s
        Else
            Dim s As Double = Math.Sqrt(1.0 + r22 - r00 - r11) * 2
            q.Q1 = (Element(m, 1, 0) - Element(m, 0, 1)) / s
            q.Q2 = (Element(m, 0, 2) + Element(m, 2, 0)) / s
            q.Q3 = (Element(m, 1, 2) + Element(m, 2, 1)) / s
            q.Q4 = 0.25 * s
        End If
        ' One sign of the two equivalent quaternions: scalar part not negative.
        If q.Q1 < 0 Then q = New Quaternion(-q.Q1, -q.Q2, -q.Q3, -q.Q4)
        Return NormalizeQuaternion(q)
    End Function

    Public Function NormalizeQuaternion(ByVal q As Quaternion) As Quaternion
        Dim dNorm As Double = Math.Sqrt(q.Q1 * q.Q1 + q.Q2 * q.Q2 + q.Q3 * q.Q3 + q.Q4 * q.Q4)
        If dNorm = 0 Then Return New Quaternion(1, 0, 0, 0)
        Return New Quaternion(q.Q1 / dNorm, q.Q2 / dNorm, q.Q3 / dNorm, q.Q4 / dNorm)
    End Function

    ''' <summary>
    ''' Euler angles (radians) in the given convention of a transition matrix, as
    ''' Matrix.GetMatrix3x3FromEulerAngles gives it (the frame's axes as rows): the angles it was
    ''' built from. With MatrixIsInverted the matrix is the frame itself (its axes as columns).
    ''' </summary>
    Public Function GetEulerAngles(ByVal Convention As EulerAngles.enumEulerConvention, ByVal oMatrix As Matrix3x3, Optional ByVal MatrixIsInverted As Boolean = False) As EulerAngle
        Dim m As Matrix3x3 = If(MatrixIsInverted, oMatrix, Matrix.GetInvertMatrix(oMatrix))
        Dim a, b, c As Double
        Select Case EulerAngles.GetSequence(Convention)
            Case "XYZ"
                ' R = Rx(a) Ry(b) Rz(c)
                b = Math.Atan2(Element(m, 0, 2), Math.Sqrt(Element(m, 1, 2) ^ 2 + Element(m, 2, 2) ^ 2))
                If Math.Abs(Math.Cos(b)) < Epsilon * 1000 Then
                    a = 0 : c = Math.Atan2(Element(m, 1, 0), Element(m, 1, 1))
                Else
                    a = Math.Atan2(-Element(m, 1, 2), Element(m, 2, 2))
                    c = Math.Atan2(-Element(m, 0, 1), Element(m, 0, 0))
                End If
            Case "ZYZ"
                ' R = Rz(a) Ry(b) Rz(c)
                b = Math.Atan2(Math.Sqrt(Element(m, 0, 2) ^ 2 + Element(m, 1, 2) ^ 2), Element(m, 2, 2))
                If Math.Abs(Math.Sin(b)) < Epsilon * 1000 Then
                    a = 0 : c = Math.Atan2(Element(m, 1, 0), Element(m, 1, 1))
                Else
                    a = Math.Atan2(Element(m, 1, 2), Element(m, 0, 2))
                    c = Math.Atan2(Element(m, 2, 1), -Element(m, 2, 0))
                End If
            Case Else
                ' "ZYX": R = Rz(a) Ry(b) Rx(c)
                b = Math.Atan2(-Element(m, 2, 0), Math.Sqrt(Element(m, 0, 0) ^ 2 + Element(m, 1, 0) ^ 2))
                If Math.Abs(Math.Cos(b)) < Epsilon * 1000 Then
                    a = 0
                    c = If(b > 0, Math.Atan2(Element(m, 0, 1), Element(m, 1, 1)), Math.Atan2(-Element(m, 0, 1), Element(m, 1, 1)))
                Else
                    a = Math.Atan2(Element(m, 1, 0), Element(m, 0, 0))
                    c = Math.Atan2(Element(m, 2, 1), Element(m, 2, 2))
                End If
        End Select
        If EulerAngles.IsReversed(Convention) Then Return New EulerAngle(c, b, a)
        Return New EulerAngle(a, b, c)
    End Function

    ''' <summary>The Euler convention of that name (as listed by [Enum].GetNames); an unknown name throws.</summary>
    Public Function GetEulerConventionfromString(ByVal Name As String) As EulerAngles.enumEulerConvention
        Return CType([Enum].Parse(GetType(EulerAngles.enumEulerConvention), Name), EulerAngles.enumEulerConvention)
    End Function

    Public Class EulerAngles
        ''' <summary>
        ''' ZYX, ZYXr, RayRxRz_ZYX: R1 about Z, then R2 about the new Y, then R3 about the new X (Rz, Ry', Rx'').
        ''' X_Y_Z_EXTRINSIC, sxyz: R1 about the fixed X, R2 about the fixed Y, R3 about the fixed Z
        ''' (the same matrix as Z, Y', X'' with the angles stored the other way round).
        ''' XYZ: R1 about X, then R2 about the new Y, then R3 about the new Z.
        ''' RzRyRz: R1 about Z, then R2 about the new Y, then R3 about the new Z.
        ''' </summary>
        Public Enum enumEulerConvention
            ZYX
            ZYXr
            RayRxRz_ZYX
            X_Y_Z_EXTRINSIC
            sxyz
            XYZ
            RzRyRz
        End Enum

        Friend Shared Function GetSequence(ByVal Convention As enumEulerConvention) As String
            Select Case Convention
                Case enumEulerConvention.XYZ : Return "XYZ"
                Case enumEulerConvention.RzRyRz : Return "ZYZ"
                Case Else : Return "ZYX"
            End Select
        End Function

        Friend Shared Function IsReversed(ByVal Convention As enumEulerConvention) As Boolean
            Return Convention = enumEulerConvention.X_Y_Z_EXTRINSIC OrElse Convention = enumEulerConvention.sxyz
        End Function

        ''' <summary>Matrix of Euler angles (degrees) that carry their own convention.</summary>
        Public Shared Function GetMatrix3x3FromEulerAngles(ByVal oEuler As EulerAngle2) As Matrix3x3
            Return Matrix.GetMatrix3x3FromEulerAngles(oEuler.R1, oEuler.R2, oEuler.R3, oEuler.EulerConvention)
        End Function
    End Class

    Public Class AxisAngles
        ''' <summary>Rotation matrix of an axis and an angle in radians (Rodrigues).</summary>
        Public Shared Function GetMatrix3x3FromAxisAngle(ByVal oAxisAngle As AxisAngle4) As Matrix3x3
            Dim u As Vector = NormalizeVector(oAxisAngle.Vector)
            Dim c As Double = Math.Cos(oAxisAngle.AngleInRadians), s As Double = Math.Sin(oAxisAngle.AngleInRadians), t As Double = 1 - c
            Return FromRows(t * u.X * u.X + c, t * u.X * u.Y - s * u.Z, t * u.X * u.Z + s * u.Y,
                            t * u.X * u.Y + s * u.Z, t * u.Y * u.Y + c, t * u.Y * u.Z - s * u.X,
                            t * u.X * u.Z - s * u.Y, t * u.Y * u.Z + s * u.X, t * u.Z * u.Z + c)
        End Function

        ''' <summary>Rotation matrix of a rotation vector (axis scaled by the angle in radians).</summary>
        Public Shared Function GetMatrix3x3FromAxisAngle(ByVal oAxisAngle As AxisAngle3) As Matrix3x3
            Return GetMatrix3x3FromAxisAngle(oAxisAngle.GetAxisAngle4())
        End Function

        Public Shared Function GetAxisAngle4FromMatrix3x3(ByVal m As Matrix3x3) As AxisAngle4
            Dim q As Quaternion = GetQuaternionFromMatrix3x3(m)
            Dim dSin As Double = Math.Sqrt(q.Q2 * q.Q2 + q.Q3 * q.Q3 + q.Q4 * q.Q4)
            If dSin < Epsilon Then Return New AxisAngle4(0, New Vector(0, 0, 1))
            Return New AxisAngle4(2 * Math.Atan2(dSin, q.Q1), New Vector(q.Q2 / dSin, q.Q3 / dSin, q.Q4 / dSin))
        End Function

        ''' <summary>Rotation vector of a rotation matrix: unit axis times the angle in radians (0 to pi).</summary>
        Public Shared Function GetAxisAngle3FromMatrix3x3(ByVal m As Matrix3x3) As AxisAngle3
            Return GetAxisAngle4FromMatrix3x3(m).GetAxisAngle3()
        End Function
    End Class

    Public Class Matrix
        Friend Shared Function Multiply(ByVal m As Matrix3x3, ByVal v As Vector) As Vector
            Return New Vector(m.VectorX.X * v.X + m.VectorY.X * v.Y + m.VectorZ.X * v.Z,
                              m.VectorX.Y * v.X + m.VectorY.Y * v.Y + m.VectorZ.Y * v.Z,
                              m.VectorX.Z * v.X + m.VectorY.Z * v.Y + m.VectorZ.Z * v.Z)
        End Function

        Friend Shared Function Multiply(ByVal m1 As Matrix3x3, ByVal m2 As Matrix3x3) As Matrix3x3
            Return New Matrix3x3(Multiply(m1, m2.VectorX), Multiply(m1, m2.VectorY), Multiply(m1, m2.VectorZ))
        End Function

        ''' <summary>Inverse of a 3x3 matrix; a singular matrix throws.</summary>
        Public Shared Function GetInvertMatrix(ByVal m As Matrix3x3) As Matrix3x3
            ' The rows of the inverse are the cross products of the columns, divided by the determinant.
            Dim r0 As Vector = CrossProduct(m.VectorY, m.VectorZ)
            Dim r1 As Vector = CrossProduct(m.VectorZ, m.VectorX)
            Dim r2 As Vector = CrossProduct(m.VectorX, m.VectorY)
            Dim dDet As Double = ScalarProduct(m.VectorX, r0)
            If Math.Abs(dDet) < Epsilon Then Throw New Exception("GetInvertMatrix -> the matrix cannot be inverted")
            Return FromRows(r0.X / dDet, r0.Y / dDet, r0.Z / dDet, r1.X / dDet, r1.Y / dDet, r1.Z / dDet, r2.X / dDet, r2.Y / dDet, r2.Z / dDet)
        End Function

        ''' <summary>An orthonormal copy of the matrix (Z kept, X made normal to it).</summary>
        Public Shared Function NormalizeMatrix(ByVal m As Matrix3x3) As Matrix3x3
            Dim oCopy As New Matrix3x3(New Vector(m.VectorX.X, m.VectorX.Y, m.VectorX.Z), New Vector(m.VectorY.X, m.VectorY.Y, m.VectorY.Z), New Vector(m.VectorZ.X, m.VectorZ.Y, m.VectorZ.Z))
            oCopy.Normalize()
            Return oCopy
        End Function

        Private Shared Function Rotation(ByVal Axis As Char, ByVal AngleInDegrees As Double) As Matrix3x3
            Dim c As Double = Math.Cos(AngleInDegrees * Math.PI / 180.0), s As Double = Math.Sin(AngleInDegrees * Math.PI / 180.0)
            Select Case Axis
                Case "X"c : Return FromRows(1, 0, 0, 0, c, -s, 0, s, c)
                Case "Y"c : Return FromRows(c, 0, s, 0, 1, 0, -s, 0, c)
                Case Else : Return FromRows(c, -s, 0, s, c, 0, 0, 0, 1)
            End Select
        End Function

        ''' <summary>Transition matrix of three Euler angles in degrees in the given convention: the inverse of the turned frame.</summary>
        Public Shared Function GetMatrix3x3FromEulerAngles(ByVal R1 As Double, ByVal R2 As Double, ByVal R3 As Double, ByVal Convention As EulerAngles.enumEulerConvention) As Matrix3x3
            Dim sSequence As String = EulerAngles.GetSequence(Convention)
            If EulerAngles.IsReversed(Convention) Then
                Dim dTemp As Double = R1 : R1 = R3 : R3 = dTemp
            End If
            Return GetInvertMatrix(Multiply(Multiply(Rotation(sSequence(0), R1), Rotation(sSequence(1), R2)), Rotation(sSequence(2), R3)))
        End Function

        Public Shared Function GetMatrix3x3FromEulerAngles(ByVal oEuler As EulerAngle, ByVal Convention As EulerAngles.enumEulerConvention) As Matrix3x3
            Return GetMatrix3x3FromEulerAngles(oEuler.R1, oEuler.R2, oEuler.R3, Convention)
        End Function

        ''' <summary>Transition matrix of a quaternion (Q1 = scalar part): the inverse of the turned frame.</summary>
        Public Shared Function GetMatrix3x3FromQuaternion(ByVal oQuaternion As Quaternion) As Matrix3x3
            Dim q As Quaternion = NormalizeQuaternion(oQuaternion)
            Dim w As Double = q.Q1, x As Double = q.Q2, y As Double = q.Q3, z As Double = q.Q4
            Return GetInvertMatrix(FromRows(1 - 2 * (y * y + z * z), 2 * (x * y - z * w), 2 * (x * z + y * w),
                            2 * (x * y + z * w), 1 - 2 * (x * x + z * z), 2 * (y * z - x * w),
                            2 * (x * z - y * w), 2 * (y * z + x * w), 1 - 2 * (x * x + y * y)))
        End Function
    End Class
#End Region

End Module
