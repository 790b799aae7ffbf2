Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.MathTools.EulerAngles

' The robot brands that RobotSimulation.LoadRobotObjectClass creates. Each brand sets its names and
' conventions on RobotBase and fills its own point class from a simulated point.

Namespace Robots.AUTODESK
    ''' <summary>Neutral robot (also used for every machine that is no robot): position, tool axis, orientation vector and ZYX angles.</summary>
    Public Class AUTODESKRobot
        Inherits RobotBase
        ''' <summary>
        ''' Only the rotary and workplane names are set. Axis names, convention type and Euler
        ''' convention stay as RobotBase leaves them, and GetPointAngles then uses those.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oRotaryNames = {"RZ", "RY", "RX", "R4"}
            sBaseWorkplaneName = "Workplane" : sToolWorkplaneName = "Tool"
        End Sub
        ''' <summary>
        ''' Copies position, tool axis (I, J, K) and orientation vector (U, V, W) as the point
        ''' reports them, then adds R1–R3 from GetPointAngles. The same FromTransformMatrix flag
        ''' goes to every accessor, so all twelve values come from one source.
        ''' </summary>
        Public Function ConvertPowerMILLPointToAutodeskPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As AUTODESKPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New AUTODESKPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix),
                .I = oPoint.I(FromTransformMatrix), .J = oPoint.J(FromTransformMatrix), .K = oPoint.K(FromTransformMatrix),
                .U = oPoint.U(FromTransformMatrix), .V = oPoint.V(FromTransformMatrix), .W = oPoint.W(FromTransformMatrix),
                .R1 = e.R1, .R2 = e.R2, .R3 = e.R3}
        End Function
    End Class
    ''' <summary>
    ''' A plain holder with no rounding, so printing code chooses the precision.
    ''' </summary>
    Public Class AUTODESKPoint
        Public X, Y, Z, I, J, K, U, V, W, R1, R2, R3 As Double
    End Class
End Namespace

Namespace Robots.PANASONIC
    Public Class PANASONICRobot
        Inherits RobotBase
        ''' <summary>
        ''' Same rotary names as the neutral robot and no Euler convention of its own. Only the
        ''' workplane names differ.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oRotaryNames = {"RZ", "RY", "RX", "R4"}
            sBaseWorkplaneName = "USER" : sToolWorkplaneName = "TOOL"
        End Sub
        ''' <summary>
        ''' Field for field the same conversion as the AUTODESK one, returned as a separate point
        ''' type.
        ''' </summary>
        Public Function ConvertPowerMILLPointToPANASONICPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As PANASONICPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New PANASONICPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix),
                .I = oPoint.I(FromTransformMatrix), .J = oPoint.J(FromTransformMatrix), .K = oPoint.K(FromTransformMatrix),
                .U = oPoint.U(FromTransformMatrix), .V = oPoint.V(FromTransformMatrix), .W = oPoint.W(FromTransformMatrix),
                .R1 = e.R1, .R2 = e.R2, .R3 = e.R3}
        End Function
    End Class
    ''' <summary>
    ''' Same twelve fields as AUTODESKPoint, kept as a separate type for this brand.
    ''' </summary>
    Public Class PANASONICPoint
        Public X, Y, Z, I, J, K, U, V, W, R1, R2, R3 As Double
    End Class
End Namespace

