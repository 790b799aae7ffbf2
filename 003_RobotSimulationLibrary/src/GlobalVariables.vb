' Defines the library's shared enumerations, process-wide constants and shared state, a set of
' string keys, and static helpers that turn strings, indexes and axis addresses into Joint values.
' Enumerators only groups enum types, GlobalVariables holds constants plus shared fields that any
' caller may read or replace, and PublicFunctions works on top of both. GetJointFromAddress reads
' GlobalVariables.oRobot, so that field must be assigned before the call.
' GetRobotLinkedMotionDirection works on the robot passed in instead. The string helpers uppercase
' with the invariant culture, so their matching does not change with the machine's regional
' settings.
Option Strict On
Option Explicit On
Imports System.Globalization

Public Class Enumerators

    Public Enum AxisType
        Linear
        Rotary
    End Enum

    Public Enum ClockDirection
        CW
        CCW
    End Enum

    Public Enum CollisionState
        NOT_CHECKED
        NONE
        COLLISION
    End Enum

    Public Enum ConfigurationCompatibility
        PartOnRobot_Only
        PartOnTable_Only
        PartOnRobotAndOnTable
    End Enum

    Public Enum Direction
        ''' <summary>
        ''' The underlying values 1 and -1 let a member be converted to an integer and used directly
        ''' as a sign multiplier.
        ''' </summary>
        Positive = 1
        Negative = -1
    End Enum

    Public Enum FrameType
        Tool
        Base
    End Enum

    Public Enum FirstMoveType
        JointLinear
        AxisLinear
        AxisJointLinear
    End Enum

    Public Enum FixtureOffsetDatabaseType
        RobotControler
        FixtureOffsetDatabase
    End Enum

    Public Enum JogDirection
    JogRight
    JogLeft
    JogUp
    JogDown
    JogOut
    JogIn
    JogRollPos
    JogRollNeg
    JogPitchPos
    JogPitchNeg
    JogYawPos
    JogYawNeg
    End Enum

    Public Enum JogSpeed
        ''' <summary>
        ''' Each member's numeric value equals its speed level, so converting Speed3 to an integer
        ''' gives 3.
        ''' </summary>
        Speed1 = 1
        Speed2 = 2
        Speed3 = 3
        Speed4 = 4
        Speed5 = 5
    End Enum

    Public Enum JogType
        JOINT
        TCP
        HEAD
        TABLE
        DynamicJogging
    End Enum

    Public Enum Joint
        ''' <summary>
        ''' A1 starts at 1 and each later member adds one, so A6 = 6, E1 = 7 and E12 = 18. This
        ''' matches the numbering used by GetJointFromIndex and the 18 in _TotalNumberOfAxis.
        ''' </summary>
        A1 = 1
        A2
        A3
        A4
        A5
        A6
        E1
        E2
        E3
        E4
        E5
        E6
        E7
        E8
        E9
        E10
        E11
        E12
    End Enum

    Public Enum MachinePart
        None
        Table
        Head
    End Enum

    Public Enum Mode
        Automatic
        Manual
    End Enum

    Public Enum OnOffState
        IsON
        IsOFF
    End Enum

    Public Enum OutputType
        Robot
        CNC
        XML
    End Enum

    Public Enum PartPosition
        Table
        Head
    End Enum

    Public Enum Plane
        XY
        YZ
        ZX
        Other
    End Enum

    Public Enum RobotAxisLimit
        Min
        Max
        UnSet
        AsMTD
    End Enum

    Public Enum RobotMoveType
        ''' <summary>
        ''' The explicit values 0, 1, 9 and 10 have gaps between them, so any code that stores or
        ''' compares the numeric value must use these exact numbers rather than counting upward.
        ''' </summary>
        Joint = 0
        Linear = 1
        Circular = 9
        ProfiNet = 10
    End Enum

    Public Enum RotaryConventionType
        Euler
        Quaternion
        AxisAngle
        HeadHead
        HeadHeadHead
        OnlyR4
        R4AndOtherCombination
        OpalV0
        Q1Q2Q3Q4_AxisOrientation
    End Enum

    Public Enum Rotations
        R1
        R2
        R3
        R4
        A11
        A12
        A21
        A22
        A31
    End Enum

    Public Enum Solver
        Unknown
        Simpost1
        Simpost2
        Pieper
        Automatic
    End Enum

    Public Enum SpaceConstraint
        MachineTool
        Toolpath
        Direction
    End Enum

    Public Enum TimeStyle
        Days
        Hour
        Minutes
        Seconds
        HourMinutesSeconds
    End Enum

    Public Enum ToolAxisConstraint
        None
        Direction
        Plane
    End Enum

    Public Enum ToolConstraint
        Away
        Fixed
        Follow
        Free
        Given
        Point
        Towards
        Vector
        ReverseZ
        Normal
        Normals
        Tool
        Guide
        UserDefined
        Both
        ToolCoordinatesKeepDirection
    End Enum

    Public Enum ToolDatabaseType
        RobotControler
        SpindleCalibration_ToolLengthDatabase
        SpindleCalibration_ToolGaugeLength
        ToolDatabase
        Calibration
    End Enum

    Public Enum Units
        Metric
        Imperial
    End Enum

    Public Enum XYZ
        X
        Y
        Z
        NotSet
        OT6CartesianMachine
        OT7CartesianAdvancedMachine
    End Enum

