' Holds one robot pose in a brand-neutral form: position X, Y, Z; orientation as three rotations
' R1 to R3 or a quaternion Q1 to Q4; two direction vectors I/J/K and U/V/W; and up to nine
' configuration strings. Each constructor takes one vendor's native point and copies its values
' across unchanged, with no unit or angle conversion. RotaryConvention tells a reader which
' orientation fields carry the rotation. Any field a constructor does not assign keeps its
' initializer, so readers must expect default values for data a vendor does not supply.
Imports RobotSimulationLibrary.Enumerators

Public Class PRIPostRobotPoint
    ''' <summary>
    ''' Position defaults to the origin and is assigned by every constructor.
    ''' </summary>
    Public X As Double = 0 : Public Y As Double = 0 : Public Z As Double = 0
    ''' <summary>
    ''' Generic rotation slots whose meaning follows RotaryConvention; constructors map vendor names
    ''' such as A/B/C, W/P/R, Rx/Ry/Rz or U/V/W into R1, R2, R3 in that order.
    ''' </summary>
    Public R1 As Double = 0 : Public R2 As Double = 0 : Public R3 As Double = 0
    ''' <summary>
    ''' Only the ABB constructor assigns the quaternion, so for every other vendor Q1 to Q4 stay at
    ''' zero.
    ''' </summary>
    Public Q1 As Double = 0 : Public Q2 As Double = 0 : Public Q3 As Double = 0 : Public Q4 As Double = 0

    ''' <summary>
    ''' Configuration slots have no fixed meaning; each constructor picks its own layout, for
    ''' example slot 1 is the elbow for Staubli and Kawasaki but the hand for Epson, and unused
    ''' slots stay empty strings.
    ''' </summary>
    Public ConfigurationSetting1 As String = ""
    Public ConfigurationSetting2 As String = ""
    Public ConfigurationSetting3 As String = ""
    Public ConfigurationSetting4 As String = ""
    Public ConfigurationSetting5 As String = ""
    Public ConfigurationSetting6 As String = ""
    Public ConfigurationSetting7 As String = ""
    Public ConfigurationSetting8 As String = ""
    Public ConfigurationSetting9 As String = ""

    ''' <summary>
    ''' Defaults to Euler; only the ABB and Universal constructors change it.
    ''' </summary>
    Public RotaryConvention As RotaryConventionType = RotaryConventionType.Euler

    ''' <summary>
    ''' Defaults give I/J/K = (0,0,1) and U/V/W = (1,0,0), two perpendicular unit vectors; only the
    ''' Autodesk and Panasonic constructors overwrite them.
    ''' </summary>
    Public I As Double = 0 : Public J As Double = 0 : Public K As Double = 1
    Public U As Double = 1 : Public V As Double = 0 : Public W As Double = 0

#Region "Constructors"
    ''' <summary>
    ''' Copies position, both direction vectors and R1 to R3; no configuration is set and the
    ''' convention stays Euler.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.AUTODESK.AUTODESKPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.I = RobotNativePoint.I
        Me.J = RobotNativePoint.J
        Me.K = RobotNativePoint.K
        Me.U = RobotNativePoint.U
        Me.V = RobotNativePoint.V
        Me.W = RobotNativePoint.W
        Me.R1 = RobotNativePoint.R1
        Me.R2 = RobotNativePoint.R2
        Me.R3 = RobotNativePoint.R3

    End Sub

    ''' <summary>
    ''' A, B, C become R1 to R3; the configuration comes from the point's default indexer and from
    ''' Turn, each called with two Boolean flags, giving two variants of each in slots 1 to 4.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.KUKA.KUKAPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.A
        Me.R2 = RobotNativePoint.B
        Me.R3 = RobotNativePoint.C
        Me.ConfigurationSetting1 = RobotNativePoint(True, True)
        Me.ConfigurationSetting2 = RobotNativePoint(True, False)
        Me.ConfigurationSetting3 = RobotNativePoint.Turn(True, True)
        Me.ConfigurationSetting4 = RobotNativePoint.Turn(True, False)
    End Sub

    ''' <summary>
    ''' Switches to Quaternion before copying, so R1 to R3 remain zero and Q1 to Q4 carry the
    ''' orientation; the four CF values are stored as text in slots 1 to 4.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.ABB.ABBPoint)
        Me.RotaryConvention = RotaryConventionType.Quaternion
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.Q1 = RobotNativePoint.Q1
        Me.Q2 = RobotNativePoint.Q2
        Me.Q3 = RobotNativePoint.Q3
        Me.Q4 = RobotNativePoint.Q4
        Me.ConfigurationSetting1 = RobotNativePoint.CF1.ToString
        Me.ConfigurationSetting2 = RobotNativePoint.CF4.ToString
        Me.ConfigurationSetting3 = RobotNativePoint.CF6.ToString
        Me.ConfigurationSetting4 = RobotNativePoint.CFX.ToString
    End Sub

    ''' <summary>
    ''' W, P, R fill R1 to R3; Config0 to Config2 are assigned directly while Config3 to Config5 go
    ''' through ToString, filling slots 1 to 6.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.FANUC.FANUCPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.W
        Me.R2 = RobotNativePoint.P
        Me.R3 = RobotNativePoint.R
        Me.ConfigurationSetting1 = RobotNativePoint.Config0
        Me.ConfigurationSetting2 = RobotNativePoint.Config1
        Me.ConfigurationSetting3 = RobotNativePoint.Config2
        Me.ConfigurationSetting4 = RobotNativePoint.Config3.ToString()
        Me.ConfigurationSetting5 = RobotNativePoint.Config4.ToString()
        Me.ConfigurationSetting6 = RobotNativePoint.Config5.ToString()
    End Sub

    ''' <summary>
    ''' RX, RY, RZ fill the rotations and the six Type values become text in slots 1 to 6.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.MOTOMAN.MOTOMANPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.RX
        Me.R2 = RobotNativePoint.RY
        Me.R3 = RobotNativePoint.RZ
        Me.ConfigurationSetting1 = RobotNativePoint.Type1.ToString()
        Me.ConfigurationSetting2 = RobotNativePoint.Type2.ToString()
        Me.ConfigurationSetting3 = RobotNativePoint.Type3.ToString()
        Me.ConfigurationSetting4 = RobotNativePoint.Type4.ToString()
        Me.ConfigurationSetting5 = RobotNativePoint.Type5.ToString()
        Me.ConfigurationSetting6 = RobotNativePoint.Type6.ToString()
    End Sub

    ''' <summary>
    ''' Slots hold elbow, shoulder and wrist configuration in that order, the same layout the
    ''' Kawasaki constructor uses.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.STAUBLI.STAUBLIPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.Rx
        Me.R2 = RobotNativePoint.Ry
        Me.R3 = RobotNativePoint.Rz
        Me.ConfigurationSetting1 = RobotNativePoint.ElbowConfiguration.ToString()
        Me.ConfigurationSetting2 = RobotNativePoint.ShoulderConfiguration.ToString()
        Me.ConfigurationSetting3 = RobotNativePoint.WristConfiguration.ToString()
    End Sub

    ''' <summary>
    ''' The point's default indexer is read with False for slot 1 and True for slot 2.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.HYUNDAI.HYUNDAIPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.Rx
        Me.R2 = RobotNativePoint.Ry
        Me.R3 = RobotNativePoint.Rz
        Me.ConfigurationSetting1 = RobotNativePoint(False)
        Me.ConfigurationSetting2 = RobotNativePoint(True)
    End Sub

    ''' <summary>
    ''' Same slot layout as the Staubli constructor: elbow, shoulder, wrist.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.KAWASAKI.KAWASAKIPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.R1
        Me.R2 = RobotNativePoint.R2
        Me.R3 = RobotNativePoint.R3
        Me.ConfigurationSetting1 = RobotNativePoint.ElbowConfiguration.ToString()
        Me.ConfigurationSetting2 = RobotNativePoint.ShoulderConfiguration.ToString()
        Me.ConfigurationSetting3 = RobotNativePoint.WristConfiguration.ToString()
    End Sub

    Public Sub New(RobotNativePoint As Robots.COMAU.COMAUPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.R1
        Me.R2 = RobotNativePoint.R2
        Me.R3 = RobotNativePoint.R3
        ' Slot 1 joins Altitude and Turn with a space, and Trim drops the space left when one part
        ' is empty, so Altitude "A" with an empty Turn gives "A" rather than "A "; slots 2 and 3
        ' keep each part on its own.
        Me.ConfigurationSetting1 = (RobotNativePoint.Altitude & " " & RobotNativePoint.Turn).Trim()
        Me.ConfigurationSetting2 = RobotNativePoint.Altitude
        Me.ConfigurationSetting3 = RobotNativePoint.Turn
    End Sub

    ''' <summary>
    ''' A single configuration string goes into slot 1.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.NACHI.NACHIPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.R1
        Me.R2 = RobotNativePoint.R2
        Me.R3 = RobotNativePoint.R3
        Me.ConfigurationSetting1 = RobotNativePoint.Config
    End Sub

    Public Sub New(RobotNativePoint As Robots.UNIVERSAL.UNIVERSALPoint)
        ' Marks the point as AxisAngle before copying, so readers interpret R1 to R3 under that
        ' convention instead of Euler.
        Me.RotaryConvention = RotaryConventionType.AxisAngle
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.R1
        Me.R2 = RobotNativePoint.R2
        Me.R3 = RobotNativePoint.R3
        Me.ConfigurationSetting1 = RobotNativePoint.Config
    End Sub
    ''' <summary>
    ''' Every coordinate accessor is called with False; the Epson U, V, W values go into R1 to R3,
    ''' not into the U/V/W direction fields, which keep their defaults.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.EPSON.EPSONPoint)
        Me.X = RobotNativePoint.X(False)
        Me.Y = RobotNativePoint.Y(False)
        Me.Z = RobotNativePoint.Z(False)
        Me.R1 = RobotNativePoint.U(False)
        Me.R2 = RobotNativePoint.V(False)
        Me.R3 = RobotNativePoint.W(False)
        ' Slots 1 to 5 take the short forms of hand, elbow and wrist configuration, then the J4
        ' and J6 flag strings.
        Me.ConfigurationSetting1 = RobotNativePoint.HandConfigurationShortString
        Me.ConfigurationSetting2 = RobotNativePoint.ElbowConfigurationShortString
        Me.ConfigurationSetting3 = RobotNativePoint.WristConfigurationShortString
        Me.ConfigurationSetting4 = RobotNativePoint.J4FlagString
        Me.ConfigurationSetting5 = RobotNativePoint.J6FlagString
    End Sub

    ''' <summary>
    ''' Only position and A, B, C are copied; every configuration slot stays empty.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.HIWIN.HIWINPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.A
        Me.R2 = RobotNativePoint.B
        Me.R3 = RobotNativePoint.C
    End Sub

    ''' <summary>
    ''' Config and FL2 are each read twice, first with False then with True, filling slots 1 to 4 in
    ''' that order.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.MITSUBISHI.MITSUBISHIPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.A
        Me.R2 = RobotNativePoint.B
        Me.R3 = RobotNativePoint.C
        Me.ConfigurationSetting1 = RobotNativePoint.Config(False)
        Me.ConfigurationSetting2 = RobotNativePoint.Config(True)
        Me.ConfigurationSetting3 = RobotNativePoint.FL2(False)
        Me.ConfigurationSetting4 = RobotNativePoint.FL2(True)

    End Sub

    ''' <summary>
    ''' Same mapping as HIWIN: position plus A, B, C, with no configuration.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.REIS.REISPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.R1 = RobotNativePoint.A
        Me.R2 = RobotNativePoint.B
        Me.R3 = RobotNativePoint.C
    End Sub

    ''' <summary>
    ''' Copies the same set of fields as the Autodesk constructor, including both direction vectors,
    ''' and sets no configuration.
    ''' </summary>
    Public Sub New(RobotNativePoint As Robots.PANASONIC.PANASONICPoint)
        Me.X = RobotNativePoint.X
        Me.Y = RobotNativePoint.Y
        Me.Z = RobotNativePoint.Z
        Me.I = RobotNativePoint.I
        Me.J = RobotNativePoint.J
        Me.K = RobotNativePoint.K
        Me.U = RobotNativePoint.U
        Me.V = RobotNativePoint.V
        Me.W = RobotNativePoint.W
        Me.R1 = RobotNativePoint.R1
        Me.R2 = RobotNativePoint.R2
        Me.R3 = RobotNativePoint.R3
    End Sub
#End Region

End Class