Namespace Robots.KUKA
    ''' <summary>KUKA: A, B, C (ZYX), Status and Turn bits.</summary>
    Public Class KUKARobot
        Inherits RobotBase
        ''' <summary>
        ''' Keeps the inherited axis names and Euler convention. Of the inherited calibration
        ''' position, only A2 and A3 are changed, to -90 and 90.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oRotaryNames = {"A", "B", "C", ""}
            oCalibrationPosition.A2 = -90 : oCalibrationPosition.A3 = 90
        End Sub
        ''' <summary>
        ''' A, B, C are R1, R2, R3 of GetPointAngles in that order. Status example: behind axis 1,
        ''' elbow up, A5 = 10 gives 1 + 2 + 0 = 3, which Status(True, True) prints as 'B011'.
        ''' </summary>
        Public Function ConvertPowerMILLPointToKukaPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As KUKAPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Dim p As New KUKAPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .A = e.R1, .B = e.R2, .C = e.R3}
            ' Status: bit 0 wrist behind axis 1, bit 1 elbow up (A3 at or above the arm angle), bit 2 A5 not positive.
            p.StatusValue = If(IsFront(oPoint, FromTransformMatrix), 0, 1) + If(IsElbowUp(oPoint), 2, 0) + If(oPoint.A5 <= 0, 4, 0)
            ' Turn: bit n set when axis n+1 is negative.
            Dim dAxes() As Double = {oPoint.A1, oPoint.A2, oPoint.A3, oPoint.A4, oPoint.A5, oPoint.A6}
            ' Turn example: A2 = -90 and A5 = -30 set bits 1 and 4, giving 2 + 16 = 18, which Turn
            ' prints as 010010. An axis at exactly 0 counts as positive and leaves its bit clear.
            For iAxis As Integer = 0 To 5
                ' Shifting 1 left by the zero-based index sets bit iAxis. Each axis is tested
                ' once, so the value stays between 0 and 63.
                If dAxes(iAxis) < 0 Then p.TurnValue += 1 << iAxis
            Next
            Return p
        End Function
    End Class
    ''' <summary>
    ''' Holds the raw numbers; Status and Turn only format StatusValue and TurnValue and never
    ''' recompute them.
    ''' </summary>
    Public Class KUKAPoint
        Public X, Y, Z, A, B, C As Double
        Public StatusValue As Integer
        Public TurnValue As Integer
        ''' <summary>Status: three binary digits, in KRL form 'B010' when Formatted; the number when not Binary.</summary>
        Default Public ReadOnly Property Status(ByVal Formatted As Boolean, ByVal Binary As Boolean) As String
            Get
                Return Format(StatusValue, 3, Binary, Formatted)
            End Get
        End Property
        ''' <summary>Turn: six binary digits, in KRL form 'B000010' when Formatted; the number when not Binary.</summary>
        Public ReadOnly Property Turn(ByVal Formatted As Boolean, ByVal Binary As Boolean) As String
            Get
                Return Format(TurnValue, 6, Binary, Formatted)
            End Get
        End Property
        ''' <summary>
        ''' The binary form uses Convert.ToString in base 2, left-padded with zeros to Digits. For
        ''' example, 3 with 3 digits gives 011, or 'B011' when Formatted. PadLeft never cuts, so a
        ''' longer value prints in full. When Binary is false, Digits and Formatted are ignored.
        ''' </summary>
        Private Shared Function Format(ByVal Value As Integer, ByVal Digits As Integer, ByVal Binary As Boolean, ByVal Formatted As Boolean) As String
            If Not Binary Then Return Value.ToString(Globalization.CultureInfo.InvariantCulture)
            Dim s As String = Convert.ToString(Value, 2).PadLeft(Digits, "0"c)
            If Formatted Then Return "'B" & s & "'"
            Return s
        End Function
    End Class
End Namespace

Namespace Robots.REIS
    Public Class REISRobot
        Inherits RobotBase
        ''' <summary>
        ''' Only the rotary names change. The Euler convention and workplane names stay as
        ''' inherited, so A, B, C follow the inherited convention.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oRotaryNames = {"A", "B", "C", ""}
        End Sub
        ''' <summary>
        ''' Position plus the three angles only; no configuration or turn data is produced for this
        ''' brand.
        ''' </summary>
        Public Function ConvertPowerMILLPointToReisPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As REISPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New REISPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .A = e.R1, .B = e.R2, .C = e.R3}
        End Function
    End Class
    ''' <summary>
    ''' Six values, same order as KUKAPoint but without Status or Turn.
    ''' </summary>
    Public Class REISPoint
        Public X, Y, Z, A, B, C As Double
    End Class
End Namespace

Namespace Robots.ABB
    ''' <summary>ABB: quaternion orientation, cf1/cf4/cf6 quarters and cfx.</summary>
    Public Class ABBRobot
        Inherits RobotBase
        ''' <summary>
        ''' Axis names are indexed by joint number with slot 0 empty: 1–6 are rax_1 to rax_6, 7–12
        ''' are eax_a to eax_f, and 13–18 are E7 to E12. The Quaternion convention type goes with
        ''' the four rotary names q1–q4.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "rax_1", "rax_2", "rax_3", "rax_4", "rax_5", "rax_6", "eax_a", "eax_b", "eax_c", "eax_d", "eax_e", "eax_f", "E7", "E8", "E9", "E10", "E11", "E12"}
            oRotaryNames = {"q1", "q2", "q3", "q4"}
            oConventionType = Enumerators.RotaryConventionType.Quaternion
            ' Euler angles shown beside the quaternion: about the fixed X, Y, Z axes (EulerZYX of RAPID).
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "wobjdata" : sToolWorkplaneName = "tooldata"
        End Sub

        ''' <summary>Quaternion of the frame (X, Y, Z axes); d receives its Euler angles in degrees.</summary>
        Public Overloads Function GetBaseWorkplaneAngles(ByVal vX As Vector, ByVal vY As Vector, ByVal vZ As Vector, ByRef d As EulerAngle) As Quaternion
            ' The frame comes from vX and vZ through GetFrame. The quaternion is returned and the
            ' Euler angles go out through d, both from that one matrix.
            Dim oFrame As Matrix3x3 = GetFrame(vX, vZ)
            ' Uses BaseDataEulerConvention, and ToUnit puts the angles in degrees whatever unit
            ' the caller works in.
            d = ToUnit(GetEulerAngles(BaseDataEulerConvention, oFrame, True), MathTools.enumAngleUnit.Degree)
            Return GetQuaternionFromMatrix3x3(oFrame)
        End Function
        ''' <summary>
        ''' Tool frames are handled exactly like base frames, so both share one quaternion path and
        ''' one Euler convention.
        ''' </summary>
        Public Overloads Function GetToolWorkplaneAngles(ByVal vX As Vector, ByVal vY As Vector, ByVal vZ As Vector, ByRef d As EulerAngle) As Quaternion
            Return GetBaseWorkplaneAngles(vX, vY, vZ, d)
        End Function
        ''' <summary>
        ''' The reverse path: quaternion to 3x3 matrix, then Euler angles in
        ''' BaseDataEulerConvention, in the unit the caller asks for.
        ''' </summary>
        Public Function GetBaseWorkplaneEulerAngles(ByVal oQuaternion As Quaternion, ByVal Unit As MathTools.enumAngleUnit) As EulerAngle
            Return ToUnit(GetEulerAngles(BaseDataEulerConvention, MathTools.Matrix.GetMatrix3x3FromQuaternion(oQuaternion)), Unit)
        End Function
        Public Function GetToolWorkplaneEulerAngles(ByVal oQuaternion As Quaternion, ByVal Unit As MathTools.enumAngleUnit) As EulerAngle
            Return GetBaseWorkplaneEulerAngles(oQuaternion, Unit)
        End Function

        ''' <summary>
        ''' Orientation comes from the point frame as a quaternion, not from GetPointAngles, so the
        ''' Euler convention does not affect Q1–Q4.
        ''' </summary>
        Public Function ConvertPowerMILLPointToABBPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As ABBPoint
            Dim q As Quaternion = GetQuaternionFromMatrix3x3(GetPointFrame(oPoint, FromTransformMatrix))
            ' CF1, CF4 and CF6 are GetQuadrant of A1, A4 and A6. CFX example: in front, elbow up
            ' and not flipped gives 0; behind, elbow down and flipped gives 4 + 2 + 1 = 7.
            Return New ABBPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix),
                .Q1 = q.Q1, .Q2 = q.Q2, .Q3 = q.Q3, .Q4 = q.Q4,
                .CF1 = GetQuadrant(oPoint.A1), .CF4 = GetQuadrant(oPoint.A4), .CF6 = GetQuadrant(oPoint.A6),
                .CFX = If(IsFront(oPoint, FromTransformMatrix), 0, 4) + If(IsElbowUp(oPoint), 0, 2) + If(IsWristFlipped(oPoint), 1, 0)}
        End Function
    End Class
    ''' <summary>
    ''' Q1–Q4 keep the order GetQuaternionFromMatrix3x3 returns them in. The configuration stays as
    ''' integers for the printing code to format.
    ''' </summary>
    Public Class ABBPoint
        Public X, Y, Z, Q1, Q2, Q3, Q4 As Double
        Public CF1, CF4, CF6, CFX As Integer
    End Class
End Namespace

Namespace Robots.FANUC
    ''' <summary>FANUC: W, P, R about the fixed X, Y, Z axes; configuration "F/N U/D T/B, t1, t4, t6".</summary>
    Public Class FANUCRobot
        Inherits RobotBase
        ''' <summary>
        ''' Joint names are J1–J6, then E1–E12 by joint number, with slot 0 empty. The extrinsic
        ''' X-Y-Z angles map to W, P, R in that order.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "J1", "J2", "J3", "J4", "J5", "J6", "E1", "E2", "E3", "E4", "E5", "E6", "E7", "E8", "E9", "E10", "E11", "E12"}
            oRotaryNames = {"W", "P", "R", ""}
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "UFRAME" : sToolWorkplaneName = "UTOOL"
        End Sub
        ''' <summary>
        ''' Config0–2 are letters: F if the wrist is flipped else N, U if the elbow is up else D, T
        ''' if in front else B. Config3–5 are GetTurn of A1, A4 and A6, kept as integers.
        ''' </summary>
        Public Function ConvertPowerMILLPointToFanucPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As FANUCPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New FANUCPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .W = e.R1, .P = e.R2, .R = e.R3,
                .Config0 = If(IsWristFlipped(oPoint), "F", "N"), .Config1 = If(IsElbowUp(oPoint), "U", "D"), .Config2 = If(IsFront(oPoint, FromTransformMatrix), "T", "B"),
                .Config3 = GetTurn(oPoint.A1), .Config4 = GetTurn(oPoint.A4), .Config5 = GetTurn(oPoint.A6)}
        End Function
    End Class
    ''' <summary>
    ''' The configuration letters and turn numbers are stored separately, so the printer can
    ''' assemble the configuration string.
    ''' </summary>
    Public Class FANUCPoint
        Public X, Y, Z, W, P, R As Double
        Public Config0, Config1, Config2 As String
        Public Config3, Config4, Config5 As Integer
    End Class
End Namespace

Namespace Robots.MOTOMAN
    ''' <summary>MOTOMAN: Rx, Ry, Rz about the fixed axes; RCONF flags.</summary>
    Public Class MOTOMANRobot
        Inherits RobotBase
        ''' <summary>
        ''' Joints 1–6 are lettered S, L, U, R, B, T, so A1 is S, A4 is R and A6 is T, as the RCONF
        ''' flags use them.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "S", "L", "U", "R", "B", "T", "E1", "E2", "E3", "E4", "E5", "E6", "E7", "E8", "E9", "E10", "E11", "E12"}
            oRotaryNames = {"Rx", "Ry", "Rz", ""}
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "USER FRAME" : sToolWorkplaneName = "TOOL"
        End Sub
        ''' <summary>
        ''' Each Type flag is 0 or 1. Type2 and Type3 invert IsElbowUp and IsFront, so an elbow-up
        ''' posture in front gives 0 for both. Type4–6 use the absolute angle: A6 = -200 and A6 =
        ''' 200 both give Type5 = 1, while 179.9 gives 0.
        ''' </summary>
        Public Function ConvertPowerMILLPointToMotomanPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As MOTOMANPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            ' RCONF: flip, lower arm, back, R >= 180, T >= 180, S >= 180 (1 when true).
            Return New MOTOMANPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .RX = e.R1, .RY = e.R2, .RZ = e.R3,
                .Type1 = If(IsWristFlipped(oPoint), 1, 0), .Type2 = If(IsElbowUp(oPoint), 0, 1), .Type3 = If(IsFront(oPoint, FromTransformMatrix), 0, 1),
                .Type4 = If(Math.Abs(oPoint.A4) >= 180, 1, 0), .Type5 = If(Math.Abs(oPoint.A6) >= 180, 1, 0), .Type6 = If(Math.Abs(oPoint.A1) >= 180, 1, 0)}
        End Function
    End Class
    ''' <summary>
    ''' Six coordinates and six 0/1 flags, in RCONF order Type1 to Type6.
    ''' </summary>
    Public Class MOTOMANPoint
        Public X, Y, Z, RX, RY, RZ As Double
        Public Type1, Type2, Type3, Type4, Type5, Type6 As Integer
    End Class
End Namespace

Namespace Robots.STAUBLI
    ''' <summary>
    ''' Three two-value enums of this namespace; KAWASAKI declares its own enums with the same type
    ''' names but different members.
    ''' </summary>
    Public Enum enumShoulder
        righty
        lefty
    End Enum
    Public Enum enumElbow
        epositive
        enegative
    End Enum
    Public Enum enumWrist
        wpositive
        wnegative
    End Enum
    ''' <summary>STAUBLI: Rx, then Ry, then Rz about the moving axes; shoulder, elbow and wrist configuration.</summary>
    Public Class STAUBLIRobot
        Inherits RobotBase
        ''' <summary>
        ''' Uses enumEulerConvention.XYZ, not X_Y_Z_EXTRINSIC as FANUC, MOTOMAN and others do, so
        ''' the same frame gives different angle values here.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "J1", "J2", "J3", "J4", "J5", "J6", "E1", "E2", "E3", "E4", "E5", "E6", "E7", "E8", "E9", "E10", "E11", "E12"}
            oRotaryNames = {"Rx", "Ry", "Rz", ""}
            oEulerConvention = enumEulerConvention.XYZ
            sBaseWorkplaneName = "frame" : sToolWorkplaneName = "tool"
        End Sub
        ''' <summary>
        ''' In front maps to righty, elbow up to epositive and wrist flipped to wnegative. The three
        ''' tests are independent of one another.
        ''' </summary>
        Public Function ConvertPowerMILLPointToStaubliPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As STAUBLIPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New STAUBLIPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .Rx = e.R1, .Ry = e.R2, .Rz = e.R3,
                .ShoulderConfiguration = If(IsFront(oPoint, FromTransformMatrix), enumShoulder.righty, enumShoulder.lefty),
                .ElbowConfiguration = If(IsElbowUp(oPoint), enumElbow.epositive, enumElbow.enegative),
                .WristConfiguration = If(IsWristFlipped(oPoint), enumWrist.wnegative, enumWrist.wpositive)}
        End Function
    End Class
    ''' <summary>
    ''' Configuration is held as enum values, not flags or strings.
    ''' </summary>
    Public Class STAUBLIPoint
        Public X, Y, Z, Rx, Ry, Rz As Double
        Public ShoulderConfiguration As enumShoulder
        Public ElbowConfiguration As enumElbow
        Public WristConfiguration As enumWrist
    End Class
