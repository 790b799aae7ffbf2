' Holds one robot pose: six main axis values A1 to A6 and twelve extra values E1 to E12, each
' paired with a flag that records whether it has been given a value. The constructors, the named
' properties and the Joint-indexed Axis property all write values, and every write marks its axis
' as set. GetStringValue turns the set axes into one text line, filtered by the axes present on
' GlobalVariables.oRobot. That robot must therefore be assigned before formatting, and before
' reading A3 with linked motion. Axis reads A3 adjusted by A2 but writes it raw.
Imports PowerMILL

''' <summary>
''' Axis Set
''' </summary>
Public Class AxisSet

    ''' <summary>
    ''' Raw axis values. They start at zero, so an axis that was never assigned still reads as 0,
    ''' and only its flag tells it apart from a real zero.
    ''' </summary>
    Private oA1 As Double = 0, oA2 As Double = 0, oA3 As Double = 0, oA4 As Double = 0, oA5 As Double = 0, oA6 As Double = 0
    Private oE1 As Double = 0, oE2 As Double = 0, oE3 As Double = 0, oE4 As Double = 0, oE5 As Double = 0, oE6 As Double = 0, oE7 As Double = 0, oE8 As Double = 0, oE9 As Double = 0, oE10 As Double = 0, oE11 As Double = 0, oE12 As Double = 0

    ''' <summary>
    ''' One flag per axis. Property setters and SetAll write them, GetStringValue prints an axis
    ''' only when its flag is True, and IsAxisSet exposes them by Joint.
    ''' </summary>
    Private IsA1Set As Boolean = False, IsA2Set As Boolean = False, IsA3Set As Boolean = False, IsA4Set As Boolean = False, IsA5Set As Boolean = False, IsA6Set As Boolean = False
    Private IsE1Set As Boolean = False, IsE2Set As Boolean = False, IsE3Set As Boolean = False, IsE4Set As Boolean = False, IsE5Set As Boolean = False, IsE6Set As Boolean = False
    Private IsE7Set As Boolean = False, IsE8Set As Boolean = False, IsE9Set As Boolean = False, IsE10Set As Boolean = False, IsE11Set As Boolean = False, IsE12Set As Boolean = False

    ''' <summary>
    ''' Writes the same flag to all 18 axes at once. It changes only the flags, so the values stay
    ''' as they are.
    ''' </summary>
    Private Sub SetAll(ByVal DefineAsSet As Boolean)

        IsA1Set = DefineAsSet
        IsA2Set = DefineAsSet
        IsA3Set = DefineAsSet
        IsA4Set = DefineAsSet
        IsA5Set = DefineAsSet
        IsA6Set = DefineAsSet
        IsE1Set = DefineAsSet
        IsE2Set = DefineAsSet
        IsE3Set = DefineAsSet
        IsE4Set = DefineAsSet
        IsE5Set = DefineAsSet
        IsE6Set = DefineAsSet
        IsE7Set = DefineAsSet
        IsE8Set = DefineAsSet
        IsE9Set = DefineAsSet
        IsE10Set = DefineAsSet
        IsE11Set = DefineAsSet
        IsE12Set = DefineAsSet

    End Sub

    ''' <summary>
    ''' Create AxisSet Unset (All RobotAxes equal to zero)
    ''' </summary>
    Public Sub New()

        ' Values keep their zero defaults. Because every flag is cleared, GetStringValue returns
        ' an empty string until some axis is assigned.
        SetAll(False)

    End Sub

    ''' <summary>
    ''' Create AxisSet with 18 axis values
    ''' </summary>
    Public Sub New(ByVal A1 As Double, ByVal A2 As Double, ByVal A3 As Double, ByVal A4 As Double, ByVal A5 As Double, ByVal A6 As Double, _
                   ByVal E1 As Double, ByVal E2 As Double, ByVal E3 As Double, ByVal E4 As Double, ByVal E5 As Double, ByVal E6 As Double, _
                   ByVal E7 As Double, ByVal E8 As Double, ByVal E9 As Double, ByVal E10 As Double, ByVal E11 As Double, ByVal E12 As Double)

        ' All 18 values are given here, so all flags are marked set below, including axes the
        ' robot may not have. GetStringValue still drops those through its Exists check.
        oA1 = A1
        oA2 = A2
        oA3 = A3
        oA4 = A4
        oA5 = A5
        oA6 = A6

        oE1 = E1
        oE2 = E2
        oE3 = E3
        oE4 = E4
        oE5 = E5
        oE6 = E6
        oE7 = E7
        oE8 = E8
        oE9 = E9
        oE10 = E10
        oE11 = E11
        oE12 = E12

        SetAll(True)

    End Sub

    ''' <summary>
    ''' Create AxisSet (duplicate data)
    ''' </summary>
    Public Sub New(ByVal oAxisSet As AxisSet)

        ' Reads A3 through the property with no argument, so the raw stored value is copied, not
        ' the linked-motion adjusted one.
        oA1 = oAxisSet.A1
        oA2 = oAxisSet.A2
        oA3 = oAxisSet.A3
        oA4 = oAxisSet.A4
        oA5 = oAxisSet.A5
        oA6 = oAxisSet.A6

        oE1 = oAxisSet.E1
        oE2 = oAxisSet.E2
        oE3 = oAxisSet.E3
        oE4 = oAxisSet.E4
        oE5 = oAxisSet.E5
        oE6 = oAxisSet.E6
        oE7 = oAxisSet.E7
        oE8 = oAxisSet.E8
        oE9 = oAxisSet.E9
        oE10 = oAxisSet.E10
        oE11 = oAxisSet.E11
        oE12 = oAxisSet.E12

        ' Flags are copied as they are rather than forced to True, so an axis that is unset in the
        ' source stays unset in the copy. Private fields of the other instance are reachable
        ' because it is the same class.
        IsA1Set = oAxisSet.IsA1Set
        IsA2Set = oAxisSet.IsA2Set
        IsA3Set = oAxisSet.IsA3Set
        IsA4Set = oAxisSet.IsA4Set
        IsA5Set = oAxisSet.IsA5Set
        IsA6Set = oAxisSet.IsA6Set

        IsE1Set = oAxisSet.IsE1Set
        IsE2Set = oAxisSet.IsE2Set
        IsE3Set = oAxisSet.IsE3Set
        IsE4Set = oAxisSet.IsE4Set
        IsE5Set = oAxisSet.IsE5Set
        IsE6Set = oAxisSet.IsE6Set
        IsE7Set = oAxisSet.IsE7Set
        IsE8Set = oAxisSet.IsE8Set
        IsE9Set = oAxisSet.IsE9Set
        IsE10Set = oAxisSet.IsE10Set
        IsE11Set = oAxisSet.IsE11Set
        IsE12Set = oAxisSet.IsE12Set

    End Sub

    ''' <summary>
    ''' Create AxisSet
    ''' </summary>
    Public Sub New(ByVal oPowerMILLSimulationPoint As PowerMILLSimuPoint, Optional ByVal DecimalPlaces As Integer = 12)

        ' Each value is rounded with Math.Round's default to-even midpoint rule. For example,
        ' 0.1234567890123456 at the default 12 places becomes 0.123456789012. Math.Round accepts
        ' only 0 to 15 digits and throws ArgumentOutOfRangeException otherwise.
        oA1 = Math.Round(oPowerMILLSimulationPoint.A1, DecimalPlaces)
        oA2 = Math.Round(oPowerMILLSimulationPoint.A2, DecimalPlaces)
        oA3 = Math.Round(oPowerMILLSimulationPoint.A3, DecimalPlaces)
        oA4 = Math.Round(oPowerMILLSimulationPoint.A4, DecimalPlaces)
        oA5 = Math.Round(oPowerMILLSimulationPoint.A5, DecimalPlaces)
        oA6 = Math.Round(oPowerMILLSimulationPoint.A6, DecimalPlaces)

        oE1 = Math.Round(oPowerMILLSimulationPoint.E1, DecimalPlaces)
        oE2 = Math.Round(oPowerMILLSimulationPoint.E2, DecimalPlaces)
        oE3 = Math.Round(oPowerMILLSimulationPoint.E3, DecimalPlaces)
        oE4 = Math.Round(oPowerMILLSimulationPoint.E4, DecimalPlaces)
        oE5 = Math.Round(oPowerMILLSimulationPoint.E5, DecimalPlaces)
        oE6 = Math.Round(oPowerMILLSimulationPoint.E6, DecimalPlaces)
        oE7 = Math.Round(oPowerMILLSimulationPoint.E7, DecimalPlaces)
        oE8 = Math.Round(oPowerMILLSimulationPoint.E8, DecimalPlaces)
        oE9 = Math.Round(oPowerMILLSimulationPoint.E9, DecimalPlaces)
        oE10 = Math.Round(oPowerMILLSimulationPoint.E10, DecimalPlaces)
        oE11 = Math.Round(oPowerMILLSimulationPoint.E11, DecimalPlaces)
        oE12 = Math.Round(oPowerMILLSimulationPoint.E12, DecimalPlaces)

        ' All 18 axes count as set afterwards, including any extra axis the simulation point
        ' reports as 0.
        SetAll(True)

    End Sub

    ''' <summary>
    ''' Returns the same text as GetStringValue, so string concatenation and debugger views show the
    ''' robot-addressed axis line.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return GetStringValue()
    End Function

    ''' <summary>
    ''' Builds the line axis by axis in fixed order, A1 to A6 and then E1 to E12. An axis appears
    ''' only if it is set here and its counterpart on GlobalVariables.oRobot exists. Each entry is
    ''' that robot axis's Address followed directly by the value, then a space.
    ''' </summary>
    Public Function GetStringValue() As String

        ' Stays empty when no axis qualifies, so the method then returns "".
        Dim oReturnValue As String = ""

        ' Rounding to 8 places plus the format "0.########" drops trailing zeros and uses no
        ' grouping: 12.345678901 becomes "12.3456789" and 90 becomes "90". The Replace turns a
        ' comma decimal separator from the current culture into a dot.
        If (IsA1Set = True AndAlso GlobalVariables.oRobot.A1.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.A1.Address & System.Math.Round(Me.A1, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsA2Set = True AndAlso GlobalVariables.oRobot.A2.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.A2.Address & System.Math.Round(Me.A2, 8).ToString("0.########").Replace(",", ".") & " "
        ' Me.A3 is read without an argument, so the raw A3 is printed, not the linked-motion value
        ' that Axis(Joint.A3) returns.
        If (IsA3Set = True AndAlso GlobalVariables.oRobot.A3.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.A3.Address & System.Math.Round(Me.A3, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsA4Set = True AndAlso GlobalVariables.oRobot.A4.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.A4.Address & System.Math.Round(Me.A4, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsA5Set = True AndAlso GlobalVariables.oRobot.A5.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.A5.Address & System.Math.Round(Me.A5, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsA6Set = True AndAlso GlobalVariables.oRobot.A6.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.A6.Address & System.Math.Round(Me.A6, 8).ToString("0.########").Replace(",", ".") & " "

        If (IsE1Set = True AndAlso GlobalVariables.oRobot.E1.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E1.Address & System.Math.Round(Me.E1, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE2Set = True AndAlso GlobalVariables.oRobot.E2.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E2.Address & System.Math.Round(Me.E2, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE3Set = True AndAlso GlobalVariables.oRobot.E3.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E3.Address & System.Math.Round(Me.E3, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE4Set = True AndAlso GlobalVariables.oRobot.E4.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E4.Address & System.Math.Round(Me.E4, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE5Set = True AndAlso GlobalVariables.oRobot.E5.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E5.Address & System.Math.Round(Me.E5, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE6Set = True AndAlso GlobalVariables.oRobot.E6.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E6.Address & System.Math.Round(Me.E6, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE7Set = True AndAlso GlobalVariables.oRobot.E7.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E7.Address & System.Math.Round(Me.E7, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE8Set = True AndAlso GlobalVariables.oRobot.E8.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E8.Address & System.Math.Round(Me.E8, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE9Set = True AndAlso GlobalVariables.oRobot.E9.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E9.Address & System.Math.Round(Me.E9, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE10Set = True AndAlso GlobalVariables.oRobot.E10.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E10.Address & System.Math.Round(Me.E10, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE11Set = True AndAlso GlobalVariables.oRobot.E11.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E11.Address & System.Math.Round(Me.E11, 8).ToString("0.########").Replace(",", ".") & " "
        If (IsE12Set = True AndAlso GlobalVariables.oRobot.E12.Exists = True) Then oReturnValue &= GlobalVariables.oRobot.E12.Address & System.Math.Round(Me.E12, 8).ToString("0.########").Replace(",", ".") & " "

        ' Trim removes the trailing space left after the last entry.
        Return oReturnValue.Trim

    End Function

    'A1
    Public Property A1() As Double
        Get
            Return oA1
        End Get
        Set(ByVal value As Double)
            ' Assigning any value, including 0, marks the axis as set.
            oA1 = value
            IsA1Set = True
        End Set
    End Property

    'A2
    Public Property A2() As Double
        Get
            Return oA2
        End Get
        Set(ByVal value As Double)
            oA2 = value
            IsA2Set = True
        End Set
    End Property

    'A3
    Public Property A3(Optional ByVal IncludingLinkedMotioonA2A3 As Boolean = False) As Double
        Get
            ' Both operands of And are evaluated, so GlobalVariables.oRobot.Configuration is read
            ' on every call whatever the argument is. The adjusted value works out to oA3 + oA2 ×
            ' direction. With A2 = 5 and A3 = 10, a direction of 1 gives 15 and a direction of -1
            ' gives 5.
            If (IncludingLinkedMotioonA2A3 = True And GlobalVariables.oRobot.Configuration.LinkedMotionA2A3) Then
                Return oA3 - (oA2 * PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.oRobot) * -1)
            Else
                Return oA3
            End If
        End Get
        Set(ByVal value As Double)
            ' The setter ignores the optional argument and stores the raw value, so A3(True) = x
            ' and A3(False) = x do the same thing.
            oA3 = value
            IsA3Set = True
        End Set
    End Property

    'A4
    Public Property A4() As Double
        Get
            Return oA4
        End Get
        Set(ByVal value As Double)
            oA4 = value
            IsA4Set = True
        End Set
    End Property

    'A5
    Public Property A5() As Double
        Get
            Return oA5
        End Get
        Set(ByVal value As Double)
            oA5 = value
            IsA5Set = True
        End Set
    End Property

    'A6
    Public Property A6() As Double
        Get
            Return oA6
        End Get
        Set(ByVal value As Double)
            oA6 = value
            IsA6Set = True
        End Set
    End Property

    'E1
    Public Property E1() As Double
        Get
            Return oE1
        End Get
        Set(ByVal value As Double)
            oE1 = value
            IsE1Set = True
        End Set
    End Property

    'E2
    Public Property E2() As Double
        Get
            Return oE2
        End Get
        Set(ByVal value As Double)
            oE2 = value
            IsE2Set = True
        End Set
    End Property

    'E3
    Public Property E3() As Double
        Get
            Return oE3
        End Get
        Set(ByVal value As Double)
            oE3 = value
            IsE3Set = True
        End Set
    End Property

    'E4
    Public Property E4() As Double
        Get
            Return oE4
        End Get
        Set(ByVal value As Double)
            oE4 = value
            IsE4Set = True
        End Set
    End Property

    'E5
    Public Property E5() As Double
        Get
            Return oE5
        End Get
        Set(ByVal value As Double)
            oE5 = value
            IsE5Set = True
        End Set
    End Property

    'E6
    Public Property E6() As Double
        Get
            Return oE6
        End Get
        Set(ByVal value As Double)
            oE6 = value
            IsE6Set = True
        End Set
    End Property

    'E7
    Public Property E7() As Double
        Get
            Return oE7
        End Get
        Set(ByVal value As Double)
            oE7 = value
            IsE7Set = True
        End Set
    End Property

    'E8
    Public Property E8() As Double
        Get
            Return oE8
        End Get
        Set(ByVal value As Double)
            oE8 = value
            IsE8Set = True
        End Set
    End Property

    'E9
    Public Property E9() As Double
        Get
            Return oE9
        End Get
        Set(ByVal value As Double)
            oE9 = value
            IsE9Set = True
        End Set
    End Property

    'E10
    Public Property E10() As Double
        Get
            Return oE10
        End Get
        Set(ByVal value As Double)
            oE10 = value
            IsE10Set = True
        End Set
    End Property

    'E11
    Public Property E11() As Double
        Get
            Return oE11
        End Get
        Set(ByVal value As Double)
            oE11 = value
            IsE11Set = True
        End Set
    End Property

    'E12
    Public Property E12() As Double
        Get
            Return oE12
        End Get
        Set(ByVal value As Double)
            oE12 = value
            IsE12Set = True
        End Set
    End Property

    ''' <summary>
    ''' Reports whether an axis has been assigned, regardless of its value. Case Else throws for any
    ''' Joint outside 1 to 18, for example CType(0, Enumerators.Joint).
    ''' </summary>
    Public ReadOnly Property IsAxisSet(ByVal Joint As Enumerators.Joint) As Boolean
        Get

            Select Case Joint
                Case Enumerators.Joint.A1
                    Return IsA1Set
                Case Enumerators.Joint.A2
                    Return IsA2Set
                Case Enumerators.Joint.A3
                    Return IsA3Set
                Case Enumerators.Joint.A4
                    Return IsA4Set
                Case Enumerators.Joint.A5
                    Return IsA5Set
                Case Enumerators.Joint.A6
                    Return IsA6Set
                Case Enumerators.Joint.E1
                    Return IsE1Set
                Case Enumerators.Joint.E2
                    Return IsE2Set
                Case Enumerators.Joint.E3
                    Return IsE3Set
                Case Enumerators.Joint.E4
                    Return IsE4Set
                Case Enumerators.Joint.E5
                    Return IsE5Set
                Case Enumerators.Joint.E6
                    Return IsE6Set
                Case Enumerators.Joint.E7
                    Return IsE7Set
                Case Enumerators.Joint.E8
                    Return IsE8Set
                Case Enumerators.Joint.E9
                    Return IsE9Set
                Case Enumerators.Joint.E10
                    Return IsE10Set
                Case Enumerators.Joint.E11
                    Return IsE11Set
                Case Enumerators.Joint.E12
                    Return IsE12Set
                Case Else
                    Throw New System.Exception("AxisSet -> IsAxisSet " & Joint.ToString & " not found!")
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Gives index access to the 18 axes by Joint. Reads and writes differ for A3: writing stores
    ''' the raw value, while reading applies the A2 link when the robot has linked motion. With A2 =
    ''' 5 and a direction of 1, setting Axis(A3) = 10 reads back 15.
    ''' </summary>
    Public Property Axis(ByVal Joint As Enumerators.Joint) As Double

        Get

            ' Each case goes through the named property getter, so values come back exactly as
            ' stored; only A3 gets extra handling.
            Select Case Joint
                Case Enumerators.Joint.A1
                    Return Me.A1
                Case Enumerators.Joint.A2
                    Return Me.A2
                Case Enumerators.Joint.A3
                    ' Passing True makes index reads the one path in this class that returns the
                    ' linked-motion adjusted A3.
                    Return Me.A3(True)
                Case Enumerators.Joint.A4
                    Return Me.A4
                Case Enumerators.Joint.A5
                    Return Me.A5
                Case Enumerators.Joint.A6
                    Return Me.A6
                Case Enumerators.Joint.E1
                    Return Me.E1
                Case Enumerators.Joint.E2
                    Return Me.E2
                Case Enumerators.Joint.E3
                    Return Me.E3
                Case Enumerators.Joint.E4
                    Return Me.E4
                Case Enumerators.Joint.E5
                    Return Me.E5
                Case Enumerators.Joint.E6
                    Return Me.E6
                Case Enumerators.Joint.E7
                    Return Me.E7
                Case Enumerators.Joint.E8
                    Return Me.E8
                Case Enumerators.Joint.E9
                    Return Me.E9
                Case Enumerators.Joint.E10
                    Return Me.E10
                Case Enumerators.Joint.E11
                    Return Me.E11
                Case Enumerators.Joint.E12
                    Return Me.E12
                Case Else
                    Throw New System.Exception("AxisSet -> Axis " & Joint.ToString & " not found!")
            End Select

        End Get
        Set(ByVal value As Double)

            ' Routes each Joint to its named setter, so writing through the index also marks that
            ' axis as set. Case Else throws for values outside 1 to 18.
            Select Case Joint
                Case Enumerators.Joint.A1
                    Me.A1 = value
                Case Enumerators.Joint.A2
                    Me.A2 = value
                Case Enumerators.Joint.A3
                    ' The argument has no effect on the setter: the raw value is stored and
                    ' IsA3Set becomes True.
                    Me.A3(False) = value
                Case Enumerators.Joint.A4
                    Me.A4 = value
                Case Enumerators.Joint.A5
                    Me.A5 = value
                Case Enumerators.Joint.A6
                    Me.A6 = value
                Case Enumerators.Joint.E1
                    Me.E1 = value
                Case Enumerators.Joint.E2
                    Me.E2 = value
                Case Enumerators.Joint.E3
                    Me.E3 = value
                Case Enumerators.Joint.E4
                    Me.E4 = value
                Case Enumerators.Joint.E5
                    Me.E5 = value
                Case Enumerators.Joint.E6
                    Me.E6 = value
                Case Enumerators.Joint.E7
                    Me.E7 = value
                Case Enumerators.Joint.E8
                    Me.E8 = value
                Case Enumerators.Joint.E9
                    Me.E9 = value
                Case Enumerators.Joint.E10
                    Me.E10 = value
                Case Enumerators.Joint.E11
                    Me.E11 = value
                Case Enumerators.Joint.E12
                    Me.E12 = value
                Case Else
                    Throw New System.Exception("AxisSet -> Axis " & Joint.ToString & " not found!")
            End Select

        End Set
    End Property

End Class
