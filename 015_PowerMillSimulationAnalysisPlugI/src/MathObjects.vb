''' <summary>
''' Holds the 3D geometry types used for coordinate work: points, vectors, 3x3 and 4x1 matrices,
''' Euler angles, quaternions, workplane frames and a change-of-basis helper. Most nested classes
''' only carry public numeric fields. WorkplaneMatrix stores an origin and three axis vectors,
''' starting as the identity frame. TransitionMatrix is built from an origin and axis vectors and
''' inverts their matrix once through MathTools. Its methods then reuse that inverse to express
''' vectors and points in the new frame, subtracting the transformed origin for points.
''' </summary>
Public Class MathObjects

#Region "Classes"
    ''' <summary>
    ''' Both fields start as Nothing, so callers must assign a point and a vector before reading
    ''' their coordinates.
    ''' </summary>
    Public Class PointVector
        Public Point As MathObjects.Point
        Public Vector As MathObjects.Vector
    End Class

    Public Class Point
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Sub New()

        End Sub
        Public Sub New(ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double)
            X = oX
            Y = oY
            Z = oZ
        End Sub
    End Class

    Public Class Vector
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Sub New()

        End Sub
        Public Sub New(ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double)
            X = oX
            Y = oY
            Z = oZ
        End Sub
        ''' <summary>
        ''' Builds the displacement from oPoint1 to oPoint2, e.g. (1,2,3) to (4,6,3) gives (3,4,0).
        ''' </summary>
        Public Sub New(ByVal oPoint1 As Point, ByVal oPoint2 As Point)
            X = oPoint2.X - oPoint1.X
            Y = oPoint2.Y - oPoint1.Y
            Z = oPoint2.Z - oPoint1.Z
        End Sub
    End Class

    ''' <summary>
    ''' In TransitionMatrix's arithmetic, VectorX, VectorY and VectorZ act as the matrix columns.
    ''' </summary>
    Public Class Matrix3x3
        ''' <summary>
        ''' Each column starts as a zero vector, so the parameterless constructor gives an all-zero
        ''' matrix rather than Nothing columns.
        ''' </summary>
        Public VectorX As Vector = New Vector
        Public VectorY As Vector = New Vector
        Public VectorZ As Vector = New Vector
        Public Sub New()

        End Sub
        Public Sub New(ByVal oVectorX As Vector, ByVal oVectorY As Vector, ByVal oVectorZ As Vector)
            ' The passed instances are stored by reference, so later changes to the caller's
            ' vectors change this matrix as well.
            VectorX = oVectorX
            VectorY = oVectorY
            VectorZ = oVectorZ
        End Sub
    End Class

    Public Class Matrix4x1
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public I As Double

        Public Sub New()

        End Sub
    End Class
    Public Class EulerAngle
        Public Precession As Double
        Public Nutation As Double
        Public Rotation As Double

        Sub New()

        End Sub
    End Class
    Public Class EulerAngle2
        Public EulerConvention As MathTools.EulerAngles.enumEulerConvention
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Sub New()

        End Sub
    End Class
    Public Class Quaternion
        Public Q1 As Double
        Public Q2 As Double
        Public Q3 As Double
        Public Q4 As Double

        Public Sub New()

        End Sub
    End Class
    Public Class WorkplaneMatrix
        Private oOrigin As Point = New Point
        Private oVectorX As Vector = New Vector
        Private oVectorY As Vector = New Vector
        Private oVectorZ As Vector = New Vector

        ''' <summary>
        ''' The axes start as unit X, Y and Z with the origin at (0,0,0), so a new instance is the
        ''' world frame.
        ''' </summary>
        Sub New()
            oVectorX.X = 1
            oVectorY.Y = 1
            oVectorZ.Z = 1
        End Sub

        Public Property Origin As Point
            Get
                Return oOrigin
            End Get
            Set(value As Point)
                oOrigin = value
            End Set
        End Property

        Public Property VectorX As Vector
            Get
                Return oVectorX
            End Get
            Set(value As Vector)
                oVectorX = value
            End Set
        End Property

        Public Property VectorY As Vector
            Get
                Return oVectorY
            End Get
            Set(value As Vector)
                oVectorY = value
            End Set
        End Property

        Public Property VectorZ As Vector
            Get
                Return oVectorZ
            End Get
            Set(value As Vector)
                oVectorZ = value
            End Set
        End Property

        ''' <summary>
        ''' Compares only the origin and the three diagonal entries, using exact floating-point
        ''' equality with no tolerance.
        ''' </summary>
        Public ReadOnly Property IsIdentityMatrix As Boolean
            Get
                If Me.Origin.X = 0 AndAlso _
                   Me.Origin.Y = 0 AndAlso _
                   Me.Origin.Z = 0 AndAlso _
                   Me.VectorX.X = 1 AndAlso _
                   Me.VectorY.Y = 1 AndAlso _
                   Me.VectorZ.Z = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class
    Public Class TransitionMatrix
        Private oTransitionMatrix As Matrix3x3 = New Matrix3x3
        Private oInvertedMatrix As Matrix3x3 = New Matrix3x3
        Private oOrigine As Point = New Point
        ''' <summary>
        ''' Holds the origin already expressed in the new axes. GetPointInBase subtracts it to turn
        ''' a rotation-only result into full point coordinates.
        ''' </summary>
        Private oTranslationVector As Point

        ''' <summary>
        ''' The Z axis is not passed in and is derived by MathTools.VectorProduct from the X and Y
        ''' axes.
        ''' </summary>
        Public Sub New(ByVal Origine As Point, ByVal VectorX As MathObjects.Vector, ByVal VectorY As MathObjects.Vector)
            oOrigine = Origine
            oTransitionMatrix.VectorX = VectorX
            oTransitionMatrix.VectorY = VectorY
            oTransitionMatrix.VectorZ = MathTools.VectorProduct(VectorX, VectorY)
            oInvertedMatrix = MathTools.GetInvertMatrix3x3(oTransitionMatrix)
            ' Must run after the inversion, because GetPointVectorInBase reads oInvertedMatrix,
            ' which would otherwise still be the zero matrix.
            oTranslationVector = Me.GetPointVectorInBase(oOrigine)
        End Sub

        ''' <summary>
        ''' Uses the three given axes as they are, with no check that they are orthogonal or unit
        ''' length.
        ''' </summary>
        Public Sub New(ByVal Origine As Point, ByVal VectorX As MathObjects.Vector, ByVal VectorY As MathObjects.Vector, ByVal VectorZ As MathObjects.Vector)
            oOrigine = Origine
            oTransitionMatrix.VectorX = VectorX
            oTransitionMatrix.VectorY = VectorY
            oTransitionMatrix.VectorZ = VectorZ
            oInvertedMatrix = MathTools.GetInvertMatrix3x3(oTransitionMatrix)
            oTranslationVector = Me.GetPointVectorInBase(oOrigine)
        End Sub

        ''' <summary>
        ''' Multiplies the inverted matrix, taken column by column, by the input components. No
        ''' translation is applied, so this suits directions: with unit axes the inverse is the
        ''' identity and the output equals the input.
        ''' </summary>
        Public Function GetPointVectorInBase(ByVal oRefVector As Vector) As Vector
            Dim oNewVector = New Vector
            oNewVector.X = oInvertedMatrix.VectorX.X * oRefVector.X + oInvertedMatrix.VectorY.X * oRefVector.Y + oInvertedMatrix.VectorZ.X * oRefVector.Z
            oNewVector.Y = oInvertedMatrix.VectorX.Y * oRefVector.X + oInvertedMatrix.VectorY.Y * oRefVector.Y + oInvertedMatrix.VectorZ.Y * oRefVector.Z
            oNewVector.Z = oInvertedMatrix.VectorX.Z * oRefVector.X + oInvertedMatrix.VectorY.Z * oRefVector.Y + oInvertedMatrix.VectorZ.Z * oRefVector.Z
            Return oNewVector
        End Function

        ''' <summary>
        ''' Does the same multiplication as the Vector overload but for a Point, still without
        ''' translation. The constructor uses it to rotate the origin into oTranslationVector.
        ''' </summary>
        Public Function GetPointVectorInBase(ByVal oRefPoint As Point) As Point
            Dim oNewPoint = New Point
            oNewPoint.X = oInvertedMatrix.VectorX.X * oRefPoint.X + oInvertedMatrix.VectorY.X * oRefPoint.Y + oInvertedMatrix.VectorZ.X * oRefPoint.Z
            oNewPoint.Y = oInvertedMatrix.VectorX.Y * oRefPoint.X + oInvertedMatrix.VectorY.Y * oRefPoint.Y + oInvertedMatrix.VectorZ.Y * oRefPoint.Z
            oNewPoint.Z = oInvertedMatrix.VectorX.Z * oRefPoint.X + oInvertedMatrix.VectorY.Z * oRefPoint.Y + oInvertedMatrix.VectorZ.Z * oRefPoint.Z
            Return oNewPoint
        End Function
        ''' <summary>
        ''' Applies the inverse and then subtracts the rotated origin, which equals the inverse
        ''' applied to (point minus origin). For example, with unit axes and origin (10,0,0), the
        ''' point (12,3,0) becomes (2,3,0).
        ''' </summary>
        Public Function GetPointInBase(ByVal oRefPoint As Point) As Point
            Dim oNewPoint = New Point
            oNewPoint.X = oInvertedMatrix.VectorX.X * oRefPoint.X + oInvertedMatrix.VectorY.X * oRefPoint.Y + oInvertedMatrix.VectorZ.X * oRefPoint.Z - oTranslationVector.X
            oNewPoint.Y = oInvertedMatrix.VectorX.Y * oRefPoint.X + oInvertedMatrix.VectorY.Y * oRefPoint.Y + oInvertedMatrix.VectorZ.Y * oRefPoint.Z - oTranslationVector.Y
            oNewPoint.Z = oInvertedMatrix.VectorX.Z * oRefPoint.X + oInvertedMatrix.VectorY.Z * oRefPoint.Y + oInvertedMatrix.VectorZ.Z * oRefPoint.Z - oTranslationVector.Z
            Return oNewPoint
        End Function
    End Class

#End Region

End Class