End Namespace

Namespace Robots.KAWASAKI
    Public Enum enumShoulder
        RIGHTY
        LEFTY
    End Enum
    Public Enum enumElbow
        ABOVE
        BELOW
    End Enum
    Public Enum enumWrist
        UWRIST
        DWRIST
    End Enum
    ''' <summary>KAWASAKI: O, A, T (Z, then Y, then Z about the moving axes); arm configuration words.</summary>
    Public Class KAWASAKIRobot
        Inherits RobotBase
        ''' <summary>
        ''' JT1–JT18 name all eighteen joints. RzRyRz is a Z-Y-Z set, so O, A, T are R1, R2, R3 of
        ''' that convention.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "JT1", "JT2", "JT3", "JT4", "JT5", "JT6", "JT7", "JT8", "JT9", "JT10", "JT11", "JT12", "JT13", "JT14", "JT15", "JT16", "JT17", "JT18"}
            oRotaryNames = {"O", "A", "T", ""}
            oEulerConvention = enumEulerConvention.RzRyRz
            sBaseWorkplaneName = "BASE" : sToolWorkplaneName = "TOOL"
        End Sub
        ''' <summary>
        ''' In front gives RIGHTY, elbow up gives ABOVE and flipped gives DWRIST; otherwise LEFTY,
        ''' BELOW and UWRIST.
        ''' </summary>
        Public Function ConvertPowerMILLPointToKAWASAKIPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As KAWASAKIPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New KAWASAKIPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .R1 = e.R1, .R2 = e.R2, .R3 = e.R3,
                .ShoulderConfiguration = If(IsFront(oPoint, FromTransformMatrix), enumShoulder.RIGHTY, enumShoulder.LEFTY),
                .ElbowConfiguration = If(IsElbowUp(oPoint), enumElbow.ABOVE, enumElbow.BELOW),
                .WristConfiguration = If(IsWristFlipped(oPoint), enumWrist.DWRIST, enumWrist.UWRIST)}
        End Function
    End Class
    ''' <summary>
    ''' Uses the KAWASAKI enums of this namespace, not the STAUBLI ones with the same type names.
    ''' </summary>
    Public Class KAWASAKIPoint
        Public X, Y, Z, R1, R2, R3 As Double
        Public ShoulderConfiguration As enumShoulder
        Public ElbowConfiguration As enumElbow
        Public WristConfiguration As enumWrist
    End Class
End Namespace

Namespace Robots.HYUNDAI
    ''' <summary>HYUNDAI: Rx, Ry, Rz about the fixed axes; configuration bits.</summary>
    Public Class HYUNDAIRobot
        Inherits RobotBase
        ''' <summary>
        ''' Joints 1–6 are named S, H, V, R2, B, R1; external joints are E1–E12.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "S", "H", "V", "R2", "B", "R1", "E1", "E2", "E3", "E4", "E5", "E6", "E7", "E8", "E9", "E10", "E11", "E12"}
            oRotaryNames = {"Rx", "Ry", "Rz", ""}
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "USER COORD" : sToolWorkplaneName = "TOOL"
        End Sub
        ''' <summary>
        ''' ConfigValue bits: 1 when behind, 2 when the elbow is down, 4 when flipped. Behind with
        ''' the elbow up and no flip gives 1; all three give 7.
        ''' </summary>
        Public Function ConvertPowerMILLPointToHYUNDAIPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As HYUNDAIPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New HYUNDAIPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .Rx = e.R1, .Ry = e.R2, .Rz = e.R3,
                .ConfigValue = If(IsFront(oPoint, FromTransformMatrix), 0, 1) + If(IsElbowUp(oPoint), 0, 2) + If(IsWristFlipped(oPoint), 4, 0)}
        End Function
    End Class
    Public Class HYUNDAIPoint
        Public X, Y, Z, Rx, Ry, Rz As Double
        Public ConfigValue As Integer
        ''' <summary>Configuration number, as "&amp;H" hexadecimal when Hexadecimal.</summary>
        Default Public ReadOnly Property Config(ByVal Hexadecimal As Boolean) As String
            Get
                ' X4 gives four upper-case hexadecimal digits, so 7 becomes &H0007. Otherwise the
                ' invariant decimal is returned.
                If Hexadecimal Then Return "&H" & ConfigValue.ToString("X4")
                Return ConfigValue.ToString(Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property
    End Class
End Namespace

Namespace Robots.COMAU
    ''' <summary>COMAU: Z, Y, Z about the moving axes; altitude letters and turn flags.</summary>
    Public Class COMAURobot
        Inherits RobotBase
        ''' <summary>
        ''' Axis names ax_1 to ax_18 by joint number. a, e, r are the three angles of the RzRyRz
        ''' convention.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "ax_1", "ax_2", "ax_3", "ax_4", "ax_5", "ax_6", "ax_7", "ax_8", "ax_9", "ax_10", "ax_11", "ax_12", "ax_13", "ax_14", "ax_15", "ax_16", "ax_17", "ax_18"}
            oRotaryNames = {"a", "e", "r", ""}
            oEulerConvention = enumEulerConvention.RzRyRz
            sBaseWorkplaneName = "$UFRAME" : sToolWorkplaneName = "$TOOL"
        End Sub
        Public Function ConvertPowerMILLPointToCOMAUPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As COMAUPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            ' Each letter marks a posture that is not the default: S when behind, E when the elbow
            ' is not up, W when flipped. Behind, elbow up and flipped gives "S W"; in front, up
            ' and not flipped gives an empty string.
            Dim sAltitude As String = (If(IsFront(oPoint, FromTransformMatrix), "", "S ") & If(IsElbowUp(oPoint), "", "E ") & If(IsWristFlipped(oPoint), "W", "")).Trim()
            Dim sTurn As String = ""
            ' A turn of 0 is left out. A1 turn 1 with A6 turn -1 gives "T1:1 T6:-1", and the final
            ' Trim drops the trailing space when T6 is absent.
            If GetTurn(oPoint.A1) <> 0 Then sTurn &= "T1:" & GetTurn(oPoint.A1) & " "
            If GetTurn(oPoint.A4) <> 0 Then sTurn &= "T4:" & GetTurn(oPoint.A4) & " "
            If GetTurn(oPoint.A6) <> 0 Then sTurn &= "T6:" & GetTurn(oPoint.A6)
            Return New COMAUPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .R1 = e.R1, .R2 = e.R2, .R3 = e.R3,
                .Altitude = sAltitude, .Turn = sTurn.Trim()}
        End Function
    End Class
    ''' <summary>
    ''' Altitude and Turn default to empty strings, so an unset point prints no configuration text.
    ''' </summary>
    Public Class COMAUPoint
        Public X, Y, Z, R1, R2, R3 As Double
        Public Altitude As String = ""
        Public Turn As String = ""
    End Class
