Imports System.Globalization

''' <summary>
''' The fixture offsets of the robot project (the fixture offset database): how the NC program's
''' origins are output (Type) and, per number, the workplane, Automatic or Manual, and the offset
''' values. They are kept in the robot project file, under FixtureOffsets, and saved at each change.
''' </summary>
Friend Class FixtureOffsets

    Private oXml As RobotSimulationLibrary.XmlDOM

    Public Sub New(ByVal ProjectXml As RobotSimulationLibrary.XmlDOM)
        oXml = ProjectXml
    End Sub

    Public Property Type() As Enums.FixtureOffsetType
        Get
            Dim Value As Integer
            If Integer.TryParse(oXml.ReadAttribute("FixtureOffsets", "Type"), Value) Then Return CType(Value, Enums.FixtureOffsetType)
            Return Enums.FixtureOffsetType.PowerMILLWorkplane
        End Get
        Set(ByVal value As Enums.FixtureOffsetType)
            oXml.WriteAttribute("FixtureOffsets", "Type", CInt(value).ToString)
        End Set
    End Property

    ''' <summary>
    ''' The fixture offset of a number (1 based); one never set is automatic, on no workplane, with
    ''' zero values.
    ''' </summary>
    Public Function GetFixtureOffset(ByVal Number As Integer) As FixtureOffset
        Dim Key As String = "FixtureOffsets/FixtureOffset" & Number
        Dim oType As Enums.ManualAutoType = Enums.ManualAutoType.Automatic
        If oXml.ReadAttribute(Key, "Type") = CInt(Enums.ManualAutoType.Manual).ToString Then oType = Enums.ManualAutoType.Manual
        Return New FixtureOffset(Number, oXml.ReadAttribute(Key, "Workplane"), oType,
                                 ReadValue(Key, "X"), ReadValue(Key, "Y"), ReadValue(Key, "Z"),
                                 ReadValue(Key, "R1"), ReadValue(Key, "R2"), ReadValue(Key, "R3"), ReadValue(Key, "R4"))
    End Function

    Public Sub SetFixtureOffset(ByVal oFixtureOffset As FixtureOffset)
        Dim Key As String = "FixtureOffsets/FixtureOffset" & oFixtureOffset.Number
        oXml.AutoSaveXml = False
        oXml.WriteAttribute(Key, "Workplane", oFixtureOffset.Workplane)
        oXml.WriteAttribute(Key, "Type", CInt(oFixtureOffset.Type).ToString)
        oXml.WriteAttribute(Key, "X", oFixtureOffset.X)
        oXml.WriteAttribute(Key, "Y", oFixtureOffset.Y)
        oXml.WriteAttribute(Key, "Z", oFixtureOffset.Z)
        oXml.WriteAttribute(Key, "R1", oFixtureOffset.R1)
        oXml.WriteAttribute(Key, "R2", oFixtureOffset.R2)
        oXml.WriteAttribute(Key, "R3", oFixtureOffset.R3)
        oXml.WriteAttribute(Key, "R4", oFixtureOffset.R4)
        oXml.AutoSaveXml = True
    End Sub

    Private Function ReadValue(ByVal Key As String, ByVal Attribute As String) As Double
        Dim Value As Double = 0
        Double.TryParse(oXml.ReadAttribute(Key, Attribute), NumberStyles.Float, CultureInfo.InvariantCulture, Value)
        Return Value
    End Function

    Public Class FixtureOffset
        Public ReadOnly Number As Integer
        Public ReadOnly Workplane As String
        Public ReadOnly Type As Enums.ManualAutoType
        Public ReadOnly X, Y, Z, R1, R2, R3, R4 As Double

        Public Sub New(ByVal Number As Integer, ByVal Workplane As String, ByVal Type As Enums.ManualAutoType,
                       ByVal X As Double, ByVal Y As Double, ByVal Z As Double,
                       ByVal R1 As Double, ByVal R2 As Double, ByVal R3 As Double, ByVal R4 As Double)
            Me.Number = Number
            Me.Workplane = Workplane
            Me.Type = Type
            Me.X = X
            Me.Y = Y
            Me.Z = Z
            Me.R1 = R1
            Me.R2 = R2
            Me.R3 = R3
            Me.R4 = R4
        End Sub
    End Class

End Class
