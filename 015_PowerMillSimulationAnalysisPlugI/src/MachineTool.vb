''' <summary>
''' Reads a machine definition XML file into a tree of axes and two attach points, then classifies
''' the machine as a robot or a machine tool and picks a solver. The constructor loads the document
''' into oXML and fills the attach points from the root's head_attach_point and table_attach_point
''' children. It then walks nested machine_part elements into MachineAxis objects linked through
''' ParentAxis and ChildAxis, and only after that derives MachineType and Solver, because the type
''' test reads the finished axis list. Almost every attribute is read inside its own Try, so a
''' missing or unparsable attribute leaves just that field at its default rather than stopping the
''' load; numbers have commas turned into dots and are parsed with VarPublic._nfi.
''' </summary>
Public Class MachineToolDefinition
    ''' <summary>
    ''' Holds the loaded document for the object's lifetime; the attach point loader, the part
    ''' loader and GetSolverType all read from it.
    ''' </summary>
    Dim oXML As New Xml.XmlDocument
    Private oMachine As MachineTool

    Private oName As String = ""
    Private oMTDFile As String = ""
    ''' <summary>
    ''' Both initial values are replaced in the constructor by GetMachineType and GetSolverType.
    ''' </summary>
    Private oMachineType As enumMachineType = enumMachineType.Unknown
    Private oNumberOfAxis As Integer = 0
    Private oSolver As enumSolver = enumSolver.Simpost

    ''' <summary>
    ''' The order of steps matters: GetMachineType looks up axes by address in Machine.Axis, so it
    ''' must run after LoadMachineParts has filled that list. A failure in XmlDocument.Load, such as
    ''' a missing file, propagates out of the constructor before any loader runs.
    ''' </summary>
    Sub New(ByVal Name As String, ByVal MTDFile As String)
        oName = Name
        oMTDFile = MTDFile
        oMachine = New MachineTool
        oXML.Load(oMTDFile)
        LoadAttachPoints()
        LoadMachineParts()
        oMachineType = GetMachineType()
        oSolver = GetSolverType()
    End Sub

    ReadOnly Property Solver As enumSolver
        Get
            Return oSolver
        End Get
    End Property

    ''' <summary>
    ''' The match is on the upper-cased root POST attribute by substring, with SIMPOST tested first.
    ''' For example "simpost_v2" gives Simpost, and a value naming both gives Simpost. A missing
    ''' POST attribute makes Attributes("POST") Nothing, and the resulting exception returns
    ''' Unknown.
    ''' </summary>
    Private Function GetSolverType() As enumSolver
        Try
            Dim SolverType As String = oXML.DocumentElement.Attributes("POST").InnerText.ToUpper

            If SolverType.Contains("SIMPOST") Then
                Return enumSolver.Simpost
            ElseIf SolverType.Contains("PIEPER") Then
                Return enumSolver.Pieper
            Else
                Return enumSolver.Unknown
            End If

        Catch ex As Exception
            Return enumSolver.Unknown
        End Try

    End Function

    ''' <summary>
    ''' Setting a new MachineTool here does not recompute MachineType or Solver; those keep the
    ''' values worked out at construction.
    ''' </summary>
    Property Machine As MachineTool
        Get
            Return oMachine
        End Get
        Set(value As MachineTool)
            oMachine = value
        End Set
    End Property

    ReadOnly Property MachineType As enumMachineType
        Get
            Return oMachineType
        End Get
    End Property

    ''' <summary>
    ''' Counts the live axis list, so it includes nested axes as well as the top-level ones in
    ''' MachinePart.
    ''' </summary>
    ReadOnly Property NumberOfAxis As Integer
        Get
            Return oMachine.Axis.Count
        End Get
    End Property

    ReadOnly Property MTDFilePath As String
        Get
            Return oMTDFile
        End Get
    End Property

    ''' <summary>
    ''' Robot is returned only when axes with addresses A, B, C, D and E all exist and all five are
    ''' rotary. Whether F exists does not change the result. Any other combination gives
    ''' MachineTool, and Unknown comes only from an exception. For example, X, Y, Z, A and C give
    ''' MachineTool, and six rotary axes A to F give Robot. If A to E exist but one of them is
    ''' linear, the result is also MachineTool.
    ''' </summary>
    Private Function GetMachineType() As enumMachineType
        Try
            Dim Achk, Bchk, Cchk, Dchk, Echk, Fchk As Boolean
            Dim Xchk, Ychk, Zchk As Boolean
            Achk = False
            Bchk = False
            Cchk = False
            Dchk = False
            Echk = False
            Fchk = False
            For Each AxisChk As MachineAxis In Machine.Axis
                If AxisChk.Address = "A" Then Achk = True
                If AxisChk.Address = "B" Then Bchk = True
                If AxisChk.Address = "C" Then Cchk = True
                If AxisChk.Address = "D" Then Dchk = True
                If AxisChk.Address = "E" Then Echk = True
                If AxisChk.Address = "F" Then Fchk = True
                If AxisChk.Address = "X" Then Xchk = True
                If AxisChk.Address = "Y" Then Ychk = True
                If AxisChk.Address = "Z" Then Zchk = True
            Next
            If Achk = True Then
                If Bchk = True Then
                    If Cchk = True Then
                        If Dchk = True Then
                            If Echk = True Then
                                ' Axis(String) returns the first axis with that address, so a
                                ' duplicate address is judged by its first occurrence in document
                                ' pre-order.
                                If Machine.Axis("A").AxisType = enumAxisType.Rotary And Machine.Axis("B").AxisType = enumAxisType.Rotary And Machine.Axis("C").AxisType = enumAxisType.Rotary And Machine.Axis("D").AxisType = enumAxisType.Rotary And Machine.Axis("E").AxisType = enumAxisType.Rotary Then
                                    If Fchk = True Then
                                        Dim Type = Machine.Axis("F").AxisType
                                        Return enumMachineType.Robot
                                    Else
                                        Return enumMachineType.Robot
                                    End If
                                Else
                                    Return enumMachineType.MachineTool
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            Return enumMachineType.MachineTool
        Catch ex As Exception
            Return enumMachineType.Unknown
        End Try
    End Function

    ''' <summary>
    ''' Fresh attach points replace the ones created with the MachineTool, so a file without these
    ''' elements leaves all defaults in place: PART stays empty, coordinates are 0 and U is 1. Only
    ''' direct children of the root are examined. If an element appears twice, each attribute the
    ''' later one supplies overwrites the earlier value.
    ''' </summary>
    Private Sub LoadAttachPoints()
        Machine.HeadAttachPoint = New HeadAttachPoint
        Machine.TableAttachPoint = New TableAttachPoint
        For Each node As Xml.XmlNode In oXML.DocumentElement
            If node.NodeType = Xml.XmlNodeType.Comment Then Continue For
            If node IsNot Nothing Then
                If node.Name = "head_attach_point" Then
                    Try
                        ' A missing PART attribute makes Attributes("PART") Nothing, and the catch
                        ' marks the part as "Unknown".
                        Machine.HeadAttachPoint.PART = node.Attributes("PART").Value
                    Catch ex As Exception
                        Machine.HeadAttachPoint.PART = "Unknown"
                    End Try

                    Try
                        ' Each coordinate is parsed on its own, so one bad value keeps that
                        ' field's default without affecting the others.
                        Machine.HeadAttachPoint.X = Convert.ToDouble(node.Attributes("X").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.Y = Convert.ToDouble(node.Attributes("Y").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.Z = Convert.ToDouble(node.Attributes("Z").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.I = Convert.ToDouble(node.Attributes("I").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.J = Convert.ToDouble(node.Attributes("J").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.K = Convert.ToDouble(node.Attributes("K").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.U = Convert.ToDouble(node.Attributes("U").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.V = Convert.ToDouble(node.Attributes("V").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.HeadAttachPoint.W = Convert.ToDouble(node.Attributes("W").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                End If

                ' The table attach point holds only PART and a position; no I, J, K or U, V, W
                ' attributes are read for it.
                If node.Name = "table_attach_point" Then
                    Try
                        Machine.TableAttachPoint.PART = node.Attributes("PART").Value
                    Catch ex As Exception
                        Machine.TableAttachPoint.PART = "Unknown"
                    End Try

                    Try
                        Machine.TableAttachPoint.X = Convert.ToDouble(node.Attributes("X").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.TableAttachPoint.Y = Convert.ToDouble(node.Attributes("Y").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        Machine.TableAttachPoint.Z = Convert.ToDouble(node.Attributes("Z").Value.ToString.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' The constructor calls this once on a fresh MachineTool, so Machine.Axis starts empty.
    ''' MachinePart receives only the axes of top-level machine_part elements, with no parent axis.
    ''' Machine.Axis receives every axis in document pre-order, because a part's own axes are added
    ''' before its nested parts are visited.
    ''' </summary>
    Private Sub LoadMachineParts()
        Machine.MachinePart.Clear()
        Dim oAx0 As MachineAxis = Nothing
        '****** Get axis data
        For Each node As Xml.XmlNode In oXML.DocumentElement
            If node.NodeType = Xml.XmlNodeType.Comment Then Continue For
            If node IsNot Nothing Then
                If node.Name = "machine_part" Then
                    ' Reset for each part so that a part with no axis passes Nothing down, rather
                    ' than the previous sibling's axis.
                    oAx0 = Nothing
                    For Each subNode As Xml.XmlNode In node.ChildNodes
                        If subNode.Name = "axis" Then
                            ' If a part has several axis children, each one is added, but only the
                            ' last one stays in oAx0 and becomes the parent of the nested parts'
                            ' axes.
                            oAx0 = GetAxisData(subNode)
                            oAx0.ParentAxis = Nothing
                            Machine.MachinePart.Add(oAx0)
                            Machine.Axis.Add(oAx0)
                        End If
                    Next
                    ' The nested parts are processed only after this part's axes are in the list,
                    ' which keeps the pre-order. For example, a part with axis X containing a part
                    ' with Y containing a part with Z gives Axis = X, Y, Z, with X.ChildAxis = Y
                    ' and Z.ParentAxis = Y.
                    LoadMachinePartList(node, oAx0)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' This recurses depth-first, so Machine.Axis ends up in document pre-order and Axis(Integer)
    ''' follows that order. oPrevAxis is Nothing when the enclosing part has no axis, and then no
    ''' ChildAxis is set.
    ''' </summary>
    Private Sub LoadMachinePartList(ByVal oParentNode As Xml.XmlNode, ByVal oPrevAxis As MachineAxis)
        Dim oAxis As MachineAxis
        For Each node As Xml.XmlNode In oParentNode.ChildNodes
            If node.NodeType = Xml.XmlNodeType.Comment Then Continue For
            If node IsNot Nothing Then
                If node.Name = "machine_part" Then
                    ' Reset per nested part; a part without an axis passes Nothing to its
                    ' children, so axes further down get no ParentAxis and the axis above gets no
                    ' ChildAxis from them.
                    oAxis = Nothing
                    For Each subNode As Xml.XmlNode In node.ChildNodes
                        If subNode.Name = "axis" Then
                            oAxis = GetAxisData(subNode)
                            oAxis.ParentAxis = oPrevAxis
                            ' ChildAxis holds a single reference, so when two sibling parts under
                            ' the same axis each carry an axis, the parent keeps the one processed
                            ' last. ParentAxis on both siblings still points to the shared parent.
                            If oPrevAxis IsNot Nothing Then oPrevAxis.ChildAxis = oAxis
                            Machine.Axis.Add(oAxis)
                        End If
                    Next
                    LoadMachinePartList(node, oAxis)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' A new MachineAxis is always returned, never Nothing, even when the node has no recognised
    ''' children. In that case Address is empty, so Exists is False and AxisType stays at its Rotary
    ''' default. Child elements are matched by name in any order.
    ''' </summary>
    Private Function GetAxisData(ByVal oAxisNode As Xml.XmlNode) As MachineAxis
        Dim oAxis As New MachineAxis

        For Each node As Xml.XmlNode In oAxisNode.ChildNodes
            If node.NodeType = Xml.XmlNodeType.Comment Then Continue For
            If node IsNot Nothing Then
                If node.Name = "control_info" Then
                    Try
                        ' A missing ADDRESS leaves the address empty, which makes Exists report
                        ' False and keeps Axis(String) lookups by letter from finding this axis.
                        oAxis.Address = node.Attributes("ADDRESS").Value
                    Catch ex As Exception
                        oAxis.Address = ""
                    End Try

                    Try
                        ' A blank or missing MIN clears IsAxisLimitSet, and nothing sets it back.
                        ' If either bound is absent, a rotary axis reports -360 and 360 for both
                        ' MIN and MAX, even when the other bound was parsed.
                        Dim CheckEmpty As String = node.Attributes("MIN").Value.Replace(",", ".")
                        If CheckEmpty.Trim = "" Then
                            oAxis.IsAxisLimitSet = False
                        Else
                            oAxis.MIN = Convert.ToDouble(CheckEmpty, VarPublic._nfi)
                        End If

                    Catch ex As Exception
                        oAxis.IsAxisLimitSet = False
                    End Try

                    Try
                        Dim CheckEmpty As String = node.Attributes("MAX").Value.Replace(",", ".")
                        If CheckEmpty.Trim = "" Then
                            oAxis.IsAxisLimitSet = False
                        Else

                            oAxis.MAX = Convert.ToDouble(CheckEmpty, VarPublic._nfi)
                        End If
                    Catch ex As Exception
                        oAxis.IsAxisLimitSet = False
                    End Try

                    Try
                        ' Matching ignores case; an unrecognised word gives NotDefine, while a
                        ' missing attribute throws and leaves the IsAUTO default.
                        Dim AxisWarnType As String = node.Attributes("PRIORITY").Value
                        If AxisWarnType.ToUpper = "AUTO" Then
                            oAxis.Priority = enumRobotAxisPriority.IsAUTO
                        ElseIf AxisWarnType.ToUpper = "LOW" Then
                            oAxis.Priority = enumRobotAxisPriority.IsLOW
                        ElseIf AxisWarnType.ToUpper = "MEDIUM" Then
                            oAxis.Priority = enumRobotAxisPriority.IsMEDIUM
                        ElseIf AxisWarnType.ToUpper = "HIGH" Then
                            oAxis.Priority = enumRobotAxisPriority.IsHIGH
                        ElseIf AxisWarnType.ToUpper = "STATIC" Then
                            oAxis.Priority = enumRobotAxisPriority.IsSTATIC
                        Else
                            oAxis.Priority = enumRobotAxisPriority.NotDefine
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        oAxis.Home = Convert.ToDouble(node.Attributes("HOME").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        oAxis.Value = Convert.ToDouble(node.Attributes("VALUE").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                End If

                ' The limit fallback in MIN and MAX depends on AxisType when the property is read,
                ' not when it is parsed, so the order of control_info and simple_rotary inside the
                ' axis element does not matter.
                If node.Name = "simple_rotary" Then
                    oAxis.AxisType = enumAxisType.Rotary
                    Try
                        oAxis.AxisOrigin.X = Convert.ToDouble(node.Attributes("X").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                    Try
                        oAxis.AxisOrigin.Y = Convert.ToDouble(node.Attributes("Y").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                    Try
                        oAxis.AxisOrigin.Z = Convert.ToDouble(node.Attributes("Z").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try

                    Try
                        oAxis.AxisVector.X = Convert.ToDouble(node.Attributes("I").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                    Try
                        oAxis.AxisVector.Y = Convert.ToDouble(node.Attributes("J").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                    Try
                        oAxis.AxisVector.Z = Convert.ToDouble(node.Attributes("K").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                End If

                ' A linear axis reads only its direction; AxisOrigin stays as a freshly
                ' constructed Point.
                If node.Name = "simple_linear" Then
                    oAxis.AxisType = enumAxisType.Linear
                    Try
                        oAxis.AxisVector.X = Convert.ToDouble(node.Attributes("I").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                    Try
                        oAxis.AxisVector.Y = Convert.ToDouble(node.Attributes("J").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                    Try
                        oAxis.AxisVector.Z = Convert.ToDouble(node.Attributes("K").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                End If

                If node.Name = "additional_control" Then
                    Try
                        oAxis.AdditionalControlAddress = node.Attributes("ADDRESS").Value
                    Catch ex As Exception
                        oAxis.AdditionalControlAddress = ""
                    End Try
                    Try
                        ' A missing or unparsable multiplier keeps the default of 1.
                        oAxis.AdditionalControlMultiplier = Convert.ToDouble(node.Attributes("MULTIPLIER").Value.Replace(",", "."), VarPublic._nfi)
                    Catch ex As Exception
                    End Try
                End If


            End If
        Next

        Return oAxis
    End Function

    ''' <summary>
    ''' Holds the parsed axes. MachinePart has the top-level part axes, and the private list has
    ''' every axis. The three Axis overloads and the default Item all read that same private list.
    ''' </summary>
    Public Class MachineTool
        Public HeadAttachPoint As New HeadAttachPoint
        Public TableAttachPoint As New TableAttachPoint
        Public MachinePart As New List(Of MachineAxis)
        Private oAxesList As New List(Of MachineAxis)

        ''' <summary>
        ''' The search is linear and returns the first address that matches exactly, with case
        ''' counting. When no axis matches, an empty MachineAxis is returned instead of Nothing, so
        ''' callers can test Exists rather than checking for null.
        ''' </summary>
        Public ReadOnly Property Axis(ByVal Address As String) As MachineAxis
            Get
                For Each a In oAxesList
                    If a.Address = Address Then Return a
                Next
                Return New MachineAxis
            End Get
        End Property

        ''' <summary>
        ''' The index follows document pre-order; an index outside 0 to Count - 1 makes the List
        ''' indexer throw.
        ''' </summary>
        Public ReadOnly Property Axis(ByVal Index As Integer) As MachineAxis
            Get
                Return oAxesList(Index)
            End Get
        End Property

        ''' <summary>
        ''' Returns the list itself, so anything a caller adds or removes here changes what the
        ''' address and index lookups see.
        ''' </summary>
        Public ReadOnly Property Axis As List(Of MachineAxis)
            Get
                Return oAxesList
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As MachineAxis
            Get
                Return Axis(Index)
            End Get
        End Property
    End Class

    Public Class MachineAxis

        Public Address As String = ""
        ''' <summary>
        ''' Raw bounds as parsed. The MIN and MAX properties apply the rotary fallback and clamp the
        ''' values to plus or minus 99999.
        ''' </summary>
        Public oMin As Double = -99999
        Public oMax As Double = 99999
        Public Priority As enumRobotAxisPriority = enumRobotAxisPriority.IsAUTO
        Public Home As Double = 0
        Public Value As Double = 0
        Public AxisType As enumAxisType = enumAxisType.Rotary
        Public AxisOrigin As New MathObjects.Point
        Public AxisVector As New MathObjects.Vector
        Public AdditionalControlAddress As String = ""
        Public AdditionalControlMultiplier As Double = 1
        Public ParentAxis As MachineAxis = Nothing
        Public ChildAxis As MachineAxis = Nothing

        '****** if the axis limit wasn't set by user, the rotary axis limit will be +/- 360
        Public oIsAxisLimitSet As Boolean = True

        Public Property IsAxisLimitSet As Boolean
            Get
                Return oIsAxisLimitSet
            End Get
            Set(value As Boolean)
                oIsAxisLimitSet = value
            End Set
        End Property

        ''' <summary>
        ''' A rotary axis without a limit reports -360; otherwise the stored value is clamped below
        ''' at -99999. For example, a linear axis with oMin = -120000 reports -99999, and one with
        ''' oMin = -500 reports -500.
        ''' </summary>
        Public Property MIN As Double
            Get
                If AxisType = enumAxisType.Rotary And IsAxisLimitSet = False Then
                    Return -360
                Else
                    If oMin < -99999 Then
                        Return -99999
                    Else
                        Return oMin
                    End If
                End If
            End Get
            Set(value As Double)
                oMin = value
            End Set
        End Property

        ''' <summary>
        ''' Mirrors MIN: an unset rotary limit reports 360; otherwise the stored value is capped at
        ''' 99999.
        ''' </summary>
        Public Property MAX As Double
            Get
                If AxisType = enumAxisType.Rotary And IsAxisLimitSet = False Then
                    Return 360
                Else
                    If oMax > 99999 Then
                        Return 99999
                    Else
                        Return oMax
                    End If
                End If

            End Get
            Set(value As Double)
                oMax = value
            End Set
        End Property

        ''' <summary>
        ''' True when the trimmed address is non-empty; the placeholder returned by a failed
        ''' Axis(String) lookup reports False.
        ''' </summary>
        ReadOnly Property Exists As Boolean
            Get
                If Address.Trim = "" Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ReadOnly Property HasChildAxis As Boolean
            Get
                If ChildAxis Is Nothing Then Return False
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The initial values act as markers for "not set by the user", and the properties below
        ''' fall back to the parsed data while they hold.
        ''' </summary>
        Dim oUserDefinedMin As Double = -99999
        Dim oUserDefinedMax As Double = 99999
        Dim oUserDefinedPriority As enumRobotAxisPriority = enumRobotAxisPriority.NotDefine

        ''' <summary>
        ''' Setting NotDefine restores the fallback to the priority read from the file.
        ''' </summary>
        Property UserDefinedPriority As enumRobotAxisPriority
            Get
                If oUserDefinedPriority = enumRobotAxisPriority.NotDefine Then
                    Return Priority
                Else
                    Return oUserDefinedPriority
                End If
            End Get
            Set(value As enumRobotAxisPriority)
                oUserDefinedPriority = value
            End Set
        End Property

        ''' <summary>
        ''' A value of exactly -99999 counts as unset, so assigning -99999 restores the fallback.
        ''' For example, on a rotary axis with no limits, an untouched UserDefineMin reads -360
        ''' through MIN.
        ''' </summary>
        Property UserDefineMin As Double
            Get
                If oUserDefinedMin = -99999 Then
                    Return MIN
                Else
                    Return oUserDefinedMin
                End If
            End Get
            Set(value As Double)
                oUserDefinedMin = value
            End Set
        End Property

        ''' <summary>
        ''' A value of exactly 99999 counts as unset, so storing 99999 falls back to MAX.
        ''' </summary>
        Property UserDefineMax As Double
            Get
                If oUserDefinedMax = 99999 Then
                    Return MAX
                Else
                    Return oUserDefinedMax
                End If
            End Get
            Set(value As Double)
                oUserDefinedMax = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Defaults apply to any attribute that is absent: the position and I, J, K are 0, and U, V, W
    ''' start as 1, 0, 0.
    ''' </summary>
    Public Class HeadAttachPoint
        Public PART As String = ""
        Public X As Double = 0
        Public Y As Double = 0
        Public Z As Double = 0
        Public I As Double = 0
        Public J As Double = 0
        Public K As Double = 0
        Public U As Double = 1
        Public V As Double = 0
        Public W As Double = 0
    End Class

    Public Class TableAttachPoint
        Public PART As String = ""
        Public X As Double = 0
        Public Y As Double = 0
        Public Z As Double = 0
    End Class

    Public Enum enumMachineType
        Robot = 0
        MachineTool = 1
        Unknown = 2
    End Enum

    ''' <summary>
    ''' The file parser produces only NotDefine and the values from IsSTATIC to IsAUTO.
    ''' </summary>
    Public Enum enumRobotAxisPriority
        NotDefine = 0
        IsSTATIC = 1
        IsLOW = 2
        IsMEDIUM = 3
        IsHIGH = 4
        IsAUTO = 5
        AsMTD = 10
    End Enum

    ''' <summary>
    ''' No member is 0, so a zero-initialised value of this type matches neither name; MachineAxis
    ''' avoids this by starting AxisType at Rotary.
    ''' </summary>
    Public Enum enumAxisType
        Linear = 1
        Rotary = 2
    End Enum

    ''' <summary>
    ''' Unknown is 0, so it is also the type's default value.
    ''' </summary>
    Enum enumSolver
        Unknown = 0
        Simpost = 1
        Pieper = 2
    End Enum
End Class