End Namespace

Namespace Robots.NACHI
    Public Class NACHIRobot
        Inherits RobotBase
        ''' <summary>
        ''' ZYX order; R, P, Y are R1, R2, R3 in that order.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "J1", "J2", "J3", "J4", "J5", "J6", "J7", "J8", "J9", "J10", "J11", "J12", "J13", "J14", "J15", "J16", "J17", "J18"}
            oRotaryNames = {"R", "P", "Y", ""}
            oEulerConvention = enumEulerConvention.ZYX
            sBaseWorkplaneName = "USER COORD" : sToolWorkplaneName = "TOOL"
        End Sub
        Public Function ConvertPowerMILLPointToNACHIPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As NACHIPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            ' Same bit layout as HYUNDAI (1 behind, 2 elbow down, 4 flipped), stored as an
            ' invariant decimal string; behind with the elbow down gives "3".
            Dim iConfig As Integer = If(IsFront(oPoint, FromTransformMatrix), 0, 1) + If(IsElbowUp(oPoint), 0, 2) + If(IsWristFlipped(oPoint), 4, 0)
            Return New NACHIPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .R1 = e.R1, .R2 = e.R2, .R3 = e.R3,
                .Config = iConfig.ToString(Globalization.CultureInfo.InvariantCulture)}
        End Function
    End Class
    Public Class NACHIPoint
        Public X, Y, Z, R1, R2, R3 As Double
        Public Config As String = ""
    End Class
