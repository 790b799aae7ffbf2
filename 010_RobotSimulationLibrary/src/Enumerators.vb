''' <summary>
''' Groups the enumerations shared across the library as nested types, so code names them as
''' Enumerators.Joint, Enumerators.Units and so on. Enums without explicit values number their
''' members from 0 upward in declaration order. A few enums fix explicit values, so casts to and
''' from integers give stable numbers.
''' </summary>
Public Class Enumerators

    Public Enum Units
        Metric
        Imperial
    End Enum

    Public Enum XYZ
        X
        Y
        Z
    End Enum

    Public Enum ClockDirection
        CW
        CCW
    End Enum

    Public Enum RobotAxisLimit
        Min
        Max
        UnSet
        AsMTD
    End Enum

    ''' <summary>
    ''' Declared without an access modifier, and nested types in a VB class default to Public, so it
    ''' is as visible as the other enums.
    ''' </summary>
    Enum RotaryConventionType
        Euler
        Quaternion
        AxisAngle
    End Enum

    Public Enum SpaceConstraint
        MachineTool
        Toolpath
    End Enum

    Public Enum ToolAxisConstraint
        None
        Direction
        Plane
    End Enum

    Public Enum Solver
        Unknown
        Simpost1
        Simpost2
        Pieper
    End Enum

    Public Enum Plane
        XY
        YZ
        ZX
        Other
    End Enum

    ''' <summary>
    ''' Numbered 1 to 18 in the same order as AxisSet's fields, A1 to A6 and then E1 to E12. There
    ''' is no member for 0, and AxisSet's Select Case blocks throw for any number outside this
    ''' range.
    ''' </summary>
    Public Enum Joint
        A1 = 1
        A2 = 2
        A3 = 3
        A4 = 4
        A5 = 5
        A6 = 6
        E1 = 7
        E2 = 8
        E3 = 9
        E4 = 10
        E5 = 11
        E6 = 12
        E7 = 13
        E8 = 14
        E9 = 15
        E10 = 16
        E11 = 17
        E12 = 18
    End Enum

    Public Enum AxisType
        Linear
        Rotary
    End Enum

    ''' <summary>
    ''' NOT_CHECKED is 0, so a field of this type that is never assigned reads as NOT_CHECKED.
    ''' </summary>
    Public Enum CollisionState
        NOT_CHECKED
        NONE
        COLLISION
    End Enum

    Public Enum PartPosition
        Table
        Head
    End Enum

    Public Enum MachinePart
        None
        Table
        Head
    End Enum

    ''' <summary>
    ''' Fixed at 1 and -1, so casting a direction to an integer gives a sign factor that can be
    ''' multiplied into a value.
    ''' </summary>
    Public Enum Direction
        Positive = 1
        Negative = -1
    End Enum

    Public Enum OnOffState
        IsON
        IsOFF
    End Enum

    Public Enum FixtureOffsetDatabaseType
        RobotControler
        FixtureOffsetDatabase
    End Enum

    Public Enum Rotations
        R1
        R2
        R3
        R4
    End Enum

    Public Enum FrameType
        Tool
        Base
    End Enum

    Public Enum Mode
        Automatic
        Manual
    End Enum

    Public Enum JogSpeed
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

    Public Enum OutputType
        Robot
        CNC
    End Enum

    ''' <summary>
    ''' Values are explicit and not consecutive, so casting 2 to this type gives no named member.
    ''' </summary>
    Public Enum RobotMoveType
        Joint = 0
        Linear = 1
        Circular = 9
    End Enum

    Public Enum TimeStyle
        Days
        Hour
        Minutes
        Seconds
        HourMinutesSeconds
    End Enum

    Public Enum ConfigurationCompatibility
        PartOnRobot_Only
        PartOnTable_Only
        PartOnRobotAndOnTable
    End Enum

    Public Enum ToolDatabaseType
        RobotControler
        SpindleCalibration_ToolLengthDatabase
        SpindleCalibration_ToolGaugeLength
        ToolDatabase
    End Enum

    Public Enum ToolConstraint
        Away
        Fixed
        Follow
        Free
        ''' <summary>
        ''' The brackets escape the name so that Given is read as an identifier.
        ''' </summary>
        [Given]
        Perpline
        Point
        Towards
        Vector
    End Enum

End Class
