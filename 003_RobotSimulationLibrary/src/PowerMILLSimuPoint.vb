' Holds one point of a robot simulation toolpath, parsed from a text line made of joint tokens,
' then nine comma-separated values X,Y,Z,I,J,K,U,V,W in parentheses, then space-separated
' KEY=VALUE entries. A constructor passes the line to CreateInstance, which stores it together
' with a copy mapped through the workplane matrix, then runs ExtractPointData and
' NormalizeVectors. Most keys missing from a line are inherited from the previous point, so points
' must be built in toolpath order. GlobalVariables.oRobot decides which joints exist, their
' prefixes and which are linear, and must be ready before any point is built. GetTextLine writes
' the point back in the same layout.
Option Strict Off
Option Explicit On

Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.Enumerators

''' <summary>
''' An instance is filled once from its text line. After that it changes only through
''' UpdatePointWithNewTransformedTCPData, UpdatePointWithNewExternalJoints, the two unit conversions
''' and the few writable properties. The copy constructors build a new point by re-parsing another
''' point's stored text.
''' </summary>
Public Class PowerMILLSimuPoint
    Private Const RobotJointAnglesDecimalPlaces As Integer = 4
#Region "Variables"

    ''' <summary>
    ''' Set only by the main constructor. When True, ExtractPointData skips the tool values, FEED,
    ''' SPINDLESPEED, TOOL, the robot move type and the contact normal, and NormalizeVectors does
    ''' nothing. Those fields keep their initial values, so Feedrate stays 0 and RobotMoveType stays
    ''' Joint.
    ''' </summary>
    Private oFastMode As Boolean = False
    ''' <summary>
    ''' True only when the current line carried a FEED value that parsed.
    ''' ForceConvertionFromInchToMM scales the feed only in that case, so a feed inherited from the
    ''' previous point, or defaulted to -1 or 0, is left as it is.
    ''' </summary>
    Private oScaleFeedrate As Boolean = False
    Private sTextLineFromRobSim As String = "" 'used in case of FastMode
    ''' <summary>
    ''' Every parser in the class reads from this line. IsValid is False while it is blank, which is
    ''' the state left when the constructor received a null or blank line.
    ''' </summary>
    Private sFullTextLine As String = "" 'used in case of FastMode
    ''' <summary>
    ''' The same line with its nine tool values mapped through the workplane matrix and rounded to
    ''' four decimals; it is read only to fill the ...Transform fields. It equals sFullTextLine when
    ''' no matrix was given, and it is empty for a line containing "(END)", in which case every
    ''' transformed value reads as 0.
    ''' </summary>
    Private sFullTextLineTransform As String = ""
    Private oJointPositionsExact As String = ""

    'Point properties
    Private oX As Double
    Private oY As Double
    Private oZ As Double

    ''' <summary>
    ''' IJK and UVW hold the values read from the line. Outside fast mode, NormalizeVectors scales
    ''' them to unit length and also turns UVW perpendicular to IJK.
    ''' </summary>
    Private oI As Double
    Private oJ As Double
    Private oK As Double
    Private oU As Double
    Private oV As Double
    Private oW As Double

    'TRANSFORM Point properties
    Private oXTransform As Double
    ''' <summary>
    ''' The ...Transform set mirrors the raw fields but is parsed from sFullTextLineTransform. The
    ''' coordinate getters return it by default unless the post-settings flag is set.
    ''' </summary>
    Private oYTransform As Double
    Private oZTransform As Double

    Private oITransform As Double
    Private oJTransform As Double
    Private oKTransform As Double
    Private oUTransform As Double
    Private oVTransform As Double
    Private oWTransform As Double

    'Robot
    Private oA1 As Double
    ''' <summary>
    ''' Joint values are parsed from the tokens before the "(" only for axes whose
    ''' GlobalVariables.oRobot entry Exists; the others stay 0.
    ''' </summary>
    Private oA2 As Double
    Private oA3 As Double
    Private oA4 As Double
    Private oA5 As Double
    Private oA6 As Double
    Private oE1 As Double
    Private oE2 As Double
    Private oE3 As Double
    Private oE4 As Double
    Private oE5 As Double
    Private oE6 As Double
    Private oE7 As Double
    Private oE8 As Double
    Private oE9 As Double
    Private oE10 As Double
    Private oE11 As Double
    Private oE12 As Double

    'Machining
    Private oFeedrate As Double = 0
    Private oSpindleSpeed As Double = 0
    Private oTool As Integer = 0
    Private oGeometry As Integer = 0
    Private oTime As Double = 0
    ''' <summary>
    ''' Starts as Bad_Move (999) and is replaced whenever a non-blank line is parsed, since MOVETYPE
    ''' falls back to Rapid_Move or to the previous point's type.
    ''' </summary>
    Private oMoveType As enumMoveType = enumMoveType.Bad_Move
    Private oCompType As enumCompType = enumCompType.McTP_SegComp
    Private oContactNormalVector As MathObjects.Vector = New MathObjects.Vector(0, 0, 1)

    ''' <summary>
    ''' Starts as Joint, but in full mode ExtractPointData always overwrites it, using Linear
    ''' whenever PRI:ROBOTMOVETYPE is absent or not numeric. Joint therefore survives only when the
    ''' line says so, in fast mode, for a blank line, or through the property setter.
    ''' </summary>
    Private oRobotMoveType As Enumerators.RobotMoveType = Enumerators.RobotMoveType.Joint

    ''' <summary>
    ''' Link to the point built before this one. Inherited values, FeedrateChanged, ToolChanged,
    ''' Index and the HasChanged flags of point parameters all read from it. A copy made by the copy
    ''' constructors shares the source's link.
    ''' </summary>
    Private oPrevPoint As PowerMILLSimuPoint = Nothing
    ''' <summary>
    ''' Filled by ExtractPointParameters, which only appends, so
    ''' UpdatePointWithNewTransformedTCPData swaps in a fresh list before re-parsing.
    ''' </summary>
    Private oPointParameterList As New List(Of PointParameterObj)
    ''' <summary>
    ''' Position in the toolpath: the previous point's Index plus one when built from a line, for
    ''' example 4 then 5. The first point keeps 0.
    ''' </summary>
    Private oIndex As Integer = 0
    ''' <summary>
    ''' The matrix given at construction. It is exposed through ParentObjectWorkplaneMatrix and
    ''' reused when the point is re-parsed after an update; Nothing means the transformed values
    ''' equal the raw ones.
    ''' </summary>
    Private oWorkplaneMatrix As MathObjects.WorkplaneMatrix = Nothing

    ''' <summary>
    ''' Read from COLLISION_STATE. Unlike most keys it is not inherited, so a line without it gives
    ''' NOT_CHECKED.
    ''' </summary>
    Private oCollisionState As Enumerators.CollisionState = Enumerators.CollisionState.NOT_CHECKED
    Private oIsTransformPowerMILLPointUsingPRIPostSettings As Boolean = False 'If True: point has currently been transformed with settings specific to each postprocessor

    Private oPointType As enumPointType = enumPointType.ToolpathPoint
    Private oPointGeometry As enumPointGeometry = enumPointGeometry.Point

#End Region