End Namespace

Namespace Robots.UNIVERSAL
    ''' <summary>UNIVERSAL: rotation vector (axis times angle in radians); joints in radians as configuration.</summary>
    Public Class UNIVERSALRobot
        Inherits RobotBase
        ''' <summary>
        ''' AxisAngle is the convention type for points, but an Euler convention is still set for
        ''' GetBaseWorkplaneEulerAngles below.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "Base", "Shoulder", "Elbow", "Wrist1", "Wrist2", "Wrist3", "E1", "E2", "E3", "E4", "E5", "E6", "E7", "E8", "E9", "E10", "E11", "E12"}
            oRotaryNames = {"Rx", "Ry", "Rz", ""}
            oConventionType = Enumerators.RotaryConventionType.AxisAngle
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "Feature" : sToolWorkplaneName = "TCP"
        End Sub
        ''' <summary>
        ''' Turns the frame built from vX and vZ into a four-component axis-angle.
        ''' </summary>
        Public Function GetBaseWorkplaneAxisAngles(ByVal vX As Vector, ByVal vZ As Vector) As AxisAngle4
            Return MathTools.AxisAngles.GetAxisAngle4FromMatrix3x3(GetFrame(vX, vZ))
        End Function
        ''' <summary>
        ''' Delegates to the inherited two-vector GetBaseWorkplaneAngles, which uses the Euler
        ''' convention set in the constructor.
        ''' </summary>
        Public Function GetBaseWorkplaneEulerAngles(ByVal vX As Vector, ByVal vZ As Vector, ByVal Unit As MathTools.enumAngleUnit) As EulerAngle
            Return GetBaseWorkplaneAngles(vX, vZ, Unit)
        End Function
        Public Function ConvertPowerMILLPointToUNIVERSALPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As UNIVERSALPoint
            ' Orientation is the three-component axis-angle of the point frame, not
            ' GetPointAngles. R1–R3 are its Ax, Ay, Az.
            Dim a As AxisAngle3 = MathTools.AxisAngles.GetAxisAngle3FromMatrix3x3(GetPointFrame(oPoint, FromTransformMatrix))
            ' Joints go from degrees to radians, rounded to 5 places with invariant formatting. A2
            ' = -90 gives -1.5708, so Config looks like [0,-1.5708,1.5708,0,1.5708,0].
            Dim sJoints As String = String.Join(",", {oPoint.A1, oPoint.A2, oPoint.A3, oPoint.A4, oPoint.A5, oPoint.A6}.Select(Function(d) Math.Round(d * Math.PI / 180.0, 5).ToString(Globalization.CultureInfo.InvariantCulture)))
            Return New UNIVERSALPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .R1 = a.Ax, .R2 = a.Ay, .R3 = a.Az,
                .Config = "[" & sJoints & "]"}
        End Function
    End Class
    ''' <summary>
    ''' Config holds the bracketed joint list from the conversion, not configuration bits.
    ''' </summary>
    Public Class UNIVERSALPoint
        Public X, Y, Z, R1, R2, R3 As Double
        Public Config As String = ""
    End Class