End Class

''' <summary>
''' Local variables used in the whole code.
''' </summary>
Friend Class GlobalVariables
    ''' <summary>
    ''' 18 is the 6 robot axes plus the 12 external axes, one for each member of the Joint enum.
    ''' </summary>
    Public Const _TotalNumberOfAxis As Int32 = 18
    Public Const _TotalNumberOfRobotAxis As Int32 = 6
    Public Const _TotalNumberOfExternalAxis As Int32 = 12
    Public Const _MessageBoxTitle As String = "PowerMill Robot Postprocessor"
    Public Const _SpaceReplacementChar As Char = "_"c
    ''' <summary>
    ''' This is the robot that GetJointFromAddress compares against. As a reference field it is
    ''' Nothing until something assigns it.
    ''' </summary>
    Public Shared oRobot As RobotSimulation
    ' the class of robot is a global variable
    '<Robot objects>
    Public Shared oAUTODESK As Robots.AUTODESK.AUTODESKRobot
    Public Shared oFANUC As Robots.FANUC.FANUCRobot
    Public Shared oKUKA As Robots.KUKA.KUKARobot
    Public Shared oABB As Robots.ABB.ABBRobot
    Public Shared oMOTOMAN As Robots.MOTOMAN.MOTOMANRobot
    Public Shared oSTAUBLI As Robots.STAUBLI.STAUBLIRobot
    Public Shared oHYUNDAI As Robots.HYUNDAI.HYUNDAIRobot
    Public Shared oKAWASAKI As Robots.KAWASAKI.KAWASAKIRobot
    Public Shared oCOMAU As Robots.COMAU.COMAURobot
    Public Shared oNACHI As Robots.NACHI.NACHIRobot
    Public Shared oUNIVERSAL As Robots.UNIVERSAL.UNIVERSALRobot
    Public Shared oEPSON As Robots.EPSON.EPSONRobot
    Public Shared oHIWIN As Robots.HIWIN.HIWINRobot
    Public Shared oMITSUBISHI As Robots.MITSUBISHI.MITSUBISHIRobot
    Public Shared oREIS As Robots.REIS.REISRobot
    Public Shared oPANASONIC As Robots.PANASONIC.PANASONICRobot
    '</Robot objects>
    Public Shared oCurrentDecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    ''' <summary>
    ''' Passing False for useUserOverride ignores the user's regional overrides, so this format
    ''' always uses the en-US decimal separator "." whatever the machine is set to.
    ''' </summary>
    Public Shared _nfi As NumberFormatInfo = (New CultureInfo("en-US", False)).NumberFormat
    Public Shared _InvariantCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
    Public Shared StopPostprocessing As Boolean = False
End Class

Public Class PublicVariables
    Public Const PRI_ROBOTMOVETYPE As String = "PRI:ROBOTMOVETYPE"
    Public Const PM_FEED As String = "FEED"
    Public Const PM_TIME As String = "TIME"
    Public Const PM_MOVETYPE As String = "MOVETYPE"
    Public Const PM_COMPTYPE As String = "COMPTYPE"
    Public Const PM_TOOL As String = "TOOL"
    Public Const PM_SPINDLESPEED As String = "SPINDLESPEED"
    Public Const PM_GEOMETRY As String = "GEOMETRY"
    Public Const PM_CONTACT_NORMAL_VECTOR As String = "CONTACT_NORMAL_VECTOR"
    Public Const PM_COLLISION_STATE As String = "COLLISION_STATE"
End Class

