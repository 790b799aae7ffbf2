' Provides the homogeneous 4x4 maths behind the singularity checks. RotaryAxisTransform turns a
' joint's unit axis vector, start angle and offset into a backward matrix (rotate, then translate)
' and a forward matrix that is its exact inverse. GetMatrixTransform multiplies a matrix by a
' Coord4; its Point and Vector overloads set H to 1 or 0, so translation applies only to points.
Partial Public Class SingularityChecking
    ''' <summary>
    ''' Multiplies the joint angle, so a negative axis vector turns the rotation the other way.
    ''' </summary>
    Public Enum RotationSide
        Clockwise = -1
        AntiClockwise = 1
    End Enum

    Public Enum Axis
        X = 1
        Y = 2
        Z = 3
    End Enum

    Public Enum RobotAxis
        A1 = 1
        A2 = 2
        A3 = 3
        A4 = 4
        A5 = 5
        A6 = 6
    End Enum
    ''' <summary>
    ''' Angles are in degrees and are measured from the start angle given at construction.
    ''' </summary>
    Public Class RotaryAxisTransform
        Private oAxis As Axis
        Private oAxisStartAngle As Double
        Private oRotationSide As RotationSide
        ''' <summary>
        ''' Both matrix builders read its components, so they need an instance made with the
        ''' three-argument constructor.
        ''' </summary>
        Private oTranslation As MathObjects.Vector = Nothing
        ''' <summary>
        ''' Rotationside is not found by this ctor so make sure you pass the correct vector
        ''' </summary>
        ''' <param name="aVector"></param>
        ''' <param name="AxisStartAngle"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal aVector As MathObjects.Vector, ByVal AxisStartAngle As Double)
            oAxisStartAngle = AxisStartAngle
            Try
                SetAxisFromVector(aVector)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub New(ByVal aVector As MathObjects.Vector, ByVal AxisStartAngle As Double, ByVal aTranslation As MathObjects.Vector)
            oAxisStartAngle = AxisStartAngle
            oTranslation = aTranslation
            Try
                SetAxisFromVector(aVector)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Only an exact signed unit vector along X, Y or Z is accepted, checked in that order;
        ''' e.g. (0,-1,0) gives Axis.Y with Clockwise, while (0, 0.7071, 0.7071) throws.
        ''' </summary>
        Private Sub SetAxisFromVector(ByVal oVector As MathObjects.Vector)
            If Math.Abs(oVector.X) = 1 Then
                If oVector.X = 1 Then
                    oAxis = Axis.X
                    oRotationSide = RotationSide.AntiClockwise
                Else
                    oAxis = Axis.X
                    oRotationSide = RotationSide.Clockwise
                End If
            ElseIf Math.Abs(oVector.Y) = 1 Then
                If oVector.Y = 1 Then
                    oAxis = Axis.Y
                    oRotationSide = RotationSide.AntiClockwise
                Else
                    oAxis = Axis.Y
                    oRotationSide = RotationSide.Clockwise
                End If
            ElseIf Math.Abs(oVector.Z) = 1 Then
                If oVector.Z = 1 Then
                    oAxis = Axis.Z
                    oRotationSide = RotationSide.AntiClockwise
                Else
                    oAxis = Axis.Z
                    oRotationSide = RotationSide.Clockwise
                End If
            Else
                Throw New Exception("SingularityChecking.SetAxisFromVector -> Vector.X, .Y or .Z is not 1")
            End If
        End Sub

        ''' <summary>
        ''' Builds [R | T], mapping p to R·p + T. R rotates about oAxis by (oAngle - start) * side
        ''' degrees, and the offset is the fourth column. E.g. oAngle 120, start 90 and Clockwise
        ''' give -30 degrees, with Sin -0.5 and Cos about 0.866.
        ''' </summary>
        Friend Function GetBackwardMatrix4x4(ByVal oAngle As Double) As Matrix4x4
            Dim oMatrix As Matrix4x4 = New Matrix4x4
            Dim Sin As Double = System.Math.Sin(((oAngle - oAxisStartAngle) / 180 * System.Math.PI) * oRotationSide)
            Dim Cos As Double = System.Math.Cos(((oAngle - oAxisStartAngle) / 180 * System.Math.PI) * oRotationSide)
            Select Case oAxis
                Case Axis.X
                    oMatrix.L1 = New Coord4(1, 0, 0, oTranslation.X)
                    oMatrix.L2 = New Coord4(0, Cos, -Sin, oTranslation.Y)
                    oMatrix.L3 = New Coord4(0, Sin, Cos, oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Y
                    oMatrix.L1 = New Coord4(Cos, 0, Sin, oTranslation.X)
                    oMatrix.L2 = New Coord4(0, 1, 0, oTranslation.Y)
                    oMatrix.L3 = New Coord4(-Sin, 0, Cos, oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Z
                    oMatrix.L1 = New Coord4(Cos, -Sin, 0, oTranslation.X)
                    oMatrix.L2 = New Coord4(Sin, Cos, 0, oTranslation.Y)
                    oMatrix.L3 = New Coord4(0, 0, 1, oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
            End Select
            Return oMatrix
        End Function

        ''' <summary>
        ''' The inverse of GetBackwardMatrix4x4 at the same angle: transposed rotation with -Rᵀ·T as
        ''' the last column, so applying both in turn returns the input.
        ''' </summary>
        Friend Function GetForwardMatrix4x4(ByVal oAngle As Double) As Matrix4x4
            Dim oMatrix As Matrix4x4 = New Matrix4x4
            Dim Sin As Double = System.Math.Sin(((oAngle - oAxisStartAngle) / 180 * System.Math.PI) * oRotationSide)
            Dim Cos As Double = System.Math.Cos(((oAngle - oAxisStartAngle) / 180 * System.Math.PI) * oRotationSide)
            Select Case oAxis
                Case Axis.X
                    oMatrix.L1 = New Coord4(1, 0, 0, -oTranslation.X)
                    oMatrix.L2 = New Coord4(0, Cos, Sin, -((oTranslation.Y * Cos) + (oTranslation.Z * Sin)))
                    oMatrix.L3 = New Coord4(0, -Sin, Cos, -((-oTranslation.Y * Sin) + (oTranslation.Z * Cos)))
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Y
                    oMatrix.L1 = New Coord4(Cos, 0, -Sin, -((oTranslation.X * Cos) - (oTranslation.Z * Sin)))
                    oMatrix.L2 = New Coord4(0, 1, 0, -oTranslation.Y)
                    oMatrix.L3 = New Coord4(Sin, 0, Cos, -((oTranslation.X * Sin) + (oTranslation.Z * Cos)))
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Z
                    oMatrix.L1 = New Coord4(Cos, Sin, 0, -((oTranslation.X * Cos) + (oTranslation.Y * Sin)))
                    oMatrix.L2 = New Coord4(-Sin, Cos, 0, -((-oTranslation.X * Sin) + (oTranslation.Y * Cos)))
                    oMatrix.L3 = New Coord4(0, 0, 1, -oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
            End Select
            Return oMatrix
        End Function
    End Class

    ''' <summary>
    ''' Row-by-column product with a homogeneous coordinate; each row's H entry contributes only
    ''' when the input's H is non-zero.
    ''' </summary>
    Friend Shared Function GetMatrixTransform(ByVal oMatrix As Matrix4x4, ByVal oCoord As Coord4) As Coord4
        Dim oResult As New Coord4
        oResult.X = oMatrix.L1.X * oCoord.X + oMatrix.L1.Y * oCoord.Y + oMatrix.L1.Z * oCoord.Z + oMatrix.L1.H * oCoord.H
        oResult.Y = oMatrix.L2.X * oCoord.X + oMatrix.L2.Y * oCoord.Y + oMatrix.L2.Z * oCoord.Z + oMatrix.L2.H * oCoord.H
        oResult.Z = oMatrix.L3.X * oCoord.X + oMatrix.L3.Y * oCoord.Y + oMatrix.L3.Z * oCoord.Z + oMatrix.L3.H * oCoord.H
        oResult.H = oMatrix.L4.X * oCoord.X + oMatrix.L4.Y * oCoord.Y + oMatrix.L4.Z * oCoord.Z + oMatrix.L4.H * oCoord.H
        Return oResult
    End Function

    ''' <summary>
    ''' Wrapping the point with H = 1 lets translation apply; H is dropped from the result.
    ''' </summary>
    Friend Shared Function GetMatrixTransform(ByVal oMatrix As Matrix4x4, ByVal oPoint As MathObjects.Point) As MathObjects.Point
        Dim oResult As Coord4 = GetMatrixTransform(oMatrix, New Coord4(oPoint))
        Return New MathObjects.Point(oResult.X, oResult.Y, oResult.Z)
    End Function

    ''' <summary>
    ''' Wrapping the vector with H = 0 means only rotation applies.
    ''' </summary>
    Friend Shared Function GetMatrixTransform(ByVal oMatrix As Matrix4x4, ByVal oVector As MathObjects.Vector) As MathObjects.Vector
        Dim oResult As Coord4 = GetMatrixTransform(oMatrix, New Coord4(oVector))
        Return New MathObjects.Vector(oResult.X, oResult.Y, oResult.Z)
    End Function

    ''' <summary>
    ''' Rows of the matrix, L1 at the top, each holding X, Y, Z and H for that row.
    ''' </summary>
    Friend Class Matrix4x4
        Public L1, L2, L3, L4 As New Coord4
    End Class
    ''' <summary>
    ''' The Point constructor sets H to 1 and the Vector one sets H to 0, which decides whether
    ''' GetMatrixTransform applies translation.
    ''' </summary>
    Public Class Coord4
        Public X As Double = 0
        Public Y As Double = 0
        Public Z As Double = 0
        Public H As Double = 0
        Public Sub New()
        End Sub

        Public Sub New(ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double, ByVal oH As Double)
            X = oX
            Y = oY
            Z = oZ
            H = oH
        End Sub

        Public Sub New(ByVal oPoint As MathObjects.Point)
            X = oPoint.X
            Y = oPoint.Y
            Z = oPoint.Z
            H = 1
        End Sub

        Public Sub New(ByVal oVector As MathObjects.Vector)
            X = oVector.X
            Y = oVector.Y
            Z = oVector.Z
            H = 0
        End Sub
    End Class
End Class