End Namespace

Namespace Robots.EPSON
    ''' <summary>EPSON: U about Z, V about Y, W about X; hand, elbow, wrist and J4/J6 flags.</summary>
    Public Class EPSONRobot
        Inherits RobotBase
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "J1", "J2", "J3", "J4", "J5", "J6", "J7", "J8", "J9", "J10", "J11", "J12", "J13", "J14", "J15", "J16", "J17", "J18"}
            oRotaryNames = {"U", "V", "W", ""}
            oEulerConvention = enumEulerConvention.ZYX
            sBaseWorkplaneName = "Local" : sToolWorkplaneName = "TLSet"
        End Sub
        ''' <summary>
        ''' The flags are strings ready to print: /R or /L, /A or /B, /F or /NF.
        ''' </summary>
        Public Function ConvertPowerMILLPointToEPSONPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As EPSONPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Dim p As New EPSONPoint(oPoint.X(FromTransformMatrix), oPoint.Y(FromTransformMatrix), oPoint.Z(FromTransformMatrix), e.R1, e.R2, e.R3)
            p.HandConfigurationShortString = If(IsFront(oPoint, FromTransformMatrix), "/R", "/L")
            p.ElbowConfigurationShortString = If(IsElbowUp(oPoint), "/A", "/B")
            p.WristConfigurationShortString = If(IsWristFlipped(oPoint), "/F", "/NF")
            ' J4F is 1 only when |A4| is strictly above 180, so exactly 180 gives /J4F0.
            p.J4FlagString = "/J4F" & If(Math.Abs(oPoint.A4) > 180, 1, 0)
            ' Negative turns become 0: a turn of 2 gives /J6F2, and a turn of -1 gives /J6F0.
            p.J6FlagString = "/J6F" & Math.Max(0, GetTurn(oPoint.A6))
            Return p
        End Function
    End Class
    Public Class EPSONPoint
        ''' <summary>
        ''' X, Y, Z, U, V, W at indexes 0–5, which the properties below read.
        ''' </summary>
        Private ReadOnly dValues() As Double
        Public HandConfigurationShortString As String = ""
        Public ElbowConfigurationShortString As String = ""
        Public WristConfigurationShortString As String = ""
        Public J4FlagString As String = ""
        Public J6FlagString As String = ""
        Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal U As Double, ByVal V As Double, ByVal W As Double)
            dValues = {X, Y, Z, U, V, W}
        End Sub
        Private Function Value(ByVal Index As Integer, ByVal Rounded As Boolean) As Double
            ' Math.Round with its default midpoint rule, e.g. 12.34567 gives 12.346. The stored
            ' value is not changed, so unrounded reads still see full precision.
            If Rounded Then Return Math.Round(dValues(Index), 3)
            Return dValues(Index)
        End Function
        ''' <summary>Coordinates and angles, rounded to 3 decimals when Rounded.</summary>
        Public ReadOnly Property X(Optional ByVal Rounded As Boolean = False) As Double
            Get
                Return Value(0, Rounded)
            End Get
        End Property
        Public ReadOnly Property Y(Optional ByVal Rounded As Boolean = False) As Double
            Get
                Return Value(1, Rounded)
            End Get
        End Property
        Public ReadOnly Property Z(Optional ByVal Rounded As Boolean = False) As Double
            Get
                Return Value(2, Rounded)
            End Get
        End Property
        Public ReadOnly Property U(Optional ByVal Rounded As Boolean = False) As Double
            Get
                Return Value(3, Rounded)
            End Get
        End Property
        Public ReadOnly Property V(Optional ByVal Rounded As Boolean = False) As Double
            Get
                Return Value(4, Rounded)
            End Get
        End Property
        Public ReadOnly Property W(Optional ByVal Rounded As Boolean = False) As Double
            Get
                Return Value(5, Rounded)
            End Get
        End Property
    End Class