''' <summary>
''' Public functions used in several places.
''' </summary>
Public Class PublicFunctions

    ''' <param name="aRobot">The machine tool</param>
    Public Shared Function GetRobotLinkedMotionDirection(ByVal aRobot As RobotSimulation) As Integer
        ' The result comes from the signs of the A2 and A3 axis vectors, read on the horizontal
        ' component that is not the main axis. For example, with main axis X, A2.Y = 1 and A3.Y =
        ' 1 give 1 * 1 * -1 = -1, while A3.Y = -0.5 gives 1. If either component is zero,
        ' Math.Sign returns 0 and so does the result.
        Dim Axis2Vector As MathObjects.Vector = aRobot.A2.AxisVector
        Dim Axis3Vector As MathObjects.Vector = aRobot.A3.AxisVector
        Select Case aRobot.MainAxis
            Case Enumerators.XYZ.X
                Return Math.Sign(Axis3Vector.Y) * Math.Sign(Axis2Vector.Y) * -1
            Case Enumerators.XYZ.Y
                Return Math.Sign(Axis3Vector.X) * Math.Sign(Axis2Vector.X) * -1
            ' A Z main axis is rejected with an exception. Any other value, such as NotSet, falls
            ' through to the final return.
            Case Enumerators.XYZ.Z
                Throw New System.Exception("GetRobotAxis3Direction -> Unsupported kinematic: robot main axis can't be 'Z'")
        End Select
        ' For an Integer, Nothing is 0, so unhandled main-axis values return 0, the same as a zero
        ' vector component.
        Return Nothing


    End Function

    Public Shared Function GetCollisionStateFromString(ByVal Value As String) As RobotSimulationLibrary.Enumerators.CollisionState
        ' The match ignores case, so "none" gives NONE. A Nothing argument throws
        ' NullReferenceException on the ToUpper call.
        Select Case Value.ToUpper(GlobalVariables._InvariantCulture)
            Case "NONE"
                Return RobotSimulationLibrary.Enumerators.CollisionState.NONE
            Case "COLLISION"
                Return RobotSimulationLibrary.Enumerators.CollisionState.COLLISION
            Case "NOTCHECKED", "NOT_CHECKED"
                Return RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
            ' Any unrecognised text gives NOT_CHECKED, so a misspelt state cannot be told apart
            ' from an explicit "NOT_CHECKED".
            Case Else
                Return RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
        End Select
    End Function

    Public Shared Function IsARobotAxis(ByVal Joint As RobotSimulationLibrary.Enumerators.Joint) As Boolean
        ' Returns True only for A1 to A6, the members with values 1 to 6. All E joints give False.
        If Joint = Enumerators.Joint.A1 OrElse _
           Joint = Enumerators.Joint.A2 OrElse _
           Joint = Enumerators.Joint.A3 OrElse _
           Joint = Enumerators.Joint.A4 OrElse _
           Joint = Enumerators.Joint.A5 OrElse _
           Joint = Enumerators.Joint.A6 Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function GetJointFromAddress(ByVal AxisAddress As String) As RobotSimulationLibrary.Enumerators.Joint
        ' Only the input is uppercased; the stored Address values are compared as they are. A
        ' match therefore relies on each axis address already being held in upper case.
        Dim UpperAddress As String = AxisAddress.ToUpper(GlobalVariables._InvariantCulture)
        ' The axes are tested in order from A1 to E12. If two axes share an address, the earlier
        ' one in this order is returned.
        If UpperAddress = GlobalVariables.oRobot.A1.Address Then
            Return Enumerators.Joint.A1
        ElseIf UpperAddress = GlobalVariables.oRobot.A2.Address Then
            Return Enumerators.Joint.A2
        ElseIf UpperAddress = GlobalVariables.oRobot.A3.Address Then
            Return Enumerators.Joint.A3
        ElseIf UpperAddress = GlobalVariables.oRobot.A4.Address Then
            Return Enumerators.Joint.A4
        ElseIf UpperAddress = GlobalVariables.oRobot.A5.Address Then
            Return Enumerators.Joint.A5
        ElseIf UpperAddress = GlobalVariables.oRobot.A6.Address Then
            Return Enumerators.Joint.A6
        ElseIf UpperAddress = GlobalVariables.oRobot.E1.Address Then
            Return Enumerators.Joint.E1
        ElseIf UpperAddress = GlobalVariables.oRobot.E2.Address Then
            Return Enumerators.Joint.E2
        ElseIf UpperAddress = GlobalVariables.oRobot.E3.Address Then
            Return Enumerators.Joint.E3
        ElseIf UpperAddress = GlobalVariables.oRobot.E4.Address Then
            Return Enumerators.Joint.E4
        ElseIf UpperAddress = GlobalVariables.oRobot.E5.Address Then
            Return Enumerators.Joint.E5
        ElseIf UpperAddress = GlobalVariables.oRobot.E6.Address Then
            Return Enumerators.Joint.E6
        ElseIf UpperAddress = GlobalVariables.oRobot.E7.Address Then
            Return Enumerators.Joint.E7
        ElseIf UpperAddress = GlobalVariables.oRobot.E8.Address Then
            Return Enumerators.Joint.E8
        ElseIf UpperAddress = GlobalVariables.oRobot.E9.Address Then
            Return Enumerators.Joint.E9
        ElseIf UpperAddress = GlobalVariables.oRobot.E10.Address Then
            Return Enumerators.Joint.E10
        ElseIf UpperAddress = GlobalVariables.oRobot.E11.Address Then
            Return Enumerators.Joint.E11
        ElseIf UpperAddress = GlobalVariables.oRobot.E12.Address Then
            Return Enumerators.Joint.E12
        Else
            ' An address that matches no axis is an error rather than a default joint, so callers
            ' must handle the exception.
            Throw New System.Exception("GetJointFromAddress -> Unknown robot joint: " & AxisAddress)
        End If
    End Function

    Public Shared Function GetJointFromString(ByVal Joint As String) As RobotSimulationLibrary.Enumerators.Joint
        ' The match ignores case, so "e10" gives E10. Whitespace is not trimmed, so " A1" reaches
        ' Case Else and throws.
        Select Case Joint.ToUpper(GlobalVariables._InvariantCulture)
            Case "A1"
                Return Enumerators.Joint.A1
            Case "A2"
                Return Enumerators.Joint.A2
            Case "A3"
                Return Enumerators.Joint.A3
            Case "A4"
                Return Enumerators.Joint.A4
            Case "A5"
                Return Enumerators.Joint.A5
            Case "A6"
                Return Enumerators.Joint.A6

            Case "E1"
                Return Enumerators.Joint.E1
            Case "E2"
                Return Enumerators.Joint.E2
            Case "E3"
                Return Enumerators.Joint.E3
            Case "E4"
                Return Enumerators.Joint.E4
            Case "E5"
                Return Enumerators.Joint.E5
            Case "E6"
                Return Enumerators.Joint.E6
            Case "E7"
                Return Enumerators.Joint.E7
            Case "E8"
                Return Enumerators.Joint.E8
            Case "E9"
                Return Enumerators.Joint.E9
            Case "E10"
                Return Enumerators.Joint.E10
            Case "E11"
                Return Enumerators.Joint.E11
            Case "E12"
                Return Enumerators.Joint.E12

            Case Else
                Throw New System.Exception("GetJointFromString -> Unknown robot joint: " & Joint)
        End Select
    End Function

    Public Shared Function GetJointFromIndex(ByVal JointNumber As Int32) As RobotSimulationLibrary.Enumerators.Joint
        ' The mapping is 1-based and follows the enum's own values: 6 gives A6, 7 gives E1 and 18
        ' gives E12. So converting the returned Joint to an integer gives back the index.
        Select Case JointNumber
            Case 1
                Return Enumerators.Joint.A1
            Case 2
                Return Enumerators.Joint.A2
            Case 3
                Return Enumerators.Joint.A3
            Case 4
                Return Enumerators.Joint.A4
            Case 5
                Return Enumerators.Joint.A5
            Case 6
                Return Enumerators.Joint.A6
            Case 7
                Return Enumerators.Joint.E1
            Case 8
                Return Enumerators.Joint.E2
            Case 9
                Return Enumerators.Joint.E3
            Case 10
                Return Enumerators.Joint.E4
            Case 11
                Return Enumerators.Joint.E5
            Case 12
                Return Enumerators.Joint.E6
            Case 13
                Return Enumerators.Joint.E7
            Case 14
                Return Enumerators.Joint.E8
            Case 15
                Return Enumerators.Joint.E9
            Case 16
                Return Enumerators.Joint.E10
            Case 17
                Return Enumerators.Joint.E11
            Case 18
                Return Enumerators.Joint.E12
            ' Any index outside 1 to 18, including 0, throws an exception instead of returning a
            ' value.
            Case Else
                Throw New System.Exception("'GetJointFromIndex' -> Unknown joint number: " & JointNumber.ToString)
        End Select
    End Function

End Class
