''' <summary>
''' The vector and matrix operations MathObjects calls.
''' </summary>
Public Class MathTools

    Public Class EulerAngles
        Public Enum enumEulerConvention
            RzRyRz
        End Enum
    End Class

    ''' <summary>The cross product V1 x V2.</summary>
    Public Shared Function VectorProduct(ByVal V1 As MathObjects.Vector, ByVal V2 As MathObjects.Vector) As MathObjects.Vector
        Return New MathObjects.Vector(V1.Y * V2.Z - V1.Z * V2.Y,
                                      V1.Z * V2.X - V1.X * V2.Z,
                                      V1.X * V2.Y - V1.Y * V2.X)
    End Function

    ''' <summary>
    ''' The inverse of the matrix whose columns are VectorX, VectorY, VectorZ, in the same layout.
    ''' A singular matrix has no inverse: ArithmeticException.
    ''' </summary>
    Public Shared Function GetInvertMatrix3x3(ByVal M As MathObjects.Matrix3x3) As MathObjects.Matrix3x3
        Dim a As MathObjects.Vector = M.VectorX, b As MathObjects.Vector = M.VectorY, c As MathObjects.Vector = M.VectorZ
        ' Rows of the inverse are (b x c), (c x a), (a x b) over the determinant a . (b x c).
        Dim r0 As MathObjects.Vector = VectorProduct(b, c)
        Dim r1 As MathObjects.Vector = VectorProduct(c, a)
        Dim r2 As MathObjects.Vector = VectorProduct(a, b)
        Dim det As Double = a.X * r0.X + a.Y * r0.Y + a.Z * r0.Z
        If det = 0 Then Throw New ArithmeticException("Matrix is singular")
        Return New MathObjects.Matrix3x3(New MathObjects.Vector(r0.X / det, r1.X / det, r2.X / det),
                                         New MathObjects.Vector(r0.Y / det, r1.Y / det, r2.Y / det),
                                         New MathObjects.Vector(r0.Z / det, r1.Z / det, r2.Z / det))
    End Function

End Class
