''' <summary>
''' Parses one point line into joint values, position and vector fields, time, feed, move type and
''' extra parameters. The line has three parts: an address part, a parenthesised list of nine
''' comma-separated numbers, and then KEY=VALUE tokens. Each constructor stores the line and may
''' build a rewritten copy through a workplane matrix. It then calls ExtractPointData and
''' NormalizeVectors, in that order, since normalising works on the parsed fields. The axis list in
''' oMachine.Machine decides which joint fields are read and whether the modulo-360 wrap applies. A
''' previous point can be held during construction so that a line missing TIME, FEED or MOVETYPE
''' takes those values from it.
''' </summary>
Public Class PowerMILLSimuPoint

    Public Enum enumArticulation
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
    End Enum

    ''' <summary>
    ''' XYZIJK of the Points
    ''' </summary>
    Private Enum enumPointProperty
        ''' <summary>
        ''' Each value is the one-based position of a field inside the parenthesised list, and
        ''' GetPointPropertyValueFromText subtracts 1, so K = 6 reads index 5.
        ''' </summary>
        X = 1
        Y = 2
        Z = 3
        I = 4
        J = 5
        K = 6
        U = 7
        V = 8
        W = 9
    End Enum
    ''' <summary>
    ''' Point move denominations
    ''' </summary>
    Public Enum enumMoveType
        ''' <summary>
        ''' Values come from the integer after MOVETYPE= on the line; Bad_Move is the field default
        ''' and only survives when a constructor was given an empty or blank line, because parsing
        ''' then never runs.
        ''' </summary>
        Feed_Move = 0
        Rapid_Move = 1
        Rapid_Feed_Move = 2
        Plunge_Move = 3
        Lead_IN_Move = 4
        Lead_OUT_Move = 5
        Cycle_Link_Move = 6
        Cycle_Plunge_Move = 7
        Cycle_Rapid_Move = 8
        Cycle_Output_Move = 9
        Join_Move = 10
        Join_Multax = 11
        Bad_Move = 999
    End Enum
    Public Enum enumMoveTypePRI
        JointMove = 0
        LinearMove = 1
    End Enum
    ''' <summary>
    ''' Raw line as given to the constructor; every parser except the transformed reads uses it.
    ''' </summary>
    Private sFullTextLine As String = ""
    ''' <summary>
    ''' Copy of the line that the transformed fields are read from; it equals sFullTextLine unless a
    ''' workplane matrix was passed.
    ''' </summary>
    Private sFullTextLineTransform As String = ""
    ''' <summary>
    ''' Trimmed text before the first "(", set by ExtractPointData.
    ''' </summary>
    Private oJointPositionsExact As String = ""

    ' position
    Private oX As Double
    Private oY As Double
    Private oZ As Double
    ''' <summary>
    ''' I/J/K and U/V/W are the two direction vectors from list fields 4–6 and 7–9; NormalizeVectors
    ''' rescales each to unit length once they are parsed.
    ''' </summary>
    Private oI As Double
    Private oJ As Double
    Private oK As Double
    Private oU As Double
    Private oV As Double
    Private oW As Double

    ' position with Transform
    Private oXTransform As Double
    ''' <summary>
    ''' Read from sFullTextLineTransform, so with no matrix these hold the same numbers as the raw
    ''' fields.
    ''' </summary>
    Private oYTransform As Double
    Private oZTransform As Double
    Private oITransform As Double
    Private oJTransform As Double
    Private oKTransform As Double
    Private oUTransform As Double
    Private oVTransform As Double
    Private oWTransform As Double

    ' articulations
    Private oA0 As Double
    ''' <summary>
    ''' oA0 through oE5 take the machine's axes in list order, indexes 0 to 11; a field past the
    ''' machine's axis count keeps 0.
    ''' </summary>
    Private oA1 As Double
    Private oA2 As Double
    Private oA3 As Double
    Private oA4 As Double
    Private oA5 As Double
    Private oE0 As Double
    Private oE1 As Double
    Private oE2 As Double
    Private oE3 As Double
    Private oE4 As Double
    Private oE5 As Double

    'temps
    Private oFeedrate As Double = 0
    Private oToolNumber As Double = 0
    Private oTime As Double = 0

    'movetype
    Private oMoveType As enumMoveType = enumMoveType.Bad_Move

    'parameters
    Public Class PointParameter
        ''' <summary>
        ''' Holds one token found after the closing parenthesis; ExtractPointParameters passes an
        ''' empty value for a token without "=".
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal Value As String)
            oName = Name
            oValue = Value.ToString
        End Sub
        Private oName As String
        Private oValue As String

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
    End Class
    ''' <summary>
    ''' Filled once during construction, without FEED, TIME, MOVETYPE or TOOL tokens; the property
    ''' hands out this same list, so a caller's changes are seen by the indexer.
    ''' </summary>
    Private PointParameterlist As New List(Of PointParameter)
    Public ReadOnly Property PointParameters() As List(Of PointParameter)
        Get
            Return PointParameterlist
        End Get
    End Property

    ''' <summary>
    ''' Returns the specific extra value in PowerMILL machine file
    ''' </summary>
    ''' <param name="Name">TIME, MOVETYPE, FEED</param>
    Default Public ReadOnly Property PointParameterValue(ByVal Name As String) As String
        Get
            ' TIME, MOVETYPE and FEED are answered from the parsed fields because
            ' ExtractPointParameters leaves them out of the list. These three match in any case,
            ' other names only in their exact case, and an unknown name gives "". Time is
            ' formatted with the current culture.
            If Name.ToUpper = "TIME" Then
                Return Time.ToString
            ElseIf Name.ToUpper = "MOVETYPE" Then
                ' The enum is converted to its underlying number as text, e.g. "1" for Rapid_Move,
                ' not its name.
                Return MoveType
            ElseIf Name.ToUpper = "FEED" Then
                Return Feedrate.ToString
            Else
                For Each ParValue As PointParameter In PointParameters
                    If ParValue.Name = Name Then
                        Return ParValue.Value
                    End If
                Next
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Same text as JointPositionsExact: everything before the first "(", trimmed.
    ''' </summary>
    Public ReadOnly Property JointPositions() As String
        Get
            Return JointPositionsExact
        End Get
    End Property
    Public ReadOnly Property JointPositionsExact() As String
        Get
            Return oJointPositionsExact
        End Get
    End Property
    ''' <summary>
    ''' Value of the line is stored in this property
    ''' </summary>
    Public Property TextLine() As String
        Set(ByVal value As String)
            ' Only the raw text changes; the parsed fields, parameters and transformed line keep
            ' the values from construction.
            sFullTextLine = value
        End Set
        Get
            Return sFullTextLine
        End Get
    End Property
    ''' <summary>
    ''' Value of the line, with a new workplane position, is stored in this property
    ''' </summary>
    Public ReadOnly Property TextLineFromTransformMatrix() As String
        Get
            Return sFullTextLineTransform
        End Get
    End Property

    ''' <summary>
    ''' Value of one of the Articular positions
    ''' </summary>
    ''' <value>Address of an axis (A, B, C, X, Y, Z, E0, etc...)</value>
    Public ReadOnly Property AxisValue(ByVal Address As String) As Double
        Get
            ' Scans the raw line again on each call and gives 0 when the address is blank, absent
            ' or not numeric.
            Return GetArticularValueFromText(Address)
        End Get
    End Property

    ''' <summary>
    ''' By default the value goes through GetModValue360 with this property's axis index (0 here);
    ''' pass False to get the stored value unchanged.
    ''' </summary>
    Public ReadOnly Property A0(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(0, oA0)
            End If
            Return oA0
        End Get
    End Property
    Public ReadOnly Property A1(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(1, oA1)
            End If
            Return oA1
        End Get
    End Property
    Public ReadOnly Property A2(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(2, oA2)
            End If
            Return oA2
        End Get
    End Property
    Public ReadOnly Property A3(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(3, oA3)
            End If
            Return oA3
        End Get
    End Property
    Public ReadOnly Property A4(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(4, oA4)
            End If
            Return oA4
        End Get
    End Property
    Public ReadOnly Property A5(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(5, oA5)
            End If
            Return oA5
        End Get
    End Property
    ''' <summary>
    ''' E0 continues the index sequence at 6, so E5 uses 11.
    ''' </summary>
    Public ReadOnly Property E0(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(6, oE0)
            End If
            Return oE0
        End Get
    End Property
    Public ReadOnly Property E1(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(7, oE1)
            End If
            Return oE1
        End Get
    End Property
    Public ReadOnly Property E2(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(8, oE2)
            End If
            Return oE2
        End Get
    End Property
    Public ReadOnly Property E3(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(9, oE3)
            End If
            Return oE3
        End Get
    End Property
    Public ReadOnly Property E4(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(10, oE4)
            End If
            Return oE4
        End Get
    End Property
    Public ReadOnly Property E5(Optional ByVal ModuloValue As Boolean = True) As Double
        Get
            If ModuloValue = True Then
                Return GetModValue360(11, oE5)
            End If
            Return oE5
        End Get
    End Property

    ''' <summary>
    ''' Has no default, so the caller must choose between the raw line's value and the transformed
    ''' line's value.
    ''' </summary>
    Public ReadOnly Property X(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oXTransform
            Else
                Return oX
            End If
        End Get
    End Property

    Public ReadOnly Property Y(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oYTransform
            Else
                Return oY
            End If
        End Get
    End Property

    Public ReadOnly Property Z(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oZTransform
            Else
                Return oZ
            End If
        End Get
    End Property


    ''' <summary>
    ''' The I/J/K components come back already normalised to unit length, unless all three were
    ''' zero.
    ''' </summary>
    Public ReadOnly Property I(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oITransform
            Else
                Return oI
            End If
        End Get
    End Property


    Public ReadOnly Property J(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oJTransform
            Else
                Return oJ
            End If
        End Get
    End Property


    Public ReadOnly Property K(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oKTransform
            Else
                Return oK
            End If
        End Get
    End Property


    Public ReadOnly Property U(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oUTransform
            Else
                Return oU
            End If
        End Get
    End Property


    Public ReadOnly Property V(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oVTransform
            Else
                Return oV
            End If
        End Get
    End Property


    Public ReadOnly Property W(ByVal FromTransformMatrix As Boolean) As Double
        Get
            If FromTransformMatrix = True Then
                Return oWTransform
            Else
                Return oW
            End If
        End Get
    End Property

    ''' <summary>
    ''' -1 marks a point whose line and previous point gave no feed; the setter overwrites whatever
    ''' was parsed.
    ''' </summary>
    Public Property Feedrate() As Double
        Set(ByVal value As Double)
            oFeedrate = value
        End Set
        Get
            Return oFeedrate
        End Get
    End Property

    ''' <summary>
    ''' 0 when neither the line nor a previous point supplied a time, or when the TIME value failed
    ''' to parse.
    ''' </summary>
    Public Property Time() As Double
        Set(ByVal value As Double)
            oTime = value
        End Set
        Get
            Return oTime
        End Get
    End Property

    ''' <summary>
    ''' Setting this changes the field only; the MOVETYPE token in TextLine is left as it was.
    ''' </summary>
    Public Property MoveType() As enumMoveType
        Set(ByVal value As enumMoveType)
            oMoveType = value
        End Set
        Get
            Return oMoveType
        End Get
    End Property

    ''' <summary>
    ''' Full line, first letter must be the machine code for sending point to robot
    ''' </summary>
    Public Sub New(ByVal FullPowerMILLPointLine As String, ByVal PreviousPoint As PowerMILLSimuPoint)
        ' A Nothing or blank line skips all parsing, leaving empty texts, zero numbers and
        ' Bad_Move.
        If FullPowerMILLPointLine Is Nothing OrElse FullPowerMILLPointLine.Trim = "" Then

        Else
            ' The previous point is only needed while ExtractPointData fills in missing TIME, FEED
            ' and MOVETYPE.
            oPrevPoint = PreviousPoint
            sFullTextLine = FullPowerMILLPointLine
            sFullTextLineTransform = FullPowerMILLPointLine
            ExtractPointData()
            NormalizeVectors()
            ' Cleared so this point keeps no reference to the one before it.
            oPrevPoint = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Full line, first letter must be the machine code for sending point to robot
    ''' </summary>
    Public Sub New(ByVal FullPowerMILLPointLine As String)
        ' With no previous point, a missing TIME gives 0, a missing FEED gives -1 and a missing
        ' MOVETYPE gives Rapid_Move.
        If FullPowerMILLPointLine Is Nothing OrElse FullPowerMILLPointLine.Trim = "" Then

        Else
            sFullTextLine = FullPowerMILLPointLine
            sFullTextLineTransform = FullPowerMILLPointLine
            ExtractPointData()
            NormalizeVectors()
        End If
    End Sub
    ''' <summary>
    ''' Full line, first letter must be the machine code for sending point to robot
    ''' </summary>
    ''' <param name="oMatrix">Transformation matrix that you want apply to the point</param>
    Public Sub New(ByVal FullPowerMILLPointLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix)
        ' A Nothing matrix makes the transformed copy equal to the raw line.
        If FullPowerMILLPointLine Is Nothing OrElse FullPowerMILLPointLine.Trim = "" Then

        Else
            sFullTextLine = FullPowerMILLPointLine
            If oMatrix Is Nothing Then
                sFullTextLineTransform = FullPowerMILLPointLine
            Else
                ' The rewrite has to happen before ExtractPointData, which reads every transformed
                ' field from sFullTextLineTransform.
                sFullTextLineTransform = TransformFullTextLineWithMatrix(FullPowerMILLPointLine, oMatrix)
            End If


            ExtractPointData()
            NormalizeVectors()
        End If
    End Sub

    ''' <summary>
    ''' Full line, first letter must be the machine code for sending point to robot
    ''' </summary>
    ''' <param name="oMatrix">Transformation matrix that you want apply to the point</param>
    Public Sub New(ByVal FullPowerMILLPointLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix, ByVal PreviousPoint As PowerMILLSimuPoint)
        ' Combines the matrix rewrite with inheritance from a previous point, clearing the
        ' reference afterwards as the first constructor does.
        If FullPowerMILLPointLine Is Nothing OrElse FullPowerMILLPointLine.Trim = "" Then

        Else
            oPrevPoint = PreviousPoint
            sFullTextLine = FullPowerMILLPointLine
            If oMatrix Is Nothing Then
                sFullTextLineTransform = FullPowerMILLPointLine
            Else
                sFullTextLineTransform = TransformFullTextLineWithMatrix(FullPowerMILLPointLine, oMatrix)
            End If


            ExtractPointData()
            NormalizeVectors()
            oPrevPoint = Nothing
        End If
    End Sub
    Private Sub NormalizeVectors()
        Dim Norme As Double = 0

        ' Each vector is divided by its length unless that length is exactly 1, so (3,4,0)
        ' becomes (0.6,0.8,0). An all-zero vector is left as it is.
        Norme = Math.Sqrt(oI ^ 2 + oJ ^ 2 + oK ^ 2)
        If Norme <> 1 AndAlso Norme <> 0 Then
            oI /= Norme
            oJ /= Norme
            oK /= Norme
        End If

        ' The transformed vectors are normalised on their own, because the rewrite rounds each
        ' component to four decimals, which can leave the length slightly off 1.
        Norme = Math.Sqrt(oITransform ^ 2 + oJTransform ^ 2 + oKTransform ^ 2)
        If Norme <> 1 AndAlso Norme <> 0 Then
            oITransform /= Norme
            oJTransform /= Norme
            oKTransform /= Norme
        End If

        Norme = Math.Sqrt(oU ^ 2 + oV ^ 2 + oW ^ 2)
        If Norme <> 1 AndAlso Norme <> 0 Then
            oU /= Norme
            oV /= Norme
            oW /= Norme
        End If

        Norme = Math.Sqrt(oUTransform ^ 2 + oVTransform ^ 2 + oWTransform ^ 2)
        If Norme <> 1 AndAlso Norme <> 0 Then
            oUTransform /= Norme
            oVTransform /= Norme
            oWTransform /= Norme
        End If
    End Sub
    ''' <summary>
    ''' Extract point data from line of the cls filePoint(34,35,36,3,-4,5,10000,20000,30000,10,10,10)
    ''' </summary>
    Private Sub ExtractPointData()
        Dim arr() As String
        ' For "A10.5 B-3 (1,2,3,0,0,1,1,0,0) FEED=100" the joint text kept below is "A10.5 B-3".
        arr = sFullTextLine.Split(New Char() {"("c})

        oJointPositionsExact = arr(0).Trim

        Dim str_FEED As String
        Dim str_TIME As String
        Dim str_MOVETYPE As String

        Try
            'articulation
            If oMachine.Machine.Axis.Count > 0 Then oA0 = GetArticularValueFromText(oMachine.Machine.Axis(0).Address)
            ' Each count check guards one slot, so a six-axis machine fills oA0 to oA5 and leaves
            ' every E field at 0.
            If oMachine.Machine.Axis.Count > 1 Then oA1 = GetArticularValueFromText(oMachine.Machine.Axis(1).Address)
            If oMachine.Machine.Axis.Count > 2 Then oA2 = GetArticularValueFromText(oMachine.Machine.Axis(2).Address)
            If oMachine.Machine.Axis.Count > 3 Then oA3 = GetArticularValueFromText(oMachine.Machine.Axis(3).Address)
            If oMachine.Machine.Axis.Count > 4 Then oA4 = GetArticularValueFromText(oMachine.Machine.Axis(4).Address)
            If oMachine.Machine.Axis.Count > 5 Then oA5 = GetArticularValueFromText(oMachine.Machine.Axis(5).Address)
            If oMachine.Machine.Axis.Count > 6 Then oE0 = GetArticularValueFromText(oMachine.Machine.Axis(6).Address)
            If oMachine.Machine.Axis.Count > 7 Then oE1 = GetArticularValueFromText(oMachine.Machine.Axis(7).Address)
            If oMachine.Machine.Axis.Count > 8 Then oE2 = GetArticularValueFromText(oMachine.Machine.Axis(8).Address)
            If oMachine.Machine.Axis.Count > 9 Then oE3 = GetArticularValueFromText(oMachine.Machine.Axis(9).Address)
            If oMachine.Machine.Axis.Count > 10 Then oE4 = GetArticularValueFromText(oMachine.Machine.Axis(10).Address)
            If oMachine.Machine.Axis.Count > 11 Then oE5 = GetArticularValueFromText(oMachine.Machine.Axis(11).Address)

            'position
            oX = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.X, False)
            ' Each component is read twice, from the raw line and from the transformed line, and
            ' each call splits the whole line again.
            oXTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.X, True)
            oY = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.Y, False)
            oYTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.Y, True)
            oZ = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.Z, False)
            oZTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.Z, True)

            oI = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.I, False)
            oITransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.I, True)
            oJ = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.J, False)
            oJTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.J, True)
            oK = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.K, False)
            oKTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.K, True)

            oU = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.U, False)
            oUTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.U, True)
            oV = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.V, False)
            oVTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.V, True)
            oW = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.W, False)
            oWTransform = GetPointPropertyValueFromText(PowerMILLSimuPoint.enumPointProperty.W, True)

        Catch ex As Exception
            Throw
        End Try


        'time
        str_TIME = GetExtraValue("TIME", False)
        ' A decimal comma is turned into a dot so that parsing with VarPublic._nfi accepts either
        ' form.
        str_TIME = str_TIME.Replace(",", ".")
        ' GetExtraValue returns the first token containing the key, with the key and "=" removed,
        ' so "TIME=2,5" yields "2.5" here. A missing TIME copies the previous point's time.
        If str_TIME <> "" Then
            Try
                oTime = Convert.ToDouble(str_TIME, VarPublic._nfi)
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
        'feed
        str_FEED = GetExtraValue("FEED", False)
        str_FEED = str_FEED.Replace(",", ".")
        ' An unparsable FEED gives 0; only an absent FEED with no previous point gives the -1
        ' marker.
        If str_FEED <> "" Then
            Try
                oFeedrate = Convert.ToDouble(str_FEED, VarPublic._nfi)
            Catch ex As Exception
                oFeedrate = 0
            End Try
        Else
            If oPrevPoint Is Nothing Then
                oFeedrate = -1 'speed unknown
            Else
                oFeedrate = oPrevPoint.Feedrate
            End If
        End If

        'move type
        str_MOVETYPE = GetExtraValue("MOVETYPE", False)
        ' The integer is stored as the enum value directly; a non-integer such as "X" falls back
        ' to Rapid_Move.
        If str_MOVETYPE <> "" Then
            Try
                oMoveType = Convert.ToInt32(str_MOVETYPE)
            Catch ex As Exception
                oMoveType = enumMoveType.Rapid_Move
            End Try
        Else
            If oPrevPoint Is Nothing Then
                oMoveType = enumMoveType.Rapid_Move
            Else
                oMoveType = oPrevPoint.MoveType
            End If
        End If

        'other parameters
        ExtractPointParameters()
    End Sub

    Private Sub ExtractPointParameters()
        Dim arr() As String
        Dim arr_parameters() As String
        'remove the articulation 
        arr = Split(sFullTextLine, ")", 2, CompareMethod.Binary)
        If arr.Length > 1 Then
            arr_parameters = arr(1).Trim.Split(New Char() {" "c})
        Else
            arr_parameters = arr(0).Trim.Split(New Char() {" "c})
        End If

        For Each strParameter As String In arr_parameters
            If strParameter.Trim <> "" Then
                Dim values() As String
                values = Split(strParameter, "=", 2, CompareMethod.Binary)
                ' The key is matched case-insensitively and skipped when it is handled elsewhere,
                ' including TOOL; the stored name keeps its original case.
                Select Case values(0).ToUpper
                    Case "FEED", "TIME", "MOVETYPE", "TOOL"
                    Case Else
                        ' "COOLANT=ON" gives Name COOLANT and Value ON; "RETRACT" gives Value "".
                        ' Only the first "=" splits, so "A=B=C" keeps the value "B=C".
                        Dim oPointParameter As New PointParameter(values(0), If(values.Length > 1, values(1), ""))
                        PointParameters.Add(oPointParameter)
                End Select
            End If
        Next
    End Sub

    Private Function GetArticularValueFromText(ByVal AxisAddress As String) As Double
        ' An empty address would match every token through StartsWith, so it is rejected here.
        If AxisAddress = Nothing OrElse AxisAddress.Trim = "" Then
            Return 0
        End If
        Try
            Dim values() As String
            values = sFullTextLine.Split(New Char() {" "c})

            For i As Integer = 0 To values.Length - 2
                If values(i).Trim.StartsWith(AxisAddress) Then
                    ' The address is stripped from the token, so with address "B" the token "B-3"
                    ' becomes "-3". Text that does not parse lands in the Catch and gives 0.
                    Return Convert.ToDouble(values(i).Replace(AxisAddress, "").Replace(",", "."), VarPublic._nfi)
                ElseIf values(i).Trim.StartsWith("(") Then
                    Exit For
                End If
            Next
            Return 0
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' X9.47
    ''' </summary>
    Private Function GetPointPropertyValueFromText(ByVal PointProperty As enumPointProperty, ByVal FromTransformMatrix As Boolean) As Double
        ' The point list has to be a single token with no spaces inside, because it is found as
        ' the first space-separated token containing both "(" and ")". If no token matches, pos
        ' stays 0.
        Dim values() As String
        If FromTransformMatrix = True Then
            values = sFullTextLineTransform.Split(New Char() {" "c})
        Else
            values = sFullTextLine.Split(New Char() {" "c})
        End If

        Dim pos As Integer
        For i As Integer = 0 To values.Length - 1
            If values(i).Contains("(") AndAlso values(i).Contains(")") Then
                pos = i
                Exit For
            End If
        Next
        ' The parentheses become spaces and the token is split on commas. For
        ' "(1,2,3,0,0,1,1,0,0)" and K, index 5 gives "1".
        Return Convert.ToDouble(values(pos).Replace("(", " ").Replace(")", " ").Split(New Char() {","c})(PointProperty - 1).Replace(",", "."), VarPublic._nfi)
    End Function
    Private Function GetExtraValue(ByVal Key As String, ByVal FromTransformMatrix As Boolean) As String
        ' Checking the whole line first avoids splitting it when the key is absent.
        If FromTransformMatrix = False Then
            If sFullTextLine.Contains(Key) = False Then
                Return ""
            End If
        Else
            If sFullTextLineTransform.Contains(Key) = False Then
                Return ""
            End If
        End If

        Dim values() As String
        If FromTransformMatrix = True Then
            values = sFullTextLineTransform.Split(New Char() {" "c})
        Else
            values = sFullTextLine.Split(New Char() {" "c})
        End If

        For i As Integer = 0 To values.Length - 1
            If values(i).Contains(Key) Then
                ' "FEED=1500" becomes "1500" once the key and "=" are removed.
                Return values(i).Replace(Key, "").Replace("=", "")
            End If
        Next
        Return ""
    End Function
    Private Function TransformFullTextLineWithMatrix(ByVal sLine As String, ByVal oMatrix As MathObjects.WorkplaneMatrix) As String
        ' An end line has no point list to transform, so it yields an empty transformed line.
        If sLine.ToUpper.Contains("(END)") Then Return ""
        Dim values() As String

        ' The line is cut into the address before "(", the nine numbers between the parentheses,
        ' and the trailing parameters. A line without both parentheses fails at the index access.
        values = Split(sLine, "(", 2, CompareMethod.Binary)
        Dim sAddress As String = values(0).Trim
        values = Split(values(1), ")", 2, CompareMethod.Binary)
        Dim sOnlyPoints As String = values(0).Trim
        Dim sAfterPointEspace As String = " " & values(1).Trim

        Dim valuesSplitComa() As String = sOnlyPoints.Replace("(", " ").Replace(")", " ").Split(New Char() {","c})

        Dim p As New MathObjects.Point
        ' Fields 1–3 form the point, 4–6 the first vector and 7–9 the second, matching the
        ' enumPointProperty positions.
        p.X = Convert.ToDouble(valuesSplitComa(0), VarPublic._nfi)
        p.Y = Convert.ToDouble(valuesSplitComa(1), VarPublic._nfi)
        p.Z = Convert.ToDouble(valuesSplitComa(2), VarPublic._nfi)

        Dim vi As New MathObjects.Vector
        vi.X = Convert.ToDouble(valuesSplitComa(3), VarPublic._nfi)
        vi.Y = Convert.ToDouble(valuesSplitComa(4), VarPublic._nfi)
        vi.Z = Convert.ToDouble(valuesSplitComa(5), VarPublic._nfi)

        Dim vj As New MathObjects.Vector
        vj.X = Convert.ToDouble(valuesSplitComa(6), VarPublic._nfi)
        vj.Y = Convert.ToDouble(valuesSplitComa(7), VarPublic._nfi)
        vj.Z = Convert.ToDouble(valuesSplitComa(8), VarPublic._nfi)

        ' The point goes through GetPointInBase and both vectors through GetPointVectorInBase.
        ' Both calls run on a TransitionMatrix built from the workplane's origin and its three
        ' axis vectors.
        Dim oTransMatrix As New MathObjects.TransitionMatrix(oMatrix.Origin, oMatrix.VectorX, oMatrix.VectorY, oMatrix.VectorZ)
        Dim pInBase As MathObjects.Point = oTransMatrix.GetPointInBase(p)
        Dim viInBase As MathObjects.Vector = oTransMatrix.GetPointVectorInBase(vi)
        Dim vjInBase As MathObjects.Vector = oTransMatrix.GetPointVectorInBase(vj)

        Dim lineTransform As String = ""
        ' Results are rounded to four decimals and rebuilt as address, " (", nine values, ")" and
        ' the trailing text, so the parsers read the new line like the raw one. Under a
        ' comma-decimal culture each number's separator is swapped, e.g. "12,3457" becomes
        ' "12.3457", so "," still only separates fields.
        If VarPublic.oCurrentDecimalSeparator = "." Then
            lineTransform = sAddress & " (" & Math.Round(pInBase.X, 4) & "," & Math.Round(pInBase.Y, 4) & "," & Math.Round(pInBase.Z, 4) & "," & Math.Round(viInBase.X, 4) & "," & Math.Round(viInBase.Y, 4) & "," & Math.Round(viInBase.Z, 4) & "," & Math.Round(vjInBase.X, 4) & "," & Math.Round(vjInBase.Y, 4) & "," & Math.Round(vjInBase.Z, 4) & ")" & sAfterPointEspace
        Else
            lineTransform = sAddress & " (" & Math.Round(pInBase.X, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(pInBase.Y, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(pInBase.Z, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(viInBase.X, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(viInBase.Y, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(viInBase.Z, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(vjInBase.X, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(vjInBase.Y, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & "," & Math.Round(vjInBase.Z, 4).ToString.Replace(VarPublic.oCurrentDecimalSeparator, ".") & ")" & sAfterPointEspace
        End If
        Return lineTransform
    End Function
#Region " utils "
    ''' <summary>
    ''' Set only for the duration of a constructor that received a previous point.
    ''' </summary>
    Private oPrevPoint As PowerMILLSimuPoint = Nothing
    ''' <summary>
    ''' The axis is taken by index and then looked up again by its address. An unlimited rotary axis
    ''' wraps with VB Mod, which keeps the sign: 725 gives 5 and -370 gives -10. Linear or limited
    ''' axes, and any failed lookup such as an index past the axis count, return the value
    ''' unchanged.
    ''' </summary>
    Private Function GetModValue360(ByVal AxisNumber As Integer, ByVal AxisValue As Double) As Double
        Try
            If oMachine.Machine.Axis(oMachine.Machine.Axis(AxisNumber).Address).AxisType = MachineToolDefinition.enumAxisType.Rotary Then
                If oMachine.Machine.Axis(oMachine.Machine.Axis(AxisNumber).Address).IsAxisLimitSet = False Then
                    Return AxisValue Mod 360
                Else
                    Return AxisValue
                End If
            Else
                Return AxisValue
            End If
        Catch ex As Exception
            Return AxisValue
        End Try
    End Function
#End Region


End Class
