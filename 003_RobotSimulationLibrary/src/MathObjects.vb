''' <summary>
''' Groups the small geometry types the robot simulation works with: points, vectors, 3x3 matrices
''' stored as three column vectors, work-plane frames, axis-angle pairs, quaternions and Euler
''' angles. ArcInfo takes three points on an arc plus a given center and radius, finds which
''' principal plane the arc lies in and which way it turns, and clears its Valid flag when either
''' test fails. TransitionMatrix is built from a WorkplaneMatrix or from axis vectors, inverts that
''' matrix once through MathTools when it is constructed, and then maps vectors and points into the
''' frame. WorkplaneMatrix holds an origin and three axes and can return an orthonormalized
''' Matrix3x3. AxisAngle3 and AxisAngle4 convert between a rotation vector whose length is the angle
''' and a unit axis with a separate angle.
''' </summary>
Public Class MathObjects


    Public Class ArcInfo

        ''' <summary>
        ''' Coordinates are compared after rounding to this many decimals, so Z values 10.0004 and
        ''' 10.0001 both become 10.000 and count as one plane, while 10.0004 and 10.0006 become
        ''' 10.000 and 10.001 and do not.
        ''' </summary>
        Private DecimalPlacesForPlaneChecking As Integer = 3
        Public Center As Point
        Public Radius As Double
        ''' <summary>
        ''' False from the parameterless constructor; set True by the point constructor and then
        ''' cleared by SetPlaneAndDirection if the plane or angle test fails, so Plane and Direction
        ''' mean something only while this is True.
        ''' </summary>
        Public Valid As Boolean
        Public Plane As Enumerators.Plane
        Public Direction As Enumerators.ClockDirection
        Public StartPoint As Point
        Public MidPoint As Point
        Public EndPoint As Point

        ''' <summary>
        ''' Placeholder arc with every point at the origin; Valid is False, so callers can tell it
        ''' apart from a computed arc.
        ''' </summary>
        Public Sub New()
            Me.Center = New Point(0, 0, 0)
            Me.Radius = 0
            Me.Valid = False
            Me.StartPoint = New Point(0, 0, 0)
            Me.EndPoint = New Point(0, 0, 0)
            Me.MidPoint = New Point(0, 0, 0)
            Me.Plane = Enumerators.Plane.Other
            Me.Direction = Enumerators.ClockDirection.CW
        End Sub
        ''' <summary>
        ''' Center and radius are stored as given, not derived from the three points, and the radius
        ''' is not checked against them.
        ''' </summary>
        Public Sub New(ByVal oStartPoint As Point, ByVal oMidPoint As Point, ByVal oEndPoint As Point, ByVal oCenter As Point, ByVal oRadius As Double)
            Me.Valid = True
            Me.Center = oCenter
            Me.Radius = oRadius
            Me.StartPoint = oStartPoint
            Me.MidPoint = oMidPoint
            Me.EndPoint = oEndPoint
            ' Must run after the points and center are assigned, because it reads all four of
            ' them.
            SetPlaneAndDirection()
        End Sub
        Private Sub SetPlaneAndDirection()
            ' Both vectors start at the arc start; after normalizing, the angle and the
            ' determinant sign below depend on the directions toward the center and the mid point.
            Dim StartToCenter As New Vector(Me.StartPoint, Me.Center)
            Dim StartToMidPoint As New Vector(Me.StartPoint, Me.MidPoint)
            StartToCenter = MathTools.NormalizeVector(StartToCenter)
            StartToMidPoint = MathTools.NormalizeVector(StartToMidPoint)
            Dim Determinant As Double = 0
            ' Planes are tested in the order XY, ZX, YZ, so three points sharing both Z and Y,
            ' such as (0,0,5), (1,0,5) and (2,0,5), are classed XY; start (0,0,5), mid (1,1,5),
            ' end (2,0,5) is also XY.
            If Math.Round(Me.StartPoint.Z, Me.DecimalPlacesForPlaneChecking) = Math.Round(Me.EndPoint.Z, Me.DecimalPlacesForPlaneChecking) AndAlso Math.Round(Me.StartPoint.Z, Me.DecimalPlacesForPlaneChecking) = Math.Round(Me.MidPoint.Z, Me.DecimalPlacesForPlaneChecking) Then
                Me.Plane = Enumerators.Plane.XY
                ' The sign of this two-dimensional determinant of the projected directions is what
                ' chooses CW or CCW further down.
                Determinant = MathTools.GetDeterminantInXYplane(StartToCenter, StartToMidPoint)
            ElseIf Math.Round(Me.StartPoint.Y, Me.DecimalPlacesForPlaneChecking) = Math.Round(Me.EndPoint.Y, Me.DecimalPlacesForPlaneChecking) AndAlso Math.Round(Me.StartPoint.Y, Me.DecimalPlacesForPlaneChecking) = Math.Round(Me.MidPoint.Y, Me.DecimalPlacesForPlaneChecking) Then
                Me.Plane = Enumerators.Plane.ZX
                Determinant = MathTools.GetDeterminantInZXplane(StartToCenter, StartToMidPoint)
            ElseIf Math.Round(Me.StartPoint.X, Me.DecimalPlacesForPlaneChecking) = Math.Round(Me.EndPoint.X, Me.DecimalPlacesForPlaneChecking) AndAlso Math.Round(Me.StartPoint.X, Me.DecimalPlacesForPlaneChecking) = Math.Round(Me.MidPoint.X, Me.DecimalPlacesForPlaneChecking) Then
                Me.Plane = Enumerators.Plane.YZ
                Determinant = MathTools.GetDeterminantInYZplane(StartToCenter, StartToMidPoint)
            Else
                ' An arc tilted off all three principal planes is rejected; Determinant stays 0
                ' here.
                Me.Plane = Enumerators.Plane.Other
                Me.Valid = False
            End If
            ' Read in degrees, a mid point lying on the circle gives 90 minus half the central
            ' angle from start to mid, so the range test below rejects a mid point diametrically
            ' opposite the start (angle 0) and one inconsistent with the given center (90 or
            ' more).
            Dim Angle As Double = MathTools.GetAngleBetweenTwoVectors(StartToCenter, StartToMidPoint)
            If Angle <= 0 Or Angle >= 90 Then
                Me.Valid = False
            End If
            ' Determinant 0 still gives CW, and any invalid arc reports CCW whatever its geometry.
            If Me.Valid = True AndAlso Determinant >= 0 Then
                Me.Direction = Enumerators.ClockDirection.CW
            Else
                Me.Direction = Enumerators.ClockDirection.CCW
            End If

        End Sub

    End Class

    Public Class Point


        Public X As Double
        Public Y As Double
        Public Z As Double

        ''' <summary>
        ''' Leaves X, Y and Z at 0, the Double default.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double)
            Me.X = oX
            Me.Y = oY
            Me.Z = oZ
        End Sub

    End Class

    Public Class TransitionMatrix


        ''' <summary>
        ''' Columns are the frame axes in base coordinates; the inverse is computed once in each
        ''' constructor, and because Vector is a class the axes may be the caller's objects, so
        ''' changing them later alters this matrix but not the stored inverse.
        ''' </summary>
        Private oTransitionMatrix As New Matrix3x3
        Private oInvertedMatrix As New Matrix3x3
        Private oOrigine As New Point

        ''' <summary>
        ''' The origin multiplied by the inverse matrix, i.e. the origin expressed along the frame
        ''' axes; GetPointInBase subtracts it.
        ''' </summary>
        Private oTranslationVector As Point

        '''  <summary>
        '''  Define a transition matrix thanks to work plane matrix.
        '''  </summary>
        Public Sub New(ByVal oMatrix As WorkplaneMatrix)
            ' Uses the raw axis properties, not the normalized Matrix3x3 property, so axes that
            ' are not orthonormal are inverted as given.
            Me.oOrigine = oMatrix.Origin
            Me.oTransitionMatrix.VectorX = oMatrix.VectorX
            Me.oTransitionMatrix.VectorY = oMatrix.VectorY
            Me.oTransitionMatrix.VectorZ = oMatrix.VectorZ
            ' The inverse must exist before the next line, which reads it to compute the
            ' translation.
            Me.oInvertedMatrix = MathTools.Matrix.GetInvertMatrix(Me.oTransitionMatrix)
            Me.oTranslationVector = GetPointVectorInBase(Me.oOrigine)
        End Sub

        '''  <summary>
        '''  Define a transition matrix by two vectors.
        '''  The third vector is calculated by the vector product.
        '''  </summary>
        Public Sub New(ByVal Origine As Point, ByVal VectorX As Vector, ByVal VectorY As Vector)
            Me.oOrigine = Origine
            Me.oTransitionMatrix.VectorX = VectorX
            Me.oTransitionMatrix.VectorY = VectorY
            ' Z is X cross Y; for unit perpendicular X and Y this gives a right-handed frame,
            ' while parallel X and Y give a zero Z and a singular matrix.
            Me.oTransitionMatrix.VectorZ = MathTools.VectorProduct(VectorX, VectorY)
            Me.oInvertedMatrix = MathTools.Matrix.GetInvertMatrix(Me.oTransitionMatrix)
            Me.oTranslationVector = GetPointVectorInBase(Me.oOrigine)
        End Sub

        '''  <summary>
        '''  Define a transition matrix by a 3x3 matrix.
        '''  </summary>
        Public Sub New(ByVal Origine As Point, ByVal oMatrix As Matrix3x3)
            Me.oOrigine = Origine
            ' Keeps the caller's matrix object itself rather than a copy.
            Me.oTransitionMatrix = oMatrix
            Me.oInvertedMatrix = MathTools.Matrix.GetInvertMatrix(Me.oTransitionMatrix)
            Me.oTranslationVector = GetPointVectorInBase(Me.oOrigine)
        End Sub

        '''  <summary>
        '''  Define a transition matrix by three vectors.
        '''  </summary>
        Public Sub New(ByVal Origine As Point, ByVal VectorX As Vector, ByVal VectorY As Vector, ByVal VectorZ As Vector)
            Me.oOrigine = Origine
            Me.oTransitionMatrix.VectorX = VectorX
            Me.oTransitionMatrix.VectorY = VectorY
            Me.oTransitionMatrix.VectorZ = VectorZ
            Me.oInvertedMatrix = MathTools.Matrix.GetInvertMatrix(Me.oTransitionMatrix)
            Me.oTranslationVector = GetPointVectorInBase(Me.oOrigine)
        End Sub

        ''' <summary>
        ''' Multiplies the inverse matrix by the vector and normalizes, so only direction is
        ''' returned and no translation applies. For a frame turned 90 degrees about Z, with axes
        ''' (0,1,0), (-1,0,0), (0,0,1) and the inverse as their transpose, base vector (0,2,0) gives
        ''' X = 1*2 = 2 and Y = Z = 0, returned as (1,0,0).
        ''' </summary>
        Public Function GetVectorInBase(ByVal oRefVector As Vector) As Vector
            '  Get Vector orientation in work plane: Multiplicate the inverse matrix of work plane by the refVector
            '  to have the vector transposed by the tranformation matrix.
            Dim TransposedVector As New Vector

            TransposedVector.X = Me.oInvertedMatrix.VectorX.X * oRefVector.X + Me.oInvertedMatrix.VectorY.X * oRefVector.Y + Me.oInvertedMatrix.VectorZ.X * oRefVector.Z
            TransposedVector.Y = Me.oInvertedMatrix.VectorX.Y * oRefVector.X + Me.oInvertedMatrix.VectorY.Y * oRefVector.Y + Me.oInvertedMatrix.VectorZ.Y * oRefVector.Z
            TransposedVector.Z = Me.oInvertedMatrix.VectorX.Z * oRefVector.X + Me.oInvertedMatrix.VectorY.Z * oRefVector.Y + Me.oInvertedMatrix.VectorZ.Z * oRefVector.Z

            ' Passed through NormalizeVector, so the caller gets a direction and not the input
            ' length.
            Return MathTools.NormalizeVector(TransposedVector)

        End Function

        ''' <summary>
        ''' Same product as GetVectorInBase but without normalizing or translating, so the length of
        ''' a displacement is kept.
        ''' </summary>
        Public Function GetPointVectorInBase(ByVal oRefVector As Vector) As Vector
            Dim vResult As New Vector
            vResult.X = Me.oInvertedMatrix.VectorX.X * oRefVector.X + Me.oInvertedMatrix.VectorY.X * oRefVector.Y + Me.oInvertedMatrix.VectorZ.X * oRefVector.Z
            vResult.Y = Me.oInvertedMatrix.VectorX.Y * oRefVector.X + Me.oInvertedMatrix.VectorY.Y * oRefVector.Y + Me.oInvertedMatrix.VectorZ.Y * oRefVector.Z
            vResult.Z = Me.oInvertedMatrix.VectorX.Z * oRefVector.X + Me.oInvertedMatrix.VectorY.Z * oRefVector.Y + Me.oInvertedMatrix.VectorZ.Z * oRefVector.Z
            Return vResult
        End Function

        ''' <summary>
        ''' Point overload of the same product; the constructors use it to turn the origin into
        ''' oTranslationVector.
        ''' </summary>
        Public Function GetPointVectorInBase(ByVal oRefPoint As Point) As Point
            Dim vResult As New Point
            vResult.X = Me.oInvertedMatrix.VectorX.X * oRefPoint.X + Me.oInvertedMatrix.VectorY.X * oRefPoint.Y + Me.oInvertedMatrix.VectorZ.X * oRefPoint.Z
            vResult.Y = Me.oInvertedMatrix.VectorX.Y * oRefPoint.X + Me.oInvertedMatrix.VectorY.Y * oRefPoint.Y + Me.oInvertedMatrix.VectorZ.Y * oRefPoint.Z
            vResult.Z = Me.oInvertedMatrix.VectorX.Z * oRefPoint.X + Me.oInvertedMatrix.VectorY.Z * oRefPoint.Y + Me.oInvertedMatrix.VectorZ.Z * oRefPoint.Z
            Return vResult
        End Function

        ''' <summary>
        ''' Computes inverse times point minus inverse times origin, which equals the inverse
        ''' applied to (point - origin). With identity axes and origin (10,0,0), base point (12,3,0)
        ''' becomes (2,3,0).
        ''' </summary>
        Public Function GetPointInBase(ByVal oRefPoint As Point) As Point
            '  Point orientation and position is the same in work plane and robot coordinate system.
            '  The tranformation of a point position is obtained by the multiplication of the point coordinates transposed by the tranformation matrix as described for a vector member.
            '  But we need to transpose the transposed point coordinates by the translation (the invert operation is: add translation vector transposed by the tranformation matrix.
            Dim vResult As New Point
            vResult.X = Me.oInvertedMatrix.VectorX.X * oRefPoint.X + Me.oInvertedMatrix.VectorY.X * oRefPoint.Y + Me.oInvertedMatrix.VectorZ.X * oRefPoint.Z - Me.oTranslationVector.X
            vResult.Y = Me.oInvertedMatrix.VectorX.Y * oRefPoint.X + Me.oInvertedMatrix.VectorY.Y * oRefPoint.Y + Me.oInvertedMatrix.VectorZ.Y * oRefPoint.Z - Me.oTranslationVector.Y
            vResult.Z = Me.oInvertedMatrix.VectorX.Z * oRefPoint.X + Me.oInvertedMatrix.VectorY.Z * oRefPoint.Y + Me.oInvertedMatrix.VectorZ.Z * oRefPoint.Z - Me.oTranslationVector.Z
            Return vResult
        End Function

    End Class


    Public Class WorkplaneMatrix

        Private oOrigin As New Point
        Private oVectorX As New Vector
        Private oVectorY As New Vector
        Private oVectorZ As New Vector

        ''' <summary>
        ''' Identity frame: origin at zero and axes along base X, Y and Z.
        ''' </summary>
        Public Sub New()
            Me.oOrigin.X = 0
            Me.oOrigin.Y = 0
            Me.oOrigin.Z = 0
            Me.oVectorX.X = 1
            Me.oVectorX.Y = 0
            Me.oVectorX.Z = 0

            Me.oVectorY.X = 0
            Me.oVectorY.Y = 1
            Me.oVectorY.Z = 0

            Me.oVectorZ.X = 0
            Me.oVectorZ.Y = 0
            Me.oVectorZ.Z = 1
        End Sub

        ''' <summary>
        ''' The frame shares the rotation matrix's column Vector objects rather than copying them.
        ''' </summary>
        Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal RotationMatrix As Matrix3x3)
            Me.oOrigin.X = X
            Me.oOrigin.Y = Y
            Me.oOrigin.Z = Z
            Me.oVectorX = RotationMatrix.VectorX
            Me.oVectorY = RotationMatrix.VectorY
            Me.oVectorZ = RotationMatrix.VectorZ
        End Sub

        Public Sub New(ByVal Origin As Point, ByVal RotationMatrix As Matrix3x3)
            Me.oOrigin = Origin
            Me.oVectorX = RotationMatrix.VectorX
            Me.oVectorY = RotationMatrix.VectorY
            Me.oVectorZ = RotationMatrix.VectorZ
        End Sub

        Public Property Origin() As Point
            Get
                Return Me.oOrigin
            End Get
            Set(ByVal Value As Point)
                Me.oOrigin = Value
            End Set
        End Property

        Public Property VectorX() As Vector
            Get
                Return Me.oVectorX
            End Get
            Set(ByVal Value As Vector)
                Me.oVectorX = Value
            End Set
        End Property

        Public Property VectorY() As Vector
            Get
                Return Me.oVectorY
            End Get
            Set(ByVal Value As Vector)
                Me.oVectorY = Value
            End Set
        End Property

        Public Property VectorZ() As Vector
            Get
                Return Me.oVectorZ
            End Get
            Set(ByVal Value As Vector)
                Me.oVectorZ = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new Matrix3x3 around the stored axes and orthonormalizes it, keeping Z as the
        ''' leading direction.
        ''' </summary>
        Public ReadOnly Property Matrix3x3() As Matrix3x3
            Get
                Dim oMatrix3x3 As New Matrix3x3(Me.oVectorX, Me.oVectorY, Me.oVectorZ)
                oMatrix3x3.Normalize()
                Return oMatrix3x3
            End Get
        End Property

        Public ReadOnly Property IsIdentityMatrix() As Boolean
            Get
                ' Exact comparisons on the origin and the three diagonal terms only, so a diagonal
                ' value of 0.9999999 gives False.
                If Me.Origin.X = 0 AndAlso Me.Origin.Y = 0 AndAlso Me.Origin.Z = 0 AndAlso Me.VectorX.X = 1 AndAlso Me.VectorY.Y = 1 AndAlso Me.VectorZ.Z = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public ReadOnly Property IsRotated() As Boolean
            Get
                ' Ignores the origin; any diagonal term not exactly 1 counts as rotated.
                If Me.oVectorX.X = 1 AndAlso Me.oVectorY.Y = 1 AndAlso Me.oVectorZ.Z = 1 Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Rotation stored as an angle in radians and a unit axis.
    ''' </summary>
    Public Class AxisAngle4

        Public AngleInRadians As Double
        Public Vector As New Vector

        Public Sub New()
            Me.AngleInRadians = 0
            Vector = New Vector(1, 0, 0)
        End Sub

        Public Sub New(ByVal oAngleInRadians As Double, ByVal oVector As Vector)
            Me.AngleInRadians = oAngleInRadians
            ' A zero-length axis falls back to base X, so NormalizeVector is never given a zero
            ' vector here.
            If MathTools.GetNormOfVector(oVector) = 0 Then
                Me.Vector = New Vector(1, 0, 0)
            Else
                Me.Vector = MathTools.NormalizeVector(oVector)
            End If
        End Sub

        Public Sub New(ByVal oAngleInRadians As Double, ByVal I As Double, ByVal J As Double, ByVal K As Double)
            Me.AngleInRadians = oAngleInRadians
            If MathTools.GetNormOfVector(New Vector(I, J, K)) = 0 Then
                Me.Vector = New Vector(1, 0, 0)
            Else
                Me.Vector = MathTools.NormalizeVector(New Vector(I, J, K))
            End If
        End Sub

        ''' <summary>
        ''' Scales the unit axis by the angle: angle pi/2 about (0,0,1) gives (0,0,pi/2).
        ''' </summary>
        Public Function GetAxisAngle3() As AxisAngle3
            Return New AxisAngle3(Me.Vector.X * Me.AngleInRadians, Me.Vector.Y * Me.AngleInRadians, Me.Vector.Z * Me.AngleInRadians)
        End Function

    End Class

    ''' <summary>
    ''' Rotation vector whose direction is the axis and whose length is the angle.
    ''' </summary>
    Public Class AxisAngle3

        Public Ax As Double = 0
        Public Ay As Double = 0
        Public Az As Double = 0

        Public Sub New()
            Me.Ax = 0
            Me.Ay = 0
            Me.Az = 0
        End Sub

        Public Sub New(ByVal oVector As Vector)
            Me.Ax = oVector.X
            Me.Ay = oVector.Y
            Me.Az = oVector.Z
        End Sub

        Public Sub New(ByVal I As Double, ByVal J As Double, ByVal K As Double)
            Me.Ax = I
            Me.Ay = J
            Me.Az = K
        End Sub

        Public Function GetAxisAngle4() As AxisAngle4
            ' The vector's length becomes the angle and the AxisAngle4 constructor normalizes the
            ' components into the axis, so (0,0,pi/2) gives angle pi/2 about (0,0,1); a zero
            ' vector gives angle 0 about (1,0,0).
            Dim axisAng4 As New AxisAngle4(MathTools.GetNormOfVector(New Vector(Me.Ax, Me.Ay, Me.Az)), _
                                           Me.Ax, Me.Ay, Me.Az)

            Return axisAng4
        End Function

    End Class

    Public Class Quaternion


        Public Q1 As Double
        Public Q2 As Double
        Public Q3 As Double
        Public Q4 As Double

        Public Sub New()
            Me.Q1 = 1
            Me.Q2 = 0
            Me.Q3 = 0
            Me.Q4 = 0
        End Sub

        Public Sub New(ByVal oQ1 As Double, ByVal oQ2 As Double, ByVal oQ3 As Double, ByVal oQ4 As Double)
            Me.Q1 = oQ1
            Me.Q2 = oQ2
            Me.Q3 = oQ3
            Me.Q4 = oQ4
        End Sub

    End Class

    Public Class EulerAngle2

        ''' <summary>
        ''' The parameterless constructor leaves this at the enum's zero value, and R1 to R3 at 0.
        ''' </summary>
        Public EulerConvention As MathTools.EulerAngles.enumEulerConvention

        Public R1 As Double
        Public R2 As Double
        Public R3 As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal oR1 As Double, ByVal oR2 As Double, ByVal oR3 As Double, ByVal oEulerConvention As MathTools.EulerAngles.enumEulerConvention)
            Me.R1 = oR1
            Me.R2 = oR2
            Me.R3 = oR3
            Me.EulerConvention = oEulerConvention
        End Sub

    End Class

    ''' <summary>
    ''' Carries no convention, so the order in which R1 to R3 apply is up to the code that reads
    ''' them.
    ''' </summary>
    Public Class EulerAngle


        Public R1 As Double
        Public R2 As Double
        Public R3 As Double


        Public Sub New()

        End Sub

        Public Sub New(ByVal oR1 As Double, ByVal oR2 As Double, ByVal oR3 As Double)
            Me.R1 = oR1
            Me.R2 = oR2
            Me.R3 = oR3

        End Sub

    End Class

    Public Class Matrix3x3

        ''' <summary>
        ''' Field initializers give each column a zero vector, so the parameterless constructor
        ''' yields the zero matrix.
        ''' </summary>
        Public VectorX As New Vector
        Public VectorY As New Vector
        Public VectorZ As New Vector


        Public Sub New()

        End Sub


        ''' <summary>
        ''' Instantiates a Matrix3x3.
        ''' </summary>
        ''' <param name="oVectorX">Vector for the first column of the matrix.</param>
        ''' <param name="oVectorY">Vector for the second column of the matrix.</param>
        ''' <param name="oVectorZ">Vector for the third column of the matrix.</param>
        Public Sub New(ByVal oVectorX As Vector, ByVal oVectorY As Vector, ByVal oVectorZ As Vector)

            Me.VectorX = oVectorX
            Me.VectorY = oVectorY
            Me.VectorZ = oVectorZ
        End Sub


        ''' <summary>
        ''' Instantiates a Matrix3x3. If the parameter SetAsUnitMatrix is True, the matrix is a unit matrix.
        ''' </summary>
        ''' <param name="SetAsUnitMatrix">
        ''' True: A unit matrix is instantiated:
        ''' {1, 0, 0}
        ''' {0, 1, 0}
        ''' {0, 0, 1}
        ''' False: A matrix with the null vector is instantiated:
        ''' {0, 0, 0}
        ''' {0, 0, 0}
        ''' {0, 0, 0}
        ''' </param>
        Public Sub New(ByVal SetAsUnitMatrix As Boolean)
            ' When False, nothing is assigned and the zero vectors from the field initializers
            ' remain.
            If SetAsUnitMatrix = True Then
                Me.VectorX.X = 1
                Me.VectorX.Y = 0
                Me.VectorX.Z = 0
                Me.VectorY.X = 0
                Me.VectorY.Y = 1
                Me.VectorY.Z = 0
                Me.VectorZ.X = 0
                Me.VectorZ.Y = 0
                Me.VectorZ.Z = 1
            End If
        End Sub

        ''' <summary>
        ''' Orthonormalizes around Z: X becomes (Z cross X) cross Z, the part of X perpendicular to
        ''' Z, and Y is rebuilt as Z cross X, so the old Y is discarded. Z = (0,0,2), X = (1,0,1)
        ''' gives Z = (0,0,1), X = (1,0,0), Y = (0,1,0); an X parallel to Z yields zero cross
        ''' products.
        ''' </summary>
        Public Sub Normalize()

            Me.VectorZ = MathTools.NormalizeVector(Me.VectorZ)
            Dim VectorXTemp As Vector = MathTools.VectorProduct(Me.VectorZ, Me.VectorX)
            Me.VectorX = MathTools.NormalizeVector(MathTools.VectorProduct(VectorXTemp, Me.VectorZ))
            Me.VectorY = MathTools.NormalizeVector(MathTools.VectorProduct(Me.VectorZ, Me.VectorX))

        End Sub

    End Class


    Public Class Vector


        Public X As Double
        Public Y As Double
        Public Z As Double

        Public Sub New()

        End Sub


        Public Sub New(ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double)

            Me.X = oX
            Me.Y = oY
            Me.Z = oZ
        End Sub

        ''' <summary>
        ''' Displacement from the first point to the second: (1,2,3) to (4,6,3) gives (3,4,0).
        ''' </summary>
        Public Sub New(ByVal oPoint1 As Point, ByVal oPoint2 As Point)

            Me.X = oPoint2.X - oPoint1.X
            Me.Y = oPoint2.Y - oPoint1.Y
            Me.Z = oPoint2.Z - oPoint1.Z
        End Sub

    End Class

End Class
