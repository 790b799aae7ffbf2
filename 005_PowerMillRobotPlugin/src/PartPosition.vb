' Mutable record for a part's placement: a name, a position X/Y/Z, rotations R1 to R3, quaternion
' components Q1 to Q4, reference and origin workplane names, and a convention choice, plus six
' points and plane/line settings with reversal flags. Both constructors call Clear, so a new
' instance always starts from the same defaults as a reset one.
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathObjects

Class PartPosition
    Public Name As String = ""
    Public X As Double
    Public Y As Double
    Public Z As Double
    Public R1 As Double
    Public R2 As Double
    Public R3 As Double
    Public Q1 As Double
    Public Q2 As Double
    Public Q3 As Double
    Public Q4 As Double
    Public ReferenceWorkplane As String = ""
    Public OriginWorkplane As String = ""
    Public ConventionUsed As enumConvention = enumConvention.Euler
    Public P1 As Point
    Public P2 As Point
    Public P3 As Point
    Public P4 As Point
    Public P5 As Point
    Public P6 As Point
    Public PLPReversePlane As Boolean = False
    Public PLPReverseLine As Boolean = False
    Public PLPPlane As Plane = Plane.Other
    Public PLPLine As XYZ = XYZ.NotSet


    Public Enum enumConvention
        Robot
        Euler
        PLP
    End Enum

    Public Sub New(ByVal sName As String)
        Clear()
        Name = sName
    End Sub

    Public Sub New()
        Clear()
    End Sub

    Public Sub Clear()
        Name = ""
        ReferenceWorkplane = ""
        OriginWorkplane = ""
        ConventionUsed = enumConvention.Euler
        ' Assigning Nothing to a Double stores 0, so the position and rotations reset to zero.
        X = Nothing
        Y = Nothing
        Z = Nothing
        R1 = Nothing
        R2 = Nothing
        R3 = Nothing
        ' Q1 is set to 1 while Q2 to Q4 are zero, so the quaternion reads (1, 0, 0, 0) rather than
        ' all zeros.
        Q1 = 1
        Q2 = Nothing
        Q3 = Nothing
        Q4 = Nothing
        ' Fresh Point instances are created so a cleared position keeps nothing from its previous
        ' points.
        P1 = New Point
        P2 = New Point
        P3 = New Point
        P4 = New Point
        P5 = New Point
        P6 = New Point
        PLPReversePlane = False
        PLPReverseLine = False
        PLPPlane = Plane.Other
        PLPLine = XYZ.NotSet
    End Sub

End Class