End Namespace

Namespace Robots.HIWIN
    ''' <summary>
    ''' Keeps the inherited axis names; A, B, C use the extrinsic X-Y-Z convention.
    ''' </summary>
    Public Class HIWINRobot
        Inherits RobotBase
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oRotaryNames = {"A", "B", "C", ""}
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "BASE" : sToolWorkplaneName = "TOOL"
        End Sub
        Public Function ConvertPowerMILLPointToHIWINPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As HIWINPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            Return New HIWINPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .A = e.R1, .B = e.R2, .C = e.R3}
        End Function
    End Class
    Public Class HIWINPoint
        Public X, Y, Z, A, B, C As Double
    End Class
End Namespace

Namespace Robots.MITSUBISHI
    ''' <summary>MITSUBISHI: A, B, C about the fixed X, Y, Z axes; FL1 posture and FL2 turn flags.</summary>
    Public Class MITSUBISHIRobot
        Inherits RobotBase
        ''' <summary>
        ''' Joint names J1–J18 by joint number with slot 0 empty; A, B, C use the extrinsic X-Y-Z
        ''' convention.
        ''' </summary>
        Public Sub New(ByVal XmlPath As String)
            MyBase.New(XmlPath)
            oAxisNames = {"", "J1", "J2", "J3", "J4", "J5", "J6", "J7", "J8", "J9", "J10", "J11", "J12", "J13", "J14", "J15", "J16", "J17", "J18"}
            oRotaryNames = {"A", "B", "C", ""}
            oEulerConvention = enumEulerConvention.X_Y_Z_EXTRINSIC
            sBaseWorkplaneName = "BASE" : sToolWorkplaneName = "TOOL"
        End Sub
        Public Function ConvertPowerMILLPointToMITSUBISHIPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal FromTransformMatrix As Boolean) As MITSUBISHIPoint
            Dim e As EulerAngle = GetPointAngles(oPoint, FromTransformMatrix)
            ' FL1: bit 2 right (front), bit 1 above (elbow up), bit 0 no flip.
            Dim iFL1 As Integer = If(IsFront(oPoint, FromTransformMatrix), 4, 0) + If(IsElbowUp(oPoint), 2, 0) + If(IsWristFlipped(oPoint), 0, 1)
            ' FL2: turn of J4 in bits 16-19, of J6 in bits 20-23 (two's complement nibbles).
            Dim iFL2 As Integer = ((GetTurn(oPoint.A4) And &HF) << 16) Or ((GetTurn(oPoint.A6) And &HF) << 20)
            ' FL1 example: in front, elbow up, not flipped gives 4 + 2 + 1 = 7. FL2 example: J4
            ' turn 1 and J6 turn -1 give (1 << 16) Or (&HF << 20) = &HF10000, since -1 And &HF is
            ' 15.
            Return New MITSUBISHIPoint With {.X = oPoint.X(FromTransformMatrix), .Y = oPoint.Y(FromTransformMatrix), .Z = oPoint.Z(FromTransformMatrix), .A = e.R1, .B = e.R2, .C = e.R3,
                .FL1Value = iFL1, .FL2Value = iFL2}
        End Function
    End Class
    Public Class MITSUBISHIPoint
        Public X, Y, Z, A, B, C As Double
        Public FL1Value, FL2Value As Integer
        ''' <summary>FL1 as a number, or as hexadecimal digits when Hexadecimal.</summary>
        Public ReadOnly Property Config(ByVal Hexadecimal As Boolean) As String
            Get
                ' X8 pads to eight hexadecimal digits, so FL1 7 prints 00000007. Otherwise the
                ' invariant decimal is returned.
                If Hexadecimal Then Return FL1Value.ToString("X8")
                Return FL1Value.ToString(Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property
        Public ReadOnly Property FL2(ByVal Hexadecimal As Boolean) As String
            Get
                ' Same format as Config: FL2 &HF10000 prints 00F10000 in hexadecimal or 15794176
                ' in decimal.
                If Hexadecimal Then Return FL2Value.ToString("X8")
                Return FL2Value.ToString(Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property
    End Class
End Namespace