#Region "PointParameters"
    ''' <summary>
    ''' Returns the live list itself. Adding or removing entries changes what GetTextLine writes and
    ''' what the next point inherits, and copies of a point share this same list.
    ''' </summary>
    Public ReadOnly Property PointParameters() As List(Of PointParameterObj)
        Get
            Return oPointParameterList
        End Get
    End Property

    ''' <summary>
    ''' Default property, so point("NAME") works. It returns the Value of the first parameter whose
    ''' name matches exactly, or an empty string when none matches; that result cannot be told apart
    ''' from a parameter whose value is empty.
    ''' </summary>
    Default Public ReadOnly Property GetPointParameter(ByVal Name As String) As String
        Get

            For Each oParam As PointParameterObj In PointParameters
                If oParam.Name = Name Then Return oParam.Value
            Next

            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Uses the same exact-name search as the default property; use it to tell a missing parameter
    ''' from one with an empty value.
    ''' </summary>
    Public ReadOnly Property PointParameterExists(ByVal Name As String) As Boolean
        Get

            For Each oParam As PointParameterObj In PointParameters
                If oParam.Name = Name Then Return True
            Next

            Return False
        End Get
    End Property
#End Region

    Public ReadOnly Property ParentObjectWorkplaneMatrix() As MathObjects.WorkplaneMatrix
        Get
            Return oWorkplaneMatrix
        End Get
    End Property

    Public Property RobotMoveType As Enumerators.RobotMoveType
        Get
            Return oRobotMoveType
        End Get
        Set(oValue As Enumerators.RobotMoveType)
            oRobotMoveType = oValue
        End Set
    End Property

    ''' <summary>
    ''' Set True by UpdatePointWithNewTransformedTCPData and reset to False by every re-parse in
    ''' CreateInstance. While it is True, X to W ignore their argument and return the raw fields,
    ''' which then hold the values written by the update. The copy constructor carries the flag
    ''' over.
    ''' </summary>
    Public Property IsTransformPowerMILLPointUsingPRIPostSettings As Boolean
        Get
            Return oIsTransformPowerMILLPointUsingPRIPostSettings
        End Get
        Set
            oIsTransformPowerMILLPointUsingPRIPostSettings = Value
        End Set
    End Property

    ''' <summary>
    ''' Compares the nine raw tool values with exact Double equality, ignoring joints, feed and the
    ''' transformed set. Since U, V and W are recomputed in NormalizeVectors, two points parsed from
    ''' the same text compare equal, but values that differ only in their last digits do not.
    ''' </summary>
    Public ReadOnly Property IsSameTCP(ByVal oPointToCompare As PowerMILLSimuPoint) As Boolean
        Get

            If Not (X(False) = oPointToCompare.X(False)) Then Return False
            If Not (Y(False) = oPointToCompare.Y(False)) Then Return False
            If Not (Z(False) = oPointToCompare.Z(False)) Then Return False
            If Not (I(False) = oPointToCompare.I(False)) Then Return False
            If Not (J(False) = oPointToCompare.J(False)) Then Return False
            If Not (K(False) = oPointToCompare.K(False)) Then Return False
            If Not (U(False) = oPointToCompare.U(False)) Then Return False
            If Not (V(False) = oPointToCompare.V(False)) Then Return False
            If Not (W(False) = oPointToCompare.W(False)) Then Return False

            Return True
        End Get
    End Property

    ''' <summary>
    ''' A point counts as valid once it holds a non-blank text line; the parsed numbers are not
    ''' checked.
    ''' </summary>
    Public ReadOnly Property IsValid() As Boolean
        Get

            If sFullTextLine.Trim = "" Then
                Return False
            End If

            Return True
        End Get
    End Property

    'General
    Public Property PointType() As enumPointType
        Get
            Return oPointType
        End Get
        Set(ByVal oValue As enumPointType)
            oPointType = oValue
        End Set
    End Property
    Public Property PointGeometry() As enumPointGeometry
        Get
            Return oPointGeometry
        End Get
        Set(ByVal oValue As enumPointGeometry)
            oPointGeometry = oValue
        End Set
    End Property

    ''' <summary>
    ''' Builds space-separated tokens, each made of a joint's Address followed by its value rounded
    ''' to DecimalPlaces, for every existing joint from A1 to A6 and then E1 to E12. Every comma is
    ''' then turned into a dot, so a culture that uses comma decimals still gives dots. For example,
    ''' 12.34567 becomes 12.3 at the default one place. Math.Round rounds halves to even by default,
    ''' so 0.25 at one place becomes 0.2.
    ''' </summary>
    Public ReadOnly Property JointPositions(Optional ByVal DecimalPlaces As Integer = 1) As String
        Get
            Dim szJointPositions As String = ""

            If GlobalVariables.oRobot.A1.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.A1.Address & Math.Round(oA1, DecimalPlaces) & " "
            If GlobalVariables.oRobot.A2.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.A2.Address & Math.Round(oA2, DecimalPlaces) & " "
            If GlobalVariables.oRobot.A3.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.A3.Address & Math.Round(oA3, DecimalPlaces) & " "
            If GlobalVariables.oRobot.A4.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.A4.Address & Math.Round(oA4, DecimalPlaces) & " "
            If GlobalVariables.oRobot.A5.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.A5.Address & Math.Round(oA5, DecimalPlaces) & " "
            If GlobalVariables.oRobot.A6.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.A6.Address & Math.Round(oA6, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E1.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E1.Address & Math.Round(oE1, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E2.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E2.Address & Math.Round(oE2, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E3.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E3.Address & Math.Round(oE3, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E4.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E4.Address & Math.Round(oE4, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E5.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E5.Address & Math.Round(oE5, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E6.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E6.Address & Math.Round(oE6, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E7.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E7.Address & Math.Round(oE7, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E8.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E8.Address & Math.Round(oE8, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E9.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E9.Address & Math.Round(oE9, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E10.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E10.Address & Math.Round(oE10, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E11.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E11.Address & Math.Round(oE11, DecimalPlaces) & " "
            If GlobalVariables.oRobot.E12.Exists Then szJointPositions = szJointPositions & GlobalVariables.oRobot.E12.Address & Math.Round(oE12, DecimalPlaces) & " "

            Return szJointPositions.Trim.ToString.Replace(",", ".")

        End Get
    End Property

    ''' <summary>
    ''' GetTextLine uses this six-decimal form, so a written line holds joints to six decimals; the
    ''' constructor reads them back through GetArticularValueFromText.
    ''' </summary>
    Public ReadOnly Property JointPositionsExact() As String
        Get
            Return JointPositions(6) 'We always display up to 6 decimals
        End Get
    End Property

    ''' <summary>
    ''' Defaults to the raw values, whereas the X to W getters default to the transformed ones.
    ''' </summary>
    Public ReadOnly Property TextLine(Optional ByVal FromTransformedMatrix As Boolean = False) As String
        Get
            Return GetTextLine(FromTransformedMatrix)
        End Get
    End Property

    Public ReadOnly Property A1() As Double
        Get
            Return oA1
        End Get
    End Property

    Public ReadOnly Property A2() As Double
        Get
            Return oA2
        End Get
    End Property

    Public ReadOnly Property A3() As Double
        Get
            Return oA3
        End Get
    End Property

    Public ReadOnly Property A4() As Double
        Get
            Return oA4
        End Get
    End Property

    Public ReadOnly Property A5() As Double
        Get
            Return oA5
        End Get
    End Property

    Public ReadOnly Property A6() As Double
        Get
            Return oA6
        End Get
    End Property

    Public ReadOnly Property E1() As Double
        Get
            Return oE1
        End Get
    End Property

    Public ReadOnly Property E2() As Double
        Get
            Return oE2
        End Get
    End Property

    Public ReadOnly Property E3() As Double
        Get
            Return oE3
        End Get
    End Property

    Public ReadOnly Property E4() As Double
        Get
            Return oE4
        End Get
    End Property

    Public ReadOnly Property E5() As Double
        Get
            Return oE5
        End Get
    End Property

    Public ReadOnly Property E6() As Double
        Get
            Return oE6
        End Get
    End Property

    Public ReadOnly Property E7() As Double
        Get
            Return oE7
        End Get
    End Property

    Public ReadOnly Property E8() As Double
        Get
            Return oE8
        End Get
    End Property

    Public ReadOnly Property E9() As Double
        Get
            Return oE9
        End Get
    End Property

    Public ReadOnly Property E10() As Double
        Get
            Return oE10
        End Get
    End Property

    Public ReadOnly Property E11() As Double
        Get
            Return oE11
        End Get
    End Property

    Public ReadOnly Property E12() As Double
        Get
            Return oE12
        End Get
    End Property

    ''' <summary>
    ''' Maps a Joint value to the matching A or E property; any value outside A1 to A6 and E1 to E12
    ''' throws. It returns the stored value whether or not the robot has that axis, which stays 0
    ''' for an axis the robot does not have.
    ''' </summary>
    Public ReadOnly Property Axis(ByVal Joint As Enumerators.Joint) As Double
        Get
            Select Case Joint
                Case Enumerators.Joint.A1
                    Return A1
                Case Enumerators.Joint.A2
                    Return A2
                Case Enumerators.Joint.A3
                    Return A3
                Case Enumerators.Joint.A4
                    Return A4
                Case Enumerators.Joint.A5
                    Return A5
                Case Enumerators.Joint.A6
                    Return A6
                Case Enumerators.Joint.E1
                    Return E1
                Case Enumerators.Joint.E2
                    Return E2
                Case Enumerators.Joint.E3
                    Return E3
                Case Enumerators.Joint.E4
                    Return E4
                Case Enumerators.Joint.E5
                    Return E5
                Case Enumerators.Joint.E6
                    Return E6
                Case Enumerators.Joint.E7
                    Return E7
                Case Enumerators.Joint.E8
                    Return E8
                Case Enumerators.Joint.E9
                    Return E9
                Case Enumerators.Joint.E10
                    Return E10
                Case Enumerators.Joint.E11
                    Return E11
                Case Enumerators.Joint.E12
                    Return E12
                Case Else
                    Throw New Exception("PowerMILLSimuPoint.Axis -> unknown axis: " & Joint.ToString)
            End Select
        End Get
    End Property

    'Machinery
    Public ReadOnly Property FeedrateChanged() As Boolean
        Get

            'Check if feedrate is specified in this line. If yes, check if it is the same than before.
            If oPrevPoint Is Nothing Then Return True
            ' Compares exactly with the previous point's Feedrate, and the first point always
            ' counts as changed. An inherited feed equals the previous one, so it reads as
            ' unchanged.
            If oFeedrate = oPrevPoint.Feedrate Then Return False

            Return True
        End Get
    End Property

    ''' <summary>
    ''' Holds -1 on a first point whose line has no FEED, 0 when FEED does not parse or in fast
    ''' mode, and otherwise the parsed or inherited value. The setter changes only the field, not
    ''' the stored text.
    ''' </summary>
    Public Property Feedrate() As Double
        Get
            Return oFeedrate
        End Get
        Set(ByVal oValue As Double)
            oFeedrate = oValue
        End Set
    End Property

    Public Property SpindleSpeed() As Double
        Get
            Return oSpindleSpeed
        End Get
        Set(ByVal oValue As Double)
            oSpindleSpeed = oValue
        End Set
    End Property

    Public ReadOnly Property Time() As Double
        Get
            Return oTime
        End Get
    End Property

    Public ReadOnly Property Tool() As Integer
        Get
            Return oTool
        End Get
    End Property

    Public ReadOnly Property CollisionState() As Enumerators.CollisionState
        Get
            Return oCollisionState
        End Get
    End Property

    Public ReadOnly Property Geometry() As Integer
        Get
            Return oGeometry
        End Get
    End Property

    ''' <summary>
    ''' Unlike FeedrateChanged, a point with no previous point reports no tool change; otherwise the
    ''' TOOL numbers are compared.
    ''' </summary>
    Public ReadOnly Property ToolChanged() As Boolean
        Get

            'Check if tool has changed, compared to previous point
            If oPrevPoint Is Nothing Then Return False
            If oTool = oPrevPoint.oTool Then Return False

            Return True
        End Get
    End Property

    ''' <summary>
    ''' With True, a Feed_Move whose CompType is McTP_LinkComp is reported as Link_Move_Type. This
    ''' restores the distinction that ExtractPointData removed by storing Link_Move_Type as
    ''' Feed_Move. For example, MOVETYPE=12 with COMPTYPE=2 returns Link_Move_Type here and
    ''' Feed_Move when called with False.
    ''' </summary>
    Public ReadOnly Property MoveType(Optional ByVal CheckForCompTypeToDifferenciateCutAndLinks As Boolean = False) As enumMoveType
        Get
            If CheckForCompTypeToDifferenciateCutAndLinks Then
                If oMoveType = enumMoveType.Feed_Move Then
                    If oCompType = enumCompType.McTP_LinkComp Then
                        Return enumMoveType.Link_Move_Type
                    End If
                End If
            End If

            Return oMoveType
        End Get
    End Property

    Public ReadOnly Property CompType() As enumCompType
        Get
            Return oCompType
        End Get
    End Property

    Public ReadOnly Property ContactNormalVector() As MathObjects.Vector
        Get
            Return oContactNormalVector
        End Get
    End Property

    'Point coordinates
    Public ReadOnly Property X(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            ' Returns the transformed value when asked for it (the default) and the post-settings
            ' flag is False; otherwise it returns the raw value. So X(False) always gives the raw
            ' field, and after UpdatePointWithNewTransformedTCPData, X() gives the updated raw
            ' value too. Y to W follow the same rule.
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oXTransform
            Else
                Return oX
            End If
        End Get
    End Property

    Public ReadOnly Property Y(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oYTransform
            Else
                Return oY
            End If
        End Get
    End Property

    Public ReadOnly Property Z(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oZTransform
            Else
                Return oZ
            End If
        End Get
    End Property

    Public ReadOnly Property I(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oITransform
            Else
                Return oI
            End If
        End Get
    End Property


    Public ReadOnly Property J(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oJTransform
            Else
                Return oJ
            End If
        End Get
    End Property


    Public ReadOnly Property K(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oKTransform
            Else
                Return oK
            End If
        End Get
    End Property

    Public ReadOnly Property U(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oUTransform
            Else
                Return oU
            End If
        End Get
    End Property

    Public ReadOnly Property V(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oVTransform
            Else
                Return oV
            End If
        End Get
    End Property

    Public ReadOnly Property W(Optional ByVal FromTransformMatrix As Boolean = True) As Double
        Get
            If FromTransformMatrix = True And IsTransformPowerMILLPointUsingPRIPostSettings = False Then
                Return oWTransform
            Else
                Return oW
            End If
        End Get
    End Property

    ''' <summary>
    ''' Set from the previous point at construction and kept through updates; the setter lets
    ''' callers renumber points.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return oIndex
        End Get
        Set(ByVal oValue As Integer)
            oIndex = oValue
        End Set
    End Property

#Region "New"
    ''' <summary>
    ''' Builds a point from one simulation line. oMatrix may be Nothing. PreviousPoint supplies
    ''' inherited values and the index, and should be the point built just before this one in the
    ''' same toolpath. A null or blank line leaves an empty, invalid point. When a matrix is given,
    ''' a non-blank line without well-formed parentheses and nine numbers throws from
    ''' TransformFullTextLineWithMatrix.
    ''' </summary>
    Public Sub New(ByVal FullPowerMILLPointLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix, Optional ByVal PreviousPoint As PowerMILLSimuPoint = Nothing, Optional ByVal FastMode As Boolean = False)
        ' Must be set before SubNew, because ExtractPointData and NormalizeVectors read oFastMode
        ' while parsing.
        oFastMode = FastMode

        'Save information
        Call SubNew(FullPowerMILLPointLine, oMatrix, PreviousPoint)
    End Sub

    Private Sub SubNew(ByVal FullPowerMILLPointLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix, ByVal PreviousPoint As PowerMILLSimuPoint)
        Call CreateInstance(FullPowerMILLPointLine, oMatrix, PreviousPoint, False)
        ' Kept after parsing; it stays the text originally passed in even after
        ' UpdatePointWithNewTransformedTCPData rewrites sFullTextLine.
        sTextLineFromRobSim = FullPowerMILLPointLine

        oIsTransformPowerMILLPointUsingPRIPostSettings = False
    End Sub

    ''' <summary>
    ''' Creates a copy at the same position; see the two-argument form.
    ''' </summary>
    Public Sub New(ByVal oPoint As PowerMILLSimuPoint)
        'Create copy of the point
        Call SubNew(oPoint, 0)
    End Sub

    ''' <summary>
    ''' With a non-zero RetractDistance, the copy is moved by MathTools.TranslatePointAlongVector
    ''' along the source's IJK. It is marked as a plain Point whatever arc role the source had.
    ''' </summary>
    Public Sub New(ByVal oPoint As PowerMILLSimuPoint, ByVal RetractDistance As Double)
        'Create copy of the point with a retractdistance = RetractDistance
        Call SubNew(oPoint, RetractDistance)

        If RetractDistance <> 0 Then
            oPointGeometry = enumPointGeometry.Point
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the point by re-parsing the source's two stored lines rather than copying field by
    ''' field. ExtractPointData runs with no previous point and with fast mode off, so inherited
    ''' keys first take their defaults. The code then overwrites the machining fields, links,
    ''' matrix, index and flag from the source. Joints, IJK, UVW and the contact normal therefore
    ''' come from the text, not from the source's fields.
    ''' </summary>
    Private Sub SubNew(ByVal oPoint As PowerMILLSimuPoint, ByVal RetractDistance As Double)

        ' Both positions are computed first, from the source's raw and transformed getters.
        ' X(True) gives the raw value when the source's post-settings flag is set.
        Dim oTCPPoint As MathObjects.Point = MathTools.TranslatePointAlongVector(oPoint.X(False), oPoint.Y(False), oPoint.Z(False), oPoint.I(False), oPoint.J(False), oPoint.K(False), RetractDistance)
        Dim oTCPPoint_TransformMatrix As MathObjects.Point = MathTools.TranslatePointAlongVector(oPoint.X(True), oPoint.Y(True), oPoint.Z(True), oPoint.I(True), oPoint.J(True), oPoint.K(True), RetractDistance)

        ' Both stored lines are taken from the source so that ExtractPointData parses the same
        ' text. The coordinates inside these lines are not moved by RetractDistance; only the
        ' fields set further down are.
        Me.sFullTextLine = oPoint.sFullTextLine
        Me.sFullTextLineTransform = oPoint.sFullTextLineTransform

        'Extract information:
        Call ExtractPointData()
        ' Normalising here also recomputes UVW from the parsed text. The XYZ fields are replaced
        ' below anyway.
        Call NormalizeVectors()

        'Copy all parameters
        Me.oFeedrate = oPoint.oFeedrate
        Me.oSpindleSpeed = oPoint.oSpindleSpeed
        Me.oTool = oPoint.oTool
        Me.oGeometry = oPoint.oGeometry
        Me.oTime = oPoint.oTime
        Me.oMoveType = oPoint.oMoveType
        Me.oCompType = oPoint.oCompType

        Me.oRobotMoveType = oPoint.oRobotMoveType

        ' The copy shares the source's previous point, so it inherits from and compares against
        ' the same neighbour rather than against the source.
        Me.oPrevPoint = oPoint.oPrevPoint
        ' The list object itself is assigned, so the copy and the source share one parameter list;
        ' the list that ExtractPointParameters just filled is dropped.
        Me.oPointParameterList = oPoint.oPointParameterList
        Me.oWorkplaneMatrix = oPoint.oWorkplaneMatrix
        Me.oIndex = oPoint.oIndex
        Me.oCollisionState = oPoint.oCollisionState
        Me.oPointGeometry = oPoint.oPointGeometry

        ' Overwrites the parsed positions with the retracted ones computed at the top.
        Me.oX = oTCPPoint.X
        Me.oY = oTCPPoint.Y
        Me.oZ = oTCPPoint.Z

        Me.oXTransform = oTCPPoint_TransformMatrix.X
        Me.oYTransform = oTCPPoint_TransformMatrix.Y
        Me.oZTransform = oTCPPoint_TransformMatrix.Z

        Me.oIsTransformPowerMILLPointUsingPRIPostSettings = oPoint.IsTransformPowerMILLPointUsingPRIPostSettings
    End Sub


#End Region

#Region "Unit convertions"
    ''' <summary>
    ''' Multiplies lengths in place: the raw and transformed XYZ, the feed when oScaleFeedrate is
    ''' set, and every existing joint whose AxisType is Linear. Rotary joints and direction vectors
    ''' are left untouched. Each call scales again, so apply it once per point. Only the fields
    ''' change; the stored text lines keep their original numbers, and the copy constructors
    ''' re-parse joints from that text.
    ''' </summary>
    Public Sub ForceConvertionFromInchToMM()
        'Converts the point values from INCH to MM

        'Positions
        oX = MathTools.InchToMm(oX)
        oXTransform = MathTools.InchToMm(oXTransform)

        oY = MathTools.InchToMm(oY)
        oYTransform = MathTools.InchToMm(oYTransform)

        oZ = MathTools.InchToMm(oZ)
        oZTransform = MathTools.InchToMm(oZTransform)

        'Feedrate
        If oScaleFeedrate Then
            oFeedrate = MathTools.InchToMm(oFeedrate)
        End If

        'Joints
        If GlobalVariables.oRobot.A1.Exists Then
            ' Only linear axes carry a length; the angles of rotary axes are left as they are.
            If GlobalVariables.oRobot.A1.AxisType = Enumerators.AxisType.Linear Then
                oA1 = MathTools.InchToMm(oA1)
            End If
        End If

        If GlobalVariables.oRobot.A2.Exists Then
            If GlobalVariables.oRobot.A2.AxisType = Enumerators.AxisType.Linear Then
                oA2 = MathTools.InchToMm(oA2)
            End If
        End If

        If GlobalVariables.oRobot.A3.Exists Then
            If GlobalVariables.oRobot.A3.AxisType = Enumerators.AxisType.Linear Then
                oA3 = MathTools.InchToMm(oA3)
            End If
        End If

        If GlobalVariables.oRobot.A4.Exists Then
            If GlobalVariables.oRobot.A4.AxisType = Enumerators.AxisType.Linear Then
                oA4 = MathTools.InchToMm(oA4)
            End If
        End If

        If GlobalVariables.oRobot.A5.Exists Then
            If GlobalVariables.oRobot.A5.AxisType = Enumerators.AxisType.Linear Then
                oA5 = MathTools.InchToMm(oA5)
            End If
        End If

        If GlobalVariables.oRobot.A6.Exists Then
            If GlobalVariables.oRobot.A6.AxisType = Enumerators.AxisType.Linear Then
                oA6 = MathTools.InchToMm(oA6)
            End If
        End If


        If GlobalVariables.oRobot.E1.Exists Then
            If GlobalVariables.oRobot.E1.AxisType = Enumerators.AxisType.Linear Then
                oE1 = MathTools.InchToMm(oE1)
            End If
        End If

        If GlobalVariables.oRobot.E2.Exists Then
            If GlobalVariables.oRobot.E2.AxisType = Enumerators.AxisType.Linear Then
                oE2 = MathTools.InchToMm(oE2)
            End If
        End If

        If GlobalVariables.oRobot.E3.Exists Then
            If GlobalVariables.oRobot.E3.AxisType = Enumerators.AxisType.Linear Then
                oE3 = MathTools.InchToMm(oE3)
            End If
        End If

        If GlobalVariables.oRobot.E4.Exists Then
            If GlobalVariables.oRobot.E4.AxisType = Enumerators.AxisType.Linear Then
                oE4 = MathTools.InchToMm(oE4)
            End If
        End If

        If GlobalVariables.oRobot.E5.Exists Then
            If GlobalVariables.oRobot.E5.AxisType = Enumerators.AxisType.Linear Then
                oE5 = MathTools.InchToMm(oE5)
            End If
        End If

        If GlobalVariables.oRobot.E6.Exists Then
            If GlobalVariables.oRobot.E6.AxisType = Enumerators.AxisType.Linear Then
                oE6 = MathTools.InchToMm(oE6)
            End If
        End If

        If GlobalVariables.oRobot.E7.Exists Then
            If GlobalVariables.oRobot.E7.AxisType = Enumerators.AxisType.Linear Then
                oE7 = MathTools.InchToMm(oE7)
            End If
        End If

        If GlobalVariables.oRobot.E8.Exists Then
            If GlobalVariables.oRobot.E8.AxisType = Enumerators.AxisType.Linear Then
                oE8 = MathTools.InchToMm(oE8)
            End If
        End If

        If GlobalVariables.oRobot.E9.Exists Then
            If GlobalVariables.oRobot.E9.AxisType = Enumerators.AxisType.Linear Then
                oE9 = MathTools.InchToMm(oE9)
            End If
        End If

        If GlobalVariables.oRobot.E10.Exists Then
            If GlobalVariables.oRobot.E10.AxisType = Enumerators.AxisType.Linear Then
                oE10 = MathTools.InchToMm(oE10)
            End If
        End If

        If GlobalVariables.oRobot.E11.Exists Then
            If GlobalVariables.oRobot.E11.AxisType = Enumerators.AxisType.Linear Then
                oE11 = MathTools.InchToMm(oE11)
            End If
        End If

        If GlobalVariables.oRobot.E12.Exists Then
            If GlobalVariables.oRobot.E12.AxisType = Enumerators.AxisType.Linear Then
                oE12 = MathTools.InchToMm(oE12)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The reverse of ForceConvertionFromInchToMM over the same fields, except that the feed is
    ''' scaled on every call, whether or not the line carried FEED. As in the other direction,
    ''' repeated calls scale repeatedly and the stored text is not rewritten.
    ''' </summary>
    Public Sub ForceConvertionFromMMToInch()
        'When user selects INCH as OutputCoordsystem because the Post-processor contains the MM->INCH convertion, the PowerMILL points are still in MM

        'Positions
        oX = MathTools.MmToInch(oX)
        oXTransform = MathTools.MmToInch(oXTransform)

        oY = MathTools.MmToInch(oY)
        oYTransform = MathTools.MmToInch(oYTransform)

        oZ = MathTools.MmToInch(oZ)
        oZTransform = MathTools.MmToInch(oZTransform)

        'Feedrate
        oFeedrate = MathTools.MmToInch(oFeedrate)


        'Joints
        If GlobalVariables.oRobot.A1.Exists Then
            If GlobalVariables.oRobot.A1.AxisType = Enumerators.AxisType.Linear Then
                oA1 = MathTools.MmToInch(oA1)
            End If
        End If

        If GlobalVariables.oRobot.A2.Exists Then
            If GlobalVariables.oRobot.A2.AxisType = Enumerators.AxisType.Linear Then
                oA2 = MathTools.MmToInch(oA2)
            End If
        End If

        If GlobalVariables.oRobot.A3.Exists Then
            If GlobalVariables.oRobot.A3.AxisType = Enumerators.AxisType.Linear Then
                oA3 = MathTools.MmToInch(oA3)
            End If
        End If

        If GlobalVariables.oRobot.A4.Exists Then
            If GlobalVariables.oRobot.A4.AxisType = Enumerators.AxisType.Linear Then
                oA4 = MathTools.MmToInch(oA4)
            End If
        End If

        If GlobalVariables.oRobot.A5.Exists Then
            If GlobalVariables.oRobot.A5.AxisType = Enumerators.AxisType.Linear Then
                oA5 = MathTools.MmToInch(oA5)
            End If
        End If

        If GlobalVariables.oRobot.A6.Exists Then
            If GlobalVariables.oRobot.A6.AxisType = Enumerators.AxisType.Linear Then
                oA6 = MathTools.MmToInch(oA6)
            End If
        End If


        If GlobalVariables.oRobot.E1.Exists Then
            If GlobalVariables.oRobot.E1.AxisType = Enumerators.AxisType.Linear Then
                oE1 = MathTools.MmToInch(oE1)
            End If
        End If

        If GlobalVariables.oRobot.E2.Exists Then
            If GlobalVariables.oRobot.E2.AxisType = Enumerators.AxisType.Linear Then
                oE2 = MathTools.MmToInch(oE2)
            End If
        End If

        If GlobalVariables.oRobot.E3.Exists Then
            If GlobalVariables.oRobot.E3.AxisType = Enumerators.AxisType.Linear Then
                oE3 = MathTools.MmToInch(oE3)
            End If
        End If

        If GlobalVariables.oRobot.E4.Exists Then
            If GlobalVariables.oRobot.E4.AxisType = Enumerators.AxisType.Linear Then
                oE4 = MathTools.MmToInch(oE4)
            End If
        End If

        If GlobalVariables.oRobot.E5.Exists Then
            If GlobalVariables.oRobot.E5.AxisType = Enumerators.AxisType.Linear Then
                oE5 = MathTools.MmToInch(oE5)
            End If
        End If

        If GlobalVariables.oRobot.E6.Exists Then
            If GlobalVariables.oRobot.E6.AxisType = Enumerators.AxisType.Linear Then
                oE6 = MathTools.MmToInch(oE6)
            End If
        End If

        If GlobalVariables.oRobot.E7.Exists Then
            If GlobalVariables.oRobot.E7.AxisType = Enumerators.AxisType.Linear Then
                oE7 = MathTools.MmToInch(oE7)
            End If
        End If

        If GlobalVariables.oRobot.E8.Exists Then
            If GlobalVariables.oRobot.E8.AxisType = Enumerators.AxisType.Linear Then
                oE8 = MathTools.MmToInch(oE8)
            End If
        End If

        If GlobalVariables.oRobot.E9.Exists Then
            If GlobalVariables.oRobot.E9.AxisType = Enumerators.AxisType.Linear Then
                oE9 = MathTools.MmToInch(oE9)
            End If
        End If

        If GlobalVariables.oRobot.E10.Exists Then
            If GlobalVariables.oRobot.E10.AxisType = Enumerators.AxisType.Linear Then
                oE10 = MathTools.MmToInch(oE10)
            End If
        End If

        If GlobalVariables.oRobot.E11.Exists Then
            If GlobalVariables.oRobot.E11.AxisType = Enumerators.AxisType.Linear Then
                oE11 = MathTools.MmToInch(oE11)
            End If
        End If

        If GlobalVariables.oRobot.E12.Exists Then
            If GlobalVariables.oRobot.E12.AxisType = Enumerators.AxisType.Linear Then
                oE12 = MathTools.MmToInch(oE12)
            End If
        End If

    End Sub
#End Region

#Region "Add extra external axes"
    ''' <summary>
    ''' Copies E1 to E12 from the given point only for axes the robot has. A1 to A6, the tool values
    ''' and the stored text stay unchanged; GetTextLine writes the new values because it reads the
    ''' fields.
    ''' </summary>
    Public Sub UpdatePointWithNewExternalJoints(ByVal SimulationPointWithNewExternalJoints As PowerMILLSimuPoint)
        'Update the E1 - E12 values of the original point with the values in the input point 'SimulationPointWithNewExternalJoints'

        If GlobalVariables.oRobot.E1.Exists Then oE1 = SimulationPointWithNewExternalJoints.E1
        If GlobalVariables.oRobot.E2.Exists Then oE2 = SimulationPointWithNewExternalJoints.E2
        If GlobalVariables.oRobot.E3.Exists Then oE3 = SimulationPointWithNewExternalJoints.E3
        If GlobalVariables.oRobot.E4.Exists Then oE4 = SimulationPointWithNewExternalJoints.E4
        If GlobalVariables.oRobot.E5.Exists Then oE5 = SimulationPointWithNewExternalJoints.E5
        If GlobalVariables.oRobot.E6.Exists Then oE6 = SimulationPointWithNewExternalJoints.E6
        If GlobalVariables.oRobot.E7.Exists Then oE7 = SimulationPointWithNewExternalJoints.E7
        If GlobalVariables.oRobot.E8.Exists Then oE8 = SimulationPointWithNewExternalJoints.E8
        If GlobalVariables.oRobot.E9.Exists Then oE9 = SimulationPointWithNewExternalJoints.E9
        If GlobalVariables.oRobot.E10.Exists Then oE10 = SimulationPointWithNewExternalJoints.E10
        If GlobalVariables.oRobot.E11.Exists Then oE11 = SimulationPointWithNewExternalJoints.E11
        If GlobalVariables.oRobot.E12.Exists Then oE12 = SimulationPointWithNewExternalJoints.E12

    End Sub
#End Region

#Region "Update point with a new transformed matrix"
    ''' <summary>
    ''' Rewrites only the nine values between the first "(" and the next ")" of sFullTextLine,
    ''' keeping the joint tokens before them and the keys after them, then re-parses the whole point
    ''' from the new line. Any argument left as Nothing keeps the point's current raw values for
    ''' that group. The stored line must contain "(" and ")", or the splits below fail.
    ''' </summary>
    Public Sub UpdatePointWithNewTransformedTCPData(ByVal oPoint As MathObjects.Point, Optional ByVal oToolAxis As MathObjects.Vector = Nothing, Optional ByVal oOrientationvector As MathObjects.Vector = Nothing)
        'Update the point X, Y, Z, I, J, K, U, V, W values of the original point based on the input transformed values

        'EXTREMELY IMPORTANT: DO NOT CHANGE ANYTHING EXCEPT FOR THE VALUES INSIDE THE PARENTHESES
        'Imagine a simulation line such as that: G1 J0,J0,J0,J0 J0,J0,J0,J0,J0,J0 (0,0,0,0,0,1,1,0,0) FEED=7635 TIME=8.101E-01 MOVETYPE=0 COMPTYPE=1
        'We simply update the values inside parentheses with the new TCP values

        'NOTE : The only computation done here is the rounding of the input coordinates

        Dim szFirstParentheseText As String() = Split(Me.sFullTextLine, "(", 2) 'sFullTextLine originally has the following format : J0,J0,J0,J0 J0,J0,J0,J0,J0,J0 (0,0,0,0,0,1,1,0,0) FEED=7635 TIME=8.101E-01 MOVETYPE=0 COMPTYPE=1
        ' Split with a count of 2 cuts at the first "(" only, so parentheses in later keys such as
        ' CONTACT_NORMAL_VECTOR stay in the trailing text.
        Dim szBeforeParenthese As String = szFirstParentheseText(0).Trim 'Text before the "(" : J0,J0,J0,J0 J0,J0,J0,J0,J0,J0
        Dim szTCPValues As String() = Split(szFirstParentheseText(1), ")", 2) 'Text within parentheses : 0,0,0,0,0,1,1,0,0
        Dim szAfterParenthese As String = " " & szTCPValues(1).Trim() 'Text after ")" : " FEED=37635 TIME=1.534E-01 MOVETYPE=1 COMPTYPE=0"
        Dim szInParenthese As String = "" 'String that we will rebuild : $$$EXTREMELY IMPORTANT: We need all our numbers to be with the "." as the decimal separator and not the "," for compatibility when it gets re-imported

        'Rebuild this string
        Dim szTCPText_X As String
        Dim szTCPText_Y As String
        Dim szTCPText_Z As String
        Dim szTCPText_I As String
        Dim szTCPText_J As String
        Dim szTCPText_K As String
        Dim szTCPText_U As String
        Dim szTCPText_V As String
        Dim szTCPText_W As String

        ' New coordinates are written with up to eight decimals. "0.########" drops trailing
        ' zeros, so 12.5 is written as 12.5 and one third as 0.33333333. ToString follows the
        ' current culture, which is why the separator is then swapped for a dot.
        If oPoint IsNot Nothing Then
            szTCPText_X = oPoint.X.ToString("0.########").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_Y = oPoint.Y.ToString("0.########").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_Z = oPoint.Z.ToString("0.########").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
        Else
            ' Kept values use the default ToString format rather than a fixed number of decimals;
            ' the current separator is still swapped so the line uses dots whatever the culture.
            szTCPText_X = X(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_Y = Y(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_Z = Z(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
        End If

        If oToolAxis IsNot Nothing Then
            ' Vector components get up to twelve decimals, four more than positions, keeping more
            ' precision for the unit-length components.
            szTCPText_I = oToolAxis.X.ToString("0.############").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_J = oToolAxis.Y.ToString("0.############").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_K = oToolAxis.Z.ToString("0.############").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
        Else
            szTCPText_I = I(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_J = J(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_K = K(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
        End If

        If oOrientationvector IsNot Nothing Then
            szTCPText_U = oOrientationvector.X.ToString("0.############").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_V = oOrientationvector.Y.ToString("0.############").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_W = oOrientationvector.Z.ToString("0.############").Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
        Else
            szTCPText_U = U(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_V = V(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
            szTCPText_W = W(False).ToString().Replace(GlobalVariables.oCurrentDecimalSeparator, ".")
        End If

        szInParenthese = szTCPText_X & "," & szTCPText_Y & "," & szTCPText_Z & "," & szTCPText_I & "," & szTCPText_J & "," & szTCPText_K & "," & szTCPText_U & "," & szTCPText_V & "," & szTCPText_W
        'We finally can rebuild our text line
        Dim szTransformedTextLine As String = szBeforeParenthese & " (" & szInParenthese & ")" & szAfterParenthese

        ' ExtractPointParameters appends to the current list, so without a fresh list every
        ' parameter would appear twice after the re-parse. A copy that shared the old list keeps
        ' the old list.
        oPointParameterList = New List(Of PointParameterObj)
        ' IsUpdatedPoint True keeps Index. The previous point and matrix are reused, so inherited
        ' keys and the transformed line are rebuilt from the new values. CreateInstance clears the
        ' post-settings flag, which is why the flag is set after the call.
        CreateInstance(szTransformedTextLine, oWorkplaneMatrix, oPrevPoint, True)
        oIsTransformPowerMILLPointUsingPRIPostSettings = True
    End Sub
#End Region

#Region "Functions (Copy current point)"
    ''' <summary>
    ''' Shared parsing path of the main constructor and UpdatePointWithNewTransformedTCPData. It
    ''' stores the line, the previous point and the matrix, builds the transformed line, then parses
    ''' and normalises. The order matters: ExtractPointData reads sFullTextLine,
    ''' sFullTextLineTransform and oPrevPoint, so all three are set first.
    ''' </summary>
    Private Sub CreateInstance(ByVal FullPowerMILLPointLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix, ByVal PreviousPoint As PowerMILLSimuPoint, ByVal IsUpdatedPoint As Boolean)

        'GOAL : Create new point
        'ACTIONS : Based on current sLine, create new SimuPoint

        If FullPowerMILLPointLine Is Nothing Then Exit Sub
        ' A null or blank line leaves every field untouched, so a new point stays at its defaults
        ' and IsValid returns False.
        If FullPowerMILLPointLine.Trim = "" Then Exit Sub


        oPrevPoint = PreviousPoint
        If Not IsUpdatedPoint Then
            ' Only the first build numbers the point; an update keeps its number. With no previous
            ' point the index stays as it was, which is 0 for a new point.
            If PreviousPoint Is Nothing = False Then oIndex = PreviousPoint.Index + 1
        End If
        sFullTextLine = FullPowerMILLPointLine
        oWorkplaneMatrix = oMatrix

        ' Without a matrix, the transformed line equals the raw line, so the ...Transform fields
        ' end up equal to the raw ones.
        If oMatrix Is Nothing Then
            sFullTextLineTransform = FullPowerMILLPointLine
        Else
            sFullTextLineTransform = TransformFullTextLineWithMatrix(FullPowerMILLPointLine, oMatrix)
        End If

        'Get elements
        Call ExtractPointData()

        Call NormalizeVectors()
        oIsTransformPowerMILLPointUsingPRIPostSettings = False 'By default is False, but can be set to True if the user uses the "Post-processor-specific settings screen"
    End Sub

#End Region


#Region "Math"
    ''' <summary>
    ''' Outside fast mode, scales IJK, UVW and their transformed versions to unit length and
    ''' normalises the contact normal. It then rebuilds UVW in both sets as (IJK × UVW) × IJK
    ''' normalised, which is the part of UVW perpendicular to IJK. For IJK (0,0,1) and UVW
    ''' (1,0,0.1), the first product is (0,1,0) and the second is (1,0,0), so UVW becomes (1,0,0).
    ''' </summary>
    Private Sub NormalizeVectors()
        'If we are in fast mode, no need to normalize the vectors.
        If oFastMode Then Exit Sub

        'Normalize IJK, UVW, contact normal vector
        Dim dbNorm As Double = 0
        ' Vectors whose length is exactly 1 or exactly 0 are not divided. For (0,0,2) the norm is
        ' 2, so IJK becomes (0,0,1).
        dbNorm = Math.Sqrt((oI ^ 2) + (oJ ^ 2) + (oK ^ 2))
        ' An all-zero vector is left as it is.
        If dbNorm <> 1 AndAlso dbNorm <> 0 Then
            oI = oI / dbNorm
            oJ = oJ / dbNorm
            oK = oK / dbNorm
        End If

        dbNorm = Math.Sqrt((oITransform ^ 2) + (oJTransform ^ 2) + (oKTransform ^ 2))
        If dbNorm <> 1 AndAlso dbNorm <> 0 Then
            oITransform = oITransform / dbNorm
            oJTransform = oJTransform / dbNorm
            oKTransform = oKTransform / dbNorm
        End If

        dbNorm = Math.Sqrt((oU ^ 2) + (oV ^ 2) + (oW ^ 2))
        If dbNorm <> 1 AndAlso dbNorm <> 0 Then
            oU = oU / dbNorm
            oV = oV / dbNorm
            oW = oW / dbNorm
        End If

        dbNorm = Math.Sqrt((oUTransform ^ 2) + (oVTransform ^ 2) + (oWTransform ^ 2))
        If dbNorm <> 1 AndAlso dbNorm <> 0 Then
            oUTransform = oUTransform / dbNorm
            oVTransform = oVTransform / dbNorm
            oWTransform = oWTransform / dbNorm
        End If

        ' Normalised on every non-fast parse, including when the value was inherited from the
        ' previous point or defaulted to (0,0,1).
        oContactNormalVector = MathTools.NormalizeVector(oContactNormalVector)

        'Fix converted U V W : when coming from Inch->mm, rounding errors affect the precision of the UVW values
        'We re-do the according to the Orientation vector (I J K) and Direction vector (U V W) to obtain a normal vector
        Dim vecIJK As New MathObjects.Vector(oI, oJ, oK)
        Dim vecUVW As New MathObjects.Vector(oU, oV, oW)
        ' If UVW is parallel to IJK, or either of them is zero, this product is the zero vector
        ' before the final normalisation.
        Dim vecProduct_1 As MathObjects.Vector = MathTools.VectorProduct(vecIJK, vecUVW)
        Dim vecProduct_2 As MathObjects.Vector = MathTools.VectorProduct(vecProduct_1, vecIJK)
        Dim vecProduct_2_Norm As MathObjects.Vector = MathTools.NormalizeVector(vecProduct_2)
        oU = vecProduct_2_Norm.X
        oV = vecProduct_2_Norm.Y
        oW = vecProduct_2_Norm.Z

        Dim vecIJK_Transform As New MathObjects.Vector(oITransform, oJTransform, oKTransform)
        Dim vecUVW_Transform As New MathObjects.Vector(oUTransform, oVTransform, oWTransform)
        Dim vecProduct_1_Transform As MathObjects.Vector = MathTools.VectorProduct(vecIJK_Transform, vecUVW_Transform)
        Dim vecProduct_2_Transform As MathObjects.Vector = MathTools.VectorProduct(vecProduct_1_Transform, vecIJK_Transform)
        Dim vecProduct_2_Norm_Transform As MathObjects.Vector = MathTools.NormalizeVector(vecProduct_2_Transform)
        oUTransform = vecProduct_2_Norm_Transform.X
        oVTransform = vecProduct_2_Norm_Transform.Y
        oWTransform = vecProduct_2_Norm_Transform.Z
    End Sub

#End Region

#Region "Post-processors"
    ''' <summary>
    ''' Searches the robot's post-processor point parameters by exact name and returns Nothing when
    ''' the name is not defined there. ExtractPointParameters may call it several times for the same
    ''' name.
    ''' </summary>
    Private Function GetParentPointParameterFromPostprocessor(ByVal ParameterName As String) As NcProgram.PointParameter
        'Retrieve the parent point parameter corresponding to this pointparam Name

        For Each oPointParam As NcProgram.PointParameter In GlobalVariables.oRobot.PostProcessor.PointParameters
            If oPointParam.Name = ParameterName Then Return oPointParam
        Next

        Return Nothing
    End Function

#End Region


#Region "Extract data from full line"
    ''' <summary>
    ''' Fills the fields from sFullTextLine, and the transformed values from sFullTextLineTransform,
    ''' in a fixed order. The order is joints, tool values, TIME, FEED, SPINDLESPEED, TOOL,
    ''' MOVETYPE, COMPTYPE, GEOMETRY, robot move type, contact normal, collision state, and finally
    ''' the free parameters. For most keys, a missing value falls back to the previous point's
    ''' value, while a value that fails to parse falls back to a default.
    ''' </summary>
    Private Sub ExtractPointData()

        'Joint positions text (before the "(")
        Dim szJointSplit As String() = sFullTextLine.Split(New Char() {"("c})
        oJointPositionsExact = szJointSplit(0).Trim.Replace(",", ".")

        'Articulations
        If GlobalVariables.oRobot.A1.Exists Then
            ' GetArticularValueFromText returns 0 for a joint it cannot find or parse, so a
            ' missing joint token gives 0 rather than the previous point's value.
            oA1 = GetArticularValueFromText(Enumerators.Joint.A1)
        End If
        If GlobalVariables.oRobot.A2.Exists Then
            oA2 = GetArticularValueFromText(Enumerators.Joint.A2)
        End If
        If GlobalVariables.oRobot.A3.Exists Then
            oA3 = GetArticularValueFromText(Enumerators.Joint.A3)
        End If
        If GlobalVariables.oRobot.A4.Exists Then
            oA4 = GetArticularValueFromText(Enumerators.Joint.A4)
        End If
        If GlobalVariables.oRobot.A5.Exists Then
            oA5 = GetArticularValueFromText(Enumerators.Joint.A5)
        End If
        If GlobalVariables.oRobot.A6.Exists Then
            oA6 = GetArticularValueFromText(Enumerators.Joint.A6)
        End If

        If GlobalVariables.oRobot.E1.Exists Then
            oE1 = GetArticularValueFromText(Enumerators.Joint.E1)
        End If
        If GlobalVariables.oRobot.E2.Exists Then
            oE2 = GetArticularValueFromText(Enumerators.Joint.E2)
        End If
        If GlobalVariables.oRobot.E3.Exists Then
            oE3 = GetArticularValueFromText(Enumerators.Joint.E3)
        End If
        If GlobalVariables.oRobot.E4.Exists Then
            oE4 = GetArticularValueFromText(Enumerators.Joint.E4)
        End If
        If GlobalVariables.oRobot.E5.Exists Then
            oE5 = GetArticularValueFromText(Enumerators.Joint.E5)
        End If
        If GlobalVariables.oRobot.E6.Exists Then
            oE6 = GetArticularValueFromText(Enumerators.Joint.E6)
        End If
        If GlobalVariables.oRobot.E7.Exists Then
            oE7 = GetArticularValueFromText(Enumerators.Joint.E7)
        End If
        If GlobalVariables.oRobot.E8.Exists Then
            oE8 = GetArticularValueFromText(Enumerators.Joint.E8)
        End If
        If GlobalVariables.oRobot.E9.Exists Then
            oE9 = GetArticularValueFromText(Enumerators.Joint.E9)
        End If
        If GlobalVariables.oRobot.E10.Exists Then
            oE10 = GetArticularValueFromText(Enumerators.Joint.E10)
        End If
        If GlobalVariables.oRobot.E11.Exists Then
            oE11 = GetArticularValueFromText(Enumerators.Joint.E11)
        End If
        If GlobalVariables.oRobot.E12.Exists Then
            oE12 = GetArticularValueFromText(Enumerators.Joint.E12)
        End If

        Dim szTemp As String

        'Point configuration
        If oFastMode = False Then
            ' One Try covers all eighteen reads. If one throws, for example because the
            ' parentheses hold fewer than nine values, the remaining reads are skipped and those
            ' fields keep their earlier values, which are 0 for a new point.
            Try
                oX = GetPointPropertyValueFromText(enumPointProperty.X, False)
                oXTransform = GetPointPropertyValueFromText(enumPointProperty.X, True)

                oY = GetPointPropertyValueFromText(enumPointProperty.Y, False)
                oYTransform = GetPointPropertyValueFromText(enumPointProperty.Y, True)

                oZ = GetPointPropertyValueFromText(enumPointProperty.Z, False)
                oZTransform = GetPointPropertyValueFromText(enumPointProperty.Z, True)

                oI = GetPointPropertyValueFromText(enumPointProperty.I, False)
                oITransform = GetPointPropertyValueFromText(enumPointProperty.I, True)

                oJ = GetPointPropertyValueFromText(enumPointProperty.J, False)
                oJTransform = GetPointPropertyValueFromText(enumPointProperty.J, True)

                oK = GetPointPropertyValueFromText(enumPointProperty.K, False)
                oKTransform = GetPointPropertyValueFromText(enumPointProperty.K, True)

                oU = GetPointPropertyValueFromText(enumPointProperty.U, False)
                oUTransform = GetPointPropertyValueFromText(enumPointProperty.U, True)

                oV = GetPointPropertyValueFromText(enumPointProperty.V, False)
                oVTransform = GetPointPropertyValueFromText(enumPointProperty.V, True)

                oW = GetPointPropertyValueFromText(enumPointProperty.W, False)
                oWTransform = GetPointPropertyValueFromText(enumPointProperty.W, True)

            Catch ex As Exception
            End Try
        End If

        ' TIME
        szTemp = GetExtraValue("TIME")
        ' TIME is read outside the fast-mode check, so it is parsed in both modes. A missing TIME
        ' repeats the previous point's time, or 0 for the first point; an unparsable one gives 0.
        If szTemp <> "" Then
            Try
                oTime = Convert.ToDouble(szTemp, GlobalVariables._nfi)
            Catch ex As Exception
                oTime = 0
            End Try
        Else
            If oPrevPoint Is Nothing Then
                oTime = 0
            Else
                oTime = oPrevPoint.Time
            End If
        End If

        'Machining
        If oFastMode = False Then
            'FEED
            szTemp = GetExtraValue("FEED")
            If szTemp <> "" Then
                Try
                    oFeedrate = Convert.ToDouble(szTemp, GlobalVariables._nfi)
                    ' A FEED that parses is the only case that marks the feed for inch-to-mm
                    ' scaling.
                    oScaleFeedrate = True
                Catch ex As Exception
                    oFeedrate = 0
                    oScaleFeedrate = False
                End Try
            Else
                If oPrevPoint Is Nothing Then
                    ' The first point without FEED gets -1, which differs from the 0 used when
                    ' FEED fails to parse; later points inherit the previous feed.
                    oFeedrate = -1
                    oScaleFeedrate = False
                Else
                    oFeedrate = oPrevPoint.Feedrate
                    oScaleFeedrate = False
                End If
            End If

            ' SPINDLESPEED
            szTemp = GetExtraValue("SPINDLESPEED")
            ' SPINDLESPEED and TOOL follow the same rule as FEED: a missing value is inherited, an
            ' unparsable one gives 0, and the first point defaults to 0.
            If szTemp <> "" Then
                Try
                    oSpindleSpeed = Convert.ToDouble(szTemp, GlobalVariables._nfi)
                Catch ex As Exception
                    oSpindleSpeed = 0
                End Try
            Else
                If oPrevPoint Is Nothing Then
                    oSpindleSpeed = 0
                Else
                    oSpindleSpeed = oPrevPoint.SpindleSpeed
                End If
            End If

            ' TOOL
            szTemp = GetExtraValue("TOOL")
            If szTemp <> "" Then
                Try
                    oTool = Convert.ToInt32(szTemp, GlobalVariables._nfi)
                Catch ex As Exception
                    oTool = 0
                End Try
            Else
                If oPrevPoint Is Nothing Then
                    oTool = 0
                Else
                    oTool = oPrevPoint.Tool
                End If
            End If
        End If

        'moveType
        szTemp = GetExtraValue("MOVETYPE")
        If szTemp <> "" Then
            Try
                ' Option Strict Off lets the Integer from CInt go straight into the enum field, so
                ' a number outside the enum is stored as it is. CInt of non-numeric text throws,
                ' which gives Rapid_Move.
                oMoveType = CInt(szTemp)

                ' Link_Move_Type (12) is stored as Feed_Move (0), so GetTextLine writes 0 for it.
                If oMoveType = enumMoveType.Link_Move_Type Then
                    oMoveType = enumMoveType.Feed_Move
                End If
            Catch ex As Exception
                oMoveType = enumMoveType.Rapid_Move
            End Try
        Else
            If oPrevPoint Is Nothing Then
                oMoveType = enumMoveType.Rapid_Move
            Else
                'Take the move type of the previous point, without converting cut moves to link moves
                oMoveType = oPrevPoint.MoveType(False)
            End If
        End If

        'CompTYPE
        szTemp = GetExtraValue("COMPTYPE")
        ' Also assigned from CInt through Option Strict Off. A missing value is inherited; an
        ' unparsable value, or a missing one on the first point, gives McTP_SegComp.
        If szTemp <> "" Then
            Try
                oCompType = CInt(szTemp)
            Catch ex As Exception
                oCompType = enumCompType.McTP_SegComp
            End Try
        Else
            If oPrevPoint Is Nothing Then
                oCompType = enumCompType.McTP_SegComp
            Else
                oCompType = oPrevPoint.CompType
            End If
        End If

        'GEOMETRY (in PM, it is the toolpath index
        szTemp = GetExtraValue("GEOMETRY")
        If szTemp <> "" Then
            Try
                oGeometry = Convert.ToInt32(szTemp, GlobalVariables._nfi)
            Catch ex As Exception
                oGeometry = 0
            End Try
        Else
            If oPrevPoint Is Nothing Then
                oGeometry = 0
            Else
                oGeometry = oPrevPoint.Geometry
            End If
        End If

        If oFastMode = False Then
            'Robot move type
            szTemp = GetExtraValue("PRI:ROBOTMOVETYPE")
            ' Unlike the keys above, PRI:ROBOTMOVETYPE is never inherited: an absent or unparsable
            ' value gives Linear.
            If szTemp <> "" Then
                Try
                    Me.RobotMoveType = CInt(szTemp)
                Catch ex As Exception
                    Me.RobotMoveType = Enumerators.RobotMoveType.Linear
                End Try
            Else
                Me.RobotMoveType = Enumerators.RobotMoveType.Linear
            End If

            'contact normal vector
            szTemp = GetExtraValue("CONTACT_NORMAL_VECTOR")
            If szTemp <> "" Then
                Try
                    ' The value looks like (x,y,z). The parentheses are stripped and the first
                    ' three comma parts are parsed; fewer than three parts throws, which gives
                    ' (0,0,1).
                    Dim data As String() = Split(szTemp.Replace("(", "").Replace(")", ""), ",", -1)

                    oContactNormalVector = New MathObjects.Vector(Convert.ToDouble(data(0), GlobalVariables._nfi), Convert.ToDouble(data(1), GlobalVariables._nfi), Convert.ToDouble(data(2), GlobalVariables._nfi))
                Catch ex As Exception
                    oContactNormalVector = New MathObjects.Vector(0, 0, 1)
                End Try
            Else
                If oPrevPoint Is Nothing Then
                    oContactNormalVector = New MathObjects.Vector(0, 0, 1)
                Else
                    oContactNormalVector = oPrevPoint.ContactNormalVector
                End If
            End If
        End If

        ' Parsed by PublicFunctions.GetCollisionStateFromString; a failure or a missing key gives
        ' NOT_CHECKED.
        szTemp = GetExtraValue("COLLISION_STATE")
        If szTemp <> "" Then
            Try
                oCollisionState = PublicFunctions.GetCollisionStateFromString(szTemp)
            Catch ex As Exception
                oCollisionState = Enumerators.CollisionState.NOT_CHECKED
            End Try
        Else
            oCollisionState = Enumerators.CollisionState.NOT_CHECKED
        End If

        'Extract section values
        Call ExtractPointParameters()
    End Sub

    ''' <summary>
    ''' Turns every KEY=VALUE token after the first ")" into a PointParameterObj, skipping the ten
    ''' keys already parsed into fields. It then carries over parameters of the previous point that
    ''' are missing from this line, and finally sets HasChanged by comparing values with the
    ''' previous point. For example, if the previous point had P1=5 and P2=6 and this line has P2=7,
    ''' this point ends with P2=7 marked changed and P1=5 copied and marked unchanged.
    ''' </summary>
    Private Sub ExtractPointParameters()
        'Extra values  KEY=VALUE
        Dim szSplit1 As String() = Split(sFullTextLine, ")", 2)

        Dim data As String()
        ' Without a ")", the whole line is scanned, so any token in it that contains "=" becomes a
        ' parameter.
        If szSplit1.Length > 1 Then
            data = szSplit1(1).Trim.Split(New Char() {" "c})
        Else
            data = szSplit1(0).Trim.Split(New Char() {" "c})
        End If

        For Each line As String In data
            If line.Trim = "" Then Continue For

            ' Split at the first "=" only, so a value may itself contain "=". Tokens without "="
            ' are ignored, and values cannot contain spaces because the line was split on spaces.
            Dim data2 As String() = Split(line, "=", 2)
            If data2.Length > 1 Then
                Dim key As String = data2(0)
                Dim value As String = data2(1)
                If key <> "FEED" And key <> "TIME" And key <> "MOVETYPE" And key <> "COMPTYPE" And key <> "TOOL" And key <> "SPINDLESPEED" _
                        And key <> "CONTACT_NORMAL_VECTOR" And key <> "GEOMETRY" And key <> "COLLISION_STATE" And key <> "PRI:ROBOTMOVETYPE" Then
                    ' Every new parameter starts with HasChanged True; ParentParameter is Nothing
                    ' when the post-processor does not define the name.
                    Dim oPointParam As New PointParameterObj(key, value, GetParentPointParameterFromPostprocessor(key), True)
                    PointParameters.Add(oPointParam)
                End If
            End If
        Next


        'Check who has changed from previous point
        If oPrevPoint IsNot Nothing Then
            For Each oPointParam As PointParameterObj In oPrevPoint.PointParameters
                If PointParameterExists(oPointParam.Name) = False Then
                    'A previous point parameter does not exist anymore: add it to the simulpoint
                    If GetParentPointParameterFromPostprocessor(oPointParam.Name) IsNot Nothing Then
                        ' VB evaluates this left to right as (Mode = IfAvailable) = False, so the
                        ' value is carried over only when the parent parameter's mode is not
                        ' IfAvailable. Parameters unknown to the post-processor are never carried
                        ' over.
                        If GetParentPointParameterFromPostprocessor(oPointParam.Name).Mode = NcProgram.PointParameter.enumMode.IfAvailable = False Then
                            Dim oNewObj As New PointParameterObj(oPointParam.Name, oPointParam.Value, GetParentPointParameterFromPostprocessor(oPointParam.Name), True)
                            PointParameters.Add(oNewObj)
                        End If
                    End If
                End If
            Next
        End If

        'Set the HasChanged flag
        If oPrevPoint IsNot Nothing Then
            ' Each parameter also found in the previous point gets HasChanged from a string
            ' comparison of the two values. Parameters new to this point keep True, carried-over
            ' ones compare equal and become False, and without a previous point all stay True.
            For Each oPointParam As PointParameterObj In PointParameters
                For Each oOldParam As PointParameterObj In oPrevPoint.PointParameters
                    If oPointParam.Name = oOldParam.Name Then
                        If oPointParam.Value = oOldParam.Value Then
                            oPointParam.HasChanged = False
                        Else
                            oPointParam.HasChanged = True
                        End If
                    End If
                Next
            Next
        Else
            'If no history parameter, we keep the HasChanged by default as "True"
        End If

    End Sub

#End Region


#Region "Functions (getters/setters b/w full text line and individual point properties)"
    ''' <summary>
    ''' Writes the point in the layout the constructor parses: six-decimal joint tokens, the nine
    ''' tool values in parentheses (raw or transformed, per the argument), the ten fixed keys in a
    ''' fixed order, then every point parameter as NAME=VALUE. Values come from the fields, so
    ''' conversions, updates and setters show up here even though the stored text is unchanged.
    ''' </summary>
    Friend Function GetTextLine(ByVal FromTransformedMatrix As Boolean) As String

        Dim sJointPositions As String = ""
        Dim sPointInSpace As String = ""
        Dim szPointParams As String = ""
        Dim szCommonLine As String = ""
        Dim szTextLine As String = ""

        'Joint positions
        sJointPositions = JointPositionsExact

        'Point position in space
        sPointInSpace = MathTools.GetValueInString(Me.X(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.Y(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.Z(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.I(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.J(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.K(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.U(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.V(FromTransformedMatrix)) & "," & MathTools.GetValueInString(Me.W(FromTransformedMatrix))

        ' Numbers are written in the current culture with the separator swapped for a dot.
        ' MOVETYPE uses MoveType() without the link check, so a link move comes out as 0, and a
        ' first point without feed writes FEED=-1.
        szCommonLine = "TIME=" & Me.Time.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "FEED=" & Me.Feedrate.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "MOVETYPE=" & CInt(Me.MoveType()).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "COMPTYPE=" & CInt(Me.CompType).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "TOOL=" & Me.Tool.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "SPINDLESPEED=" & Me.SpindleSpeed.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "GEOMETRY=" & Me.Geometry.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " " & _
                                 "COLLISION_STATE=" & Me.CollisionState.ToString & " " & _
                                 "CONTACT_NORMAL_VECTOR=(" & Me.ContactNormalVector.X.ToString("0.#########").Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Me.ContactNormalVector.Y.ToString("0.#########").Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Me.ContactNormalVector.Z.ToString("0.#########").Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & ") " & _
                                 "PRI:ROBOTMOVETYPE=" & CInt(Me.RobotMoveType).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".")

        'Extra point parameters
        For Each oParam As PointParameterObj In PointParameters
            ' Values are written as stored; a value containing a space would split into separate
            ' tokens when the line is parsed again.
            szPointParams = szPointParams & oParam.Name & "=" & oParam.Value & " "
        Next

        'Create textline
        szTextLine = sJointPositions.Trim & " (" & sPointInSpace.Trim & ") " & szCommonLine.Trim & " " & szPointParams.Trim
        szTextLine = szTextLine.Trim


        Return szTextLine
    End Function

    ''' <summary>
    ''' Looks up the joint's text prefix (its Address) and returns the number in the first
    ''' space-separated token before the first "(" that starts with that prefix, parsed with
    ''' GlobalVariables._nfi. For a prefix P and a token P12.5, it returns 12.5. An empty or missing
    ''' prefix, no match, reaching a blank token first, or a parse error all return 0.
    ''' </summary>
    Private Function GetArticularValueFromText(ByVal oArticulation As Enumerators.Joint) As Double
        Dim dbReturn As Double
        Dim sConnFilePrefix As String = Nothing

        Try
            Dim szSplit1 As String() = Me.sFullTextLine.Split(New Char() {"("c}) 'We look for what is essentially before the joint values
            Dim data As String() = szSplit1(0).Split(New Char() {" "c}) 'To separate any remaining part in small parts after the joint values

            'Get the address prefix of the joint
            Select Case oArticulation
                Case Enumerators.Joint.A1
                    sConnFilePrefix = GlobalVariables.oRobot.A1.Address
                Case Enumerators.Joint.A2
                    sConnFilePrefix = GlobalVariables.oRobot.A2.Address
                Case Enumerators.Joint.A3
                    sConnFilePrefix = GlobalVariables.oRobot.A3.Address
                Case Enumerators.Joint.A4
                    sConnFilePrefix = GlobalVariables.oRobot.A4.Address
                Case Enumerators.Joint.A5
                    sConnFilePrefix = GlobalVariables.oRobot.A5.Address
                Case Enumerators.Joint.A6
                    sConnFilePrefix = GlobalVariables.oRobot.A6.Address
                Case Enumerators.Joint.E1
                    sConnFilePrefix = GlobalVariables.oRobot.E1.Address
                Case Enumerators.Joint.E2
                    sConnFilePrefix = GlobalVariables.oRobot.E2.Address
                Case Enumerators.Joint.E3
                    sConnFilePrefix = GlobalVariables.oRobot.E3.Address
                Case Enumerators.Joint.E4
                    sConnFilePrefix = GlobalVariables.oRobot.E4.Address
                Case Enumerators.Joint.E5
                    sConnFilePrefix = GlobalVariables.oRobot.E5.Address
                Case Enumerators.Joint.E6
                    sConnFilePrefix = GlobalVariables.oRobot.E6.Address
                Case Enumerators.Joint.E7
                    sConnFilePrefix = GlobalVariables.oRobot.E7.Address
                Case Enumerators.Joint.E8
                    sConnFilePrefix = GlobalVariables.oRobot.E8.Address
                Case Enumerators.Joint.E9
                    sConnFilePrefix = GlobalVariables.oRobot.E9.Address
                Case Enumerators.Joint.E10
                    sConnFilePrefix = GlobalVariables.oRobot.E10.Address
                Case Enumerators.Joint.E11
                    sConnFilePrefix = GlobalVariables.oRobot.E11.Address
                Case Enumerators.Joint.E12
                    sConnFilePrefix = GlobalVariables.oRobot.E12.Address
            End Select

            ' In VB an empty string compares equal to Nothing, so an empty Address also lands
            ' here.
            If sConnFilePrefix = Nothing Then
                dbReturn = 0
                Return dbReturn
            End If

            'Look for the joint value we want with the oArticulation prefix
            For intIndex As Integer = 0 To data.Length - 1
                If data(intIndex).Trim.StartsWith(sConnFilePrefix) Then
                    ' Replace removes every occurrence of the prefix, not only the leading one.
                    dbReturn = Convert.ToDouble(data(intIndex).Replace(sConnFilePrefix, ""), GlobalVariables._nfi)
                    Return dbReturn
                Else
                    If data(intIndex).Trim.StartsWith("(") Then
                        'The first character of the option is the beginning of the PowerMILL point in space
                        Exit For
                    ElseIf data(intIndex).Trim = "" Then
                        'End of line reached before finding a joint value (c.f. backup file syntax Rapid_Program)
                        Exit For
                    End If
                End If
            Next
            'No valid data was found
            dbReturn = 0

        Catch ex As Exception
            ' Any exception, such as a non-numeric token after the prefix, also gives 0.
            dbReturn = 0
        End Try

        Return dbReturn
    End Function

    ''' <summary>
    ''' Reads value number PointProperty from the first parenthesised group of the raw or
    ''' transformed line: the text after the first "(", up to the next ")" and up to the first
    ''' space, split on commas. For (10,20,30,0,0,1,1,0,0) and Y (=2), it returns 20. A line without
    ''' "(" returns 0; a missing position or an unparsable number throws, and ExtractPointData
    ''' catches that.
    ''' </summary>
    Private Function GetPointPropertyValueFromText(ByVal PointProperty As enumPointProperty, ByVal FromTransformMatrix As Boolean) As Double
        'Get the specific value depending on the enumPointProperty param

        Dim TextToParse As String = ""
        If FromTransformMatrix = True Then
            TextToParse = Me.sFullTextLineTransform
        Else
            TextToParse = Me.sFullTextLine
        End If

        'Split line into sub parts (first part = joints angles, "(" point in space ")" extra parameters)
        Dim szSplit1 As String() = TextToParse.Split(New Char() {"("c})

        If szSplit1.Length > 1 Then
            'Split the string between opening and closing parentheses that defines the tool tip position in space
            Dim szSplit2 As String() = szSplit1(1).Split(New Char() {")"c})
            'Splix the string beteween the parentheses using a space character
            Dim data As String() = szSplit2(0).Split(New Char() {" "c})
            'Split along the comma to obtain the X, Y, Z, I, J, K, U, V and W values
            Dim TCPCoords As String() = data(0).Split(New Char() {","c})

            ' A group with no comma counts as empty and gives 0. A space right after "(" has the
            ' same effect, since only the text before the first space is used.
            If TCPCoords.Length > 1 Then
                Return Convert.ToDouble(TCPCoords(PointProperty - 1), GlobalVariables._nfi) 'For example, X (=1) is the first value within the parentheses
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the value of the first token after the first ")" that contains Key, with "Key="
    ''' removed. It returns "" when Key appears nowhere in the line or no token contains it.
    ''' Matching uses Contains, so a token is found even when Key is only part of its name.
    ''' </summary>
    Private Function GetExtraValue(ByVal Key As String) As String

        'Check the SIMU line for append data
        Dim szLine As String = sFullTextLine

        ' Exits early, before any splitting, when the key appears nowhere in the line.
        If szLine.Contains(Key) = False Then Return ""

        Dim szSplit1 As String() = Split(szLine, ")", 2)

        Dim data As String()
        If szSplit1.Length > 1 Then
            data = szSplit1(1).Trim.Split(New Char() {" "c})
        Else
            data = szSplit1(0).Trim.Split(New Char() {" "c})
        End If

        For intIndex As Integer = 0 To data.Length - 1
            If data(intIndex).Contains(Key) Then
                Return data(intIndex).Replace(Key & "=", "")
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Parses the nine values between the first "(" and the next ")", maps the point with
    ''' TransitionMatrix.GetPointInBase and both vectors with GetPointVectorInBase, and rebuilds the
    ''' line with the mapped values rounded to four decimals; for example, 12.345678 becomes
    ''' 12.3457. Text before and after the parentheses is kept. Nothing here is caught, so a line
    ''' without parentheses or with fewer than nine numbers throws out of the constructor.
    ''' </summary>
    Private Function TransformFullTextLineWithMatrix(ByVal sLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix) As String
        'Transform a full pm line with the provided matrix.

        'If END then no changes
        If sLine.ToUpper.Contains("(END)") Then Return ""

        'Initialize
        Dim szFirstParentheseText As String() = Split(sLine, "(", 2)
        ' Only lines without "(END)", in any letter case, reach this point. Those lines return an
        ' empty transformed line, which makes every transformed value read as 0.
        Dim szBeforeParenthese As String = szFirstParentheseText(0).Trim
        Dim szTCPValues As String() = Split(szFirstParentheseText(1), ")", 2)
        Dim szInParenthese As String = szTCPValues(0).Trim
        Dim szAfterParenthese As String = " " & szTCPValues(1).Trim
        Dim odbTCPValues As String() = szInParenthese.Replace("(", " ").Replace(")", " ").Split(","c)

        'Create TCP Point in local coordinates
        Dim oPoint As New MathObjects.Point
        oPoint.X = Convert.ToDouble(odbTCPValues(0), GlobalVariables._nfi)
        oPoint.Y = Convert.ToDouble(odbTCPValues(1), GlobalVariables._nfi)
        oPoint.Z = Convert.ToDouble(odbTCPValues(2), GlobalVariables._nfi)

        Dim oVector_IJK As New MathObjects.Vector
        oVector_IJK.X = Convert.ToDouble(odbTCPValues(3), GlobalVariables._nfi)
        oVector_IJK.Y = Convert.ToDouble(odbTCPValues(4), GlobalVariables._nfi)
        oVector_IJK.Z = Convert.ToDouble(odbTCPValues(5), GlobalVariables._nfi)

        Dim oVector_UVW As New MathObjects.Vector
        oVector_UVW.X = Convert.ToDouble(odbTCPValues(6), GlobalVariables._nfi)
        oVector_UVW.Y = Convert.ToDouble(odbTCPValues(7), GlobalVariables._nfi)
        oVector_UVW.Z = Convert.ToDouble(odbTCPValues(8), GlobalVariables._nfi)

        'Move/rotate IJK vector
        Dim oTransitionMatrix As New MathObjects.TransitionMatrix(oMatrix.Origin, _
                                                                  oMatrix.VectorX, _
                                                                  oMatrix.VectorY, _
                                                                  oMatrix.VectorZ)

        'Transform TCP
        Dim oNewTCPPoint As MathObjects.Point = oTransitionMatrix.GetPointInBase(oPoint)

        ' Vectors are mapped separately from the point and are not renormalised here;
        ' NormalizeVectors scales them after parsing.
        Dim oNewIJKVector As MathObjects.Vector = oTransitionMatrix.GetPointVectorInBase(oVector_IJK)
        Dim oNewUVWVector As MathObjects.Vector = oTransitionMatrix.GetPointVectorInBase(oVector_UVW)

        'Rebuild string
        Dim szNewLine As String = ""
        ' When the separator is already a dot, the implicit Double-to-String conversion in the
        ' concatenation is used as it is. Otherwise each rounded value is converted and its
        ' separator swapped, so the line always uses dots.
        If GlobalVariables.oCurrentDecimalSeparator = "." Then
            szNewLine = szBeforeParenthese & " (" & Math.Round(oNewTCPPoint.X, 4) & "," & Math.Round(oNewTCPPoint.Y, 4) & "," & Math.Round(oNewTCPPoint.Z, 4) & "," & Math.Round(oNewIJKVector.X, 4) & "," & Math.Round(oNewIJKVector.Y, 4) & "," & Math.Round(oNewIJKVector.Z, 4) & "," & Math.Round(oNewUVWVector.X, 4) & "," & Math.Round(oNewUVWVector.Y, 4) & "," & Math.Round(oNewUVWVector.Z, 4) & ")" & szAfterParenthese
        Else
            szNewLine = szBeforeParenthese & " (" & Math.Round(oNewTCPPoint.X, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewTCPPoint.Y, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewTCPPoint.Z, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewIJKVector.X, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewIJKVector.Y, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewIJKVector.Z, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewUVWVector.X, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewUVWVector.Y, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & "," & Math.Round(oNewUVWVector.Z, 4).ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & ")" & szAfterParenthese
        End If

        Return szNewLine
    End Function

#End Region

#Region "Sub Class"
    ''' <summary>
    ''' One KEY=VALUE entry of a point beyond the fixed keys. It carries a flag telling whether its
    ''' value differs from the previous point's, and a link to the matching post-processor
    ''' parameter, which may be Nothing.
    ''' </summary>
    Public Class PointParameterObj
        Private oName As String
        Private oValue As String
        Private oHasChanged As Boolean = False
        Private oParentParameter As NcProgram.PointParameter = Nothing

        Public Sub New(ByVal Name As String, ByVal Value As String, ByVal ParentParameter As NcProgram.PointParameter, ByVal HasChangedFromPrevious As Boolean)
            oName = Name
            oValue = Value.ToString
            oParentParameter = ParentParameter
            oHasChanged = HasChangedFromPrevious
        End Sub

        ''' <summary>
        ''' Set by ExtractPointParameters after construction. It is the only writable member, so
        ''' Name and Value stay fixed once created.
        ''' </summary>
        Public Property HasChanged() As Boolean
            Get
                Return oHasChanged
            End Get
            Set(ByVal oValue As Boolean)
                oHasChanged = oValue
            End Set
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return oName
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return oValue
            End Get
        End Property

        Public ReadOnly Property ParentParameter() As NcProgram.PointParameter
            Get
                Return oParentParameter
            End Get
        End Property
    End Class
#End Region

#Region "Enumerators"

    ''' <summary>
    ''' COMPTYPE numbers are read and written as these ordinals: McTP_HeadComp 0, McTP_SegComp 1,
    ''' McTP_LinkComp 2, and so on in order.
    ''' </summary>
    Public Enum enumCompType
        McTP_HeadComp
        McTP_SegComp
        McTP_LinkComp
        McTP_LeadComp
        McTP_AptComp
        McTP_AppComp
        McTP_RetComp
        McTP_JoinComp
    End Enum

    ''' <summary>
    ''' MOVETYPE numbers map by ordinal, from Feed_Move 0 up to Link_Move_Type 12; ExtractPointData
    ''' never leaves a parsed 12 in a point.
    ''' </summary>
    Public Enum enumMoveType
        Feed_Move
        Rapid_Move
        Rapid_Feed_Move
        Plunge_Move
        Lead_IN_Move
        Lead_OUT_Move
        Cycle_Link_Move
        Cycle_Plunge_Move
        Cycle_Rapid_Move
        Cycle_Output_Move
        Join_Move
        Join_Multax
        Link_Move_Type
        ''' <summary>
        ''' Only the initial value of oMoveType; a point parsed from a non-blank line keeps it only
        ''' if the line says MOVETYPE=999.
        ''' </summary>
        Bad_Move = 999
    End Enum

    ''' <summary>
    ''' Within the class, only the retracting copy constructor assigns this; otherwise it is set
    ''' through PointGeometry.
    ''' </summary>
    Public Enum enumPointGeometry
        Point
        ArcStart
        ArcMid
        ArcEnd
        PointInArc
        ArcStartArcEnd
    End Enum

    ''' <summary>
    ''' Numbered from 1 so that a member minus one is its index in the comma list: X=1 is index 0
    ''' and W=9 is index 8.
    ''' </summary>
    Private Enum enumPointProperty
        X = 1
        Y = 2
        Z = 3

        I = 4 'Vector: TCP orientation
        J = 5
        K = 6

        U = 7 'Vector: perpendicular to 'I'
        V = 8
        W = 9
    End Enum

    ''' <summary>
    ''' Parsing never sets this; it stays ToolpathPoint unless assigned through PointType.
    ''' </summary>
    Public Enum enumPointType
        ToolpathPointFirst
        ToolpathPoint
        ToolpathPointLast
        TransitionPointFirst
        TransitionPointLast
        LinkMove
        Home
        ToolChange
        ToolChangeFirst
    End Enum
#End Region

End Class
