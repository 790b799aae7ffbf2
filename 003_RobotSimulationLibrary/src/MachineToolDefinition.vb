' Reads a machine tool definition XML file and turns it into an in-memory model of the machine:
' head and table attach points, axes linked parent to child, and tool change sequences. The
' constructor loads the document, fills the model in a fixed order, and only then classifies it,
' because GetMachineType and GetRobotType read the axis list that LoadMachineParts builds.
' LoadMachineParts handles the top-level machine_part elements and hands the last axis of each one
' to the recursive LoadMachinePartList, which links nested axes to that axis; GetAxisData turns
' one axis element into a MachineAxis. Most attribute reads sit in their own Try, so a missing or
' unparseable value leaves that field at its default.
Imports System.Xml

Public Class MachineToolDefinition

#Region "Public Classes"
  ''' <summary>
  ''' Holds the model built from the file. Axes is what the classifiers, NumberOfAxis and the
  ''' indexer use; hidden axes appear only in MachinePart.
  ''' </summary>
  Public Class MachineTool
    ''' <summary>
    ''' Both attach points are replaced by fresh objects in LoadAttachPoints, so these initial
    ''' instances only matter if that step never runs.
    ''' </summary>
    Public HeadAttachPoint As New MachineToolDefinition.HeadAttachPoint
    Public TableAttachPoint As New MachineToolDefinition.TableAttachPoint
    'list of all parts developed momving from the base to the head
    Public MachinePart As New List(Of MachineAxis)
    'list of all axis developed momving from the base to the head
    Public Axes As New List(Of MachineAxis)
    ''' <summary>
    ''' Linear search in Axes order, so with duplicate addresses the first match wins. It never
    ''' returns Nothing: an unknown address gives a new blank axis whose Address is "", so callers
    ''' test Exists instead of checking for Nothing. Hidden axes are not in Axes and cannot be found
    ''' here.
    ''' </summary>
    Default Public ReadOnly Property Axis(ByVal Address As String) As MachineAxis
      Get
        For Each iAxis As MachineAxis In Axes
          If iAxis.Address = Address Then
            Return iAxis
          End If
        Next
        ' Fresh object on every miss; its defaults (Rotary type, zero origin and vector) are what
        ' GetMachineType and GetRobotType see for an absent address.
        Return New MachineAxis
      End Get
    End Property
  End Class
  ''' <summary>
  ''' One axis read from an axis element. Min and Max hold the file values, and the UserDefine*
  ''' properties layer optional overrides on top of them. ParentAxis and ChildAxis form the chain
  ''' that LoadMachinePartList builds across nested parts.
  ''' </summary>
  Public Class MachineAxis
    Public Address As String = "" ' (A2, B1, C2, ..)
    ''' <summary>
    ''' -9999 and 9999 are also the sentinels UserDefineMin and UserDefineMax use to mean "no
    ''' override", so these defaults and those checks must stay equal.
    ''' </summary>
    Public Min As Double = -9999
    Public Max As Double = 9999
    ''' <summary>
    ''' Stays IsAUTO when the PRIORITY attribute is missing, because GetAxisData swallows the failed
    ''' read; unrecognised text gives NotDefine instead.
    ''' </summary>
    Public Priority As enumRobotAxisPriority = enumRobotAxisPriority.IsAUTO
    Public Home As Double = 0 ' Home positionning
    Public Value As Double = 0 'Actual value
    Public AxisType As Enumerators.AxisType = Enumerators.AxisType.Rotary
    Public AxisOrigin As New MathObjects.Point
    Public AxisVector As New MathObjects.Vector
    Public AdditionalControlAddress As String = "" 'mapping additional address (ex: transmit B tilt to TC tilt)
    Public AdditionalControlMultiplier As Double = 1 'multiplier per addtional control
    Public ParentAxis As MachineAxis = Nothing 'last axis feeding this axis
    Public ChildAxis As MachineAxis = Nothing 'next axis
    ''' <summary>
    ''' Starts True and is cleared by GetAxisData when MIN or MAX cannot be read, while Min or Max
    ''' keeps its ±9999 default.
    ''' </summary>
    Public oIsAxisLimitSet As Boolean = True
    Public MachinePart As Enumerators.MachinePart = Enumerators.MachinePart.None
    Public AxisTransform As SingularityChecking.RotaryAxisTransform
    Public Property IsAxisLimitSet As Boolean
      Get
        Return oIsAxisLimitSet
      End Get
      Set(ByVal value As Boolean)
        oIsAxisLimitSet = value
      End Set
    End Property
    ''' <summary>
    ''' Whitespace-only addresses count as absent, which is how blank axes returned by the
    ''' MachineTool indexer are told apart from real ones.
    ''' </summary>
    Public ReadOnly Property Exists As Boolean
      Get
        If Address.Trim = "" Then Return False
        Return True
      End Get
    End Property
    ''' <summary>
    ''' Unit text of the axis, from its type in the mtd: "deg" for a rotary axis, "mm" for a linear one.
    ''' </summary>
    Public ReadOnly Property Units As String
      Get
        If AxisType = Enumerators.AxisType.Linear Then Return "mm"
        Return "deg"
      End Get
    End Property
    Public ReadOnly Property HasChildAxis As Boolean
      Get
        If ChildAxis Is Nothing Then Return False
        Return True
      End Get
    End Property

    Private oUserDefinedMin As Double = -9999
    Private oUserDefinedMax As Double = 9999
    ''' <summary>
    ''' NotDefine (0) marks "no user choice", so UserDefinedPriority falls back to Priority until a
    ''' setter stores another value.
    ''' </summary>
    Private oUserDefinedPriority As enumRobotAxisPriority = enumRobotAxisPriority.NotDefine
    ''' <summary>
    ''' Example: Priority is IsHIGH and nothing was set, so this returns IsHIGH; after setting IsLOW
    ''' it returns IsLOW; setting NotDefine again restores IsHIGH. If Priority itself is NotDefine
    ''' and no override is set, NotDefine comes back.
    ''' </summary>
    Public Property UserDefinedPriority As enumRobotAxisPriority
      Get
        If oUserDefinedPriority = enumRobotAxisPriority.NotDefine Then
          Return Priority
        End If
        Return oUserDefinedPriority
      End Get
      Set(ByVal value As enumRobotAxisPriority)
        oUserDefinedPriority = value
      End Set
    End Property
    ''' <summary>
    ''' A stored value of exactly -9999 means "not set". Example: Min = -120 and no override gives
    ''' -120; setting -90 gives -90; setting -9999 returns to -120, so that exact limit cannot be
    ''' chosen as an override.
    ''' </summary>
    Public Property UserDefineMin As Double
      Get
        If oUserDefinedMin = -9999 Then
          Return Min
        End If
        Return oUserDefinedMin
      End Get
      Set(ByVal value As Double)
        oUserDefinedMin = value
      End Set
    End Property
    ''' <summary>
    ''' Same sentinel scheme as UserDefineMin with 9999: Max = 200 and no override gives 200,
    ''' setting 150 gives 150, and setting 9999 reads back as 200.
    ''' </summary>
    Public Property UserDefineMax As Double
      Get
        If oUserDefinedMax = 9999 Then
          Return Max
        End If
        Return oUserDefinedMax
      End Get
      Set(ByVal value As Double)
        oUserDefinedMax = value
      End Set
    End Property


  End Class
  ''' <summary>
  ''' One tool_change_moves entry; ToolNumber is -1 when the element has no NUMBER attribute.
  ''' </summary>
  Public Class ToolChangeSequence
    Private iToolNumber As Integer = -1
    Public Sub New()
      iToolNumber = -1
    End Sub
    Public Sub New(ByVal ToolNumber As Integer)
      iToolNumber = ToolNumber
    End Sub
    Public ReadOnly Property ToolNumber As Integer
      Get
        Return iToolNumber
      End Get
    End Property
  End Class
  ''' <summary>
  ''' Head mounting frame. X, Y and Z form the origin, I, J and K the Z direction, and U, V and W
  ''' the X direction. The defaults give Z = (0,0,1) and X = (1,0,0) at the origin.
  ''' </summary>
  Public Class HeadAttachPoint
    Public PART As String = ""
    Public X As Double = 0
    Public Y As Double = 0
    Public Z As Double = 0
    Public I As Double = 0
    Public J As Double = 0
    Public K As Double = 1
    Public U As Double = 1
    Public V As Double = 0
    Public W As Double = 0
    ''' <summary>
    ''' Built anew from the current fields on every read, so changing a field shows up on the next
    ''' read. Normalize is called on the matrix after both vectors are set.
    ''' </summary>
    Public ReadOnly Property WorkplaneMatrix As MathObjects.WorkplaneMatrix
      Get
        Dim iOrigin As New MathObjects.Point(X, Y, Z)
        Dim iMatrix As New MathObjects.Matrix3x3
        iMatrix.VectorZ = New MathObjects.Vector(I, J, K)
        iMatrix.VectorX = New MathObjects.Vector(U, V, W)
        iMatrix.Normalize()
        Dim iPPE As New MathObjects.WorkplaneMatrix(iOrigin, iMatrix)
        Return iPPE
      End Get
    End Property
    ''' <summary>
    ''' Two points are equal only when they have the same runtime type and all nine numeric fields
    ''' match exactly as doubles. PART is not compared, so points with different part names at the
    ''' same place compare equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
      If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
        Return False
      End If
      Dim iObj As MachineToolDefinition.HeadAttachPoint = CType(obj, MachineToolDefinition.HeadAttachPoint)
      If Me.X = iObj.X AndAlso Me.Y = iObj.Y AndAlso Me.Z = iObj.Z AndAlso
     Me.I = iObj.I AndAlso Me.J = iObj.J AndAlso Me.K = iObj.K AndAlso
     Me.U = iObj.U AndAlso Me.V = iObj.V AndAlso Me.W = iObj.W Then Return True
      Return False
    End Function
  End Class
  ''' <summary>
  ''' Table mounting frame, with the same fields, defaults and frame construction as
  ''' HeadAttachPoint.
  ''' </summary>
  Public Class TableAttachPoint
    Public PART As String = ""
    Public X As Double = 0
    Public Y As Double = 0
    Public Z As Double = 0
    Public I As Double = 0
    Public J As Double = 0
    Public K As Double = 1
    Public U As Double = 1
    Public V As Double = 0
    Public W As Double = 0
    ''' <summary>
    ''' I, J and K become the Z direction and U, V and W the X direction, rebuilt on each read as in
    ''' HeadAttachPoint.
    ''' </summary>
    Public ReadOnly Property WorkplaneMatrix As MathObjects.WorkplaneMatrix
      Get
        Dim iOrigin As New MathObjects.Point(X, Y, Z)
        Dim iMatrix As New MathObjects.Matrix3x3
        iMatrix.VectorZ = New MathObjects.Vector(I, J, K)
        iMatrix.VectorX = New MathObjects.Vector(U, V, W)
        iMatrix.Normalize()
        Dim iPPE As New MathObjects.WorkplaneMatrix(iOrigin, iMatrix)
        Return iPPE
      End Get
    End Property
  End Class

#End Region

#Region "Enumerators"
  Public Enum enumMachineType As Integer
    Robot '= 0
    MachineTool '= 1
  End Enum
  Public Enum enumRobotType
    Unknown
    IndustrialRobot
    UniversalRobot
  End Enum
  ''' <summary>
  ''' The numbers are explicit because NotDefine = 0 serves as the "unset" sentinel and IsHIDDEN
  ''' keeps an axis out of MachineTool.Axes.
  ''' </summary>
  Public Enum enumRobotAxisPriority As Integer
    NotDefine = 0
    IsSTATIC = 1
    IsLOW = 2
    IsMEDIUM = 3
    IsHIGH = 4
    IsAUTO = 5
    IsHIDDEN = 6
    [AsMTD] = 10
  End Enum
#End Region

#Region "Private Mermbers"
  ''' <summary>
  ''' Loaded once in the constructor. Every loader walks the direct children of its DocumentElement.
  ''' </summary>
  Private oXML As New System.Xml.XmlDocument
  Private oMachine As MachineToolDefinition.MachineTool
  Private oName As String = ""
  Private oMTDFile As String = ""
  ''' <summary>
  ''' Overwritten in the constructor by GetMachineType, and then possibly again by GetSolverType.
  ''' </summary>
  Private oMachineType As MachineToolDefinition.enumMachineType = MachineToolDefinition.enumMachineType.MachineTool
  ''' <summary>
  ''' Nothing converts to the first member, Unknown, until GetRobotType runs.
  ''' </summary>
  Private oRobotType As MachineToolDefinition.enumRobotType = Nothing
  Private oNumberOfAxis As Integer = 0
  Private oSolver As Enumerators.Solver = Enumerators.Solver.Simpost1
  ''' <summary>
  ''' Created by LoadToolChangeSequences, so it is an empty list rather than Nothing when the file
  ''' has no tool_change element.
  ''' </summary>
  Private oToolChangeSequences As List(Of MachineToolDefinition.ToolChangeSequence)

#End Region

#Region "Constructor"
  ''' <summary>
  ''' XmlDocument.Load throws when the file cannot be read or is not well-formed XML, and nothing
  ''' catches it here, so construction fails. The loaders must run before the classifiers because
  ''' GetMachineType and GetRobotType read oMachine.Axes. GetSolverType runs last and can reset
  ''' oMachineType to MachineTool after GetMachineType has set it.
  ''' </summary>
  Public Sub New(ByVal Name As String, ByVal MTDFile As String)
    oName = Name
    oMTDFile = MTDFile
    oMachine = New MachineToolDefinition.MachineTool
    oXML.Load(oMTDFile)
    LoadAttachPoints()
    LoadMachineParts()
    LoadToolChangeSequences()
    oMachineType = GetMachineType()
    oRobotType = GetRobotType()
    oSolver = GetSolverType()
  End Sub
#End Region

#Region "Public Mermbers"
  Public ReadOnly Property ToolChangeSequences As List(Of MachineToolDefinition.ToolChangeSequence)
    Get
      Return oToolChangeSequences
    End Get
  End Property
  Public ReadOnly Property Solver As Enumerators.Solver
    Get
      Return oSolver
    End Get
  End Property
  ''' <summary>
  ''' Replacing the machine does not recompute MachineType, RobotType or Solver; those stay as
  ''' classified from the file at construction.
  ''' </summary>
  Public Property Machine As MachineToolDefinition.MachineTool
    Get
      Return oMachine
    End Get
    Set(value As MachineToolDefinition.MachineTool)
      oMachine = value
    End Set
  End Property
  Public ReadOnly Property MachineType As MachineToolDefinition.enumMachineType
    Get
      Return oMachineType
    End Get
  End Property
  Public ReadOnly Property RobotType As MachineToolDefinition.enumRobotType
    Get
      Return oRobotType
    End Get
  End Property
  ''' <summary>
  ''' Counts every non-hidden axis, linear ones included. Example: X, Y and Z plus rotary A and B,
  ''' with one hidden axis, gives 5.
  ''' </summary>
  Public ReadOnly Property NumberOfAxis As Integer
    Get
      'include additional rotary axis in same quty as axis count (avoid to skip rotary head befor scara wrist)
      ' and prevent unexpected result
      Return oMachine.Axes.Count
    End Get
  End Property
  Public ReadOnly Property MTDFilePath As String
    Get
      Return oMTDFile
    End Get
  End Property
#End Region

#Region "Private Mermbers"
  ''' <summary>
  ''' Reads the POST attribute of the root element and upper-cases it, so the match ignores case.
  ''' The order of checks matters: "SIMPOST.2" also contains "SIMPOST", so it must be tested before
  ''' the generic SIMPOST branch or it would be reported as Simpost1.
  ''' </summary>
  Private Function GetSolverType() As Enumerators.Solver
    Try
      Dim LowerCase As String = oXML.DocumentElement.Attributes("POST").InnerText.ToUpper(_InvariantCulture)
      If LowerCase.Contains("SIMPOST.2") Then
        Return Enumerators.Solver.Simpost2
      ElseIf LowerCase.Contains("PIEPER") Then
        Return Enumerators.Solver.Pieper
      ElseIf LowerCase.Contains("SIMPOST.1") Then
        Return Enumerators.Solver.Simpost1
      ElseIf LowerCase.Contains("SIMPOST") Then
        Return Enumerators.Solver.Simpost1
      End If
      ' An unmatched POST value forces the machine type back to MachineTool, overriding a Robot
      ' result from GetMachineType because this runs after it in the constructor.
      oMachineType = MachineToolDefinition.enumMachineType.MachineTool
      Return Enumerators.Solver.Unknown
    Catch ex As Exception
      ' A missing POST attribute makes Attributes("POST") Nothing; the resulting exception lands
      ' here with the same outcome as an unmatched value.
      oMachineType = MachineToolDefinition.enumMachineType.MachineTool
      Return Enumerators.Solver.Unknown
    End Try
  End Function
  ''' <summary>
  ''' A machine counts as a Robot only when axes A to E all exist among the non-hidden axes and all
  ''' five are rotary. F only picks between the two Robot returns, so a rotary or linear F, or no F
  ''' at all, still gives Robot. Example: X, Y, Z, A, B has no C and so gives MachineTool.
  ''' </summary>
  Private Function GetMachineType() As MachineToolDefinition.enumMachineType
    Try
      Dim bHaveA As Boolean = False
      Dim bHaveB As Boolean = False
      Dim bHaveC As Boolean = False
      Dim bHaveD As Boolean = False
      Dim bHaveE As Boolean = False
      Dim bHaveF As Boolean = False
      ' Only non-hidden axes are scanned, so an A axis marked HIDDEN counts as absent.
      For Each sAxis As MachineAxis In oMachine.Axes
        If sAxis.Address = "A" Then bHaveA = True
        If sAxis.Address = "B" Then bHaveB = True
        If sAxis.Address = "C" Then bHaveC = True
        If sAxis.Address = "D" Then bHaveD = True
        If sAxis.Address = "E" Then bHaveE = True
        If sAxis.Address = "F" Then bHaveF = True
      Next
      If bHaveA AndAlso bHaveB AndAlso bHaveC AndAlso bHaveD AndAlso bHaveE Then
        ' The indexer lookups cannot miss here, because each address was just confirmed present in
        ' Axes.
        If oMachine.Axis("A").AxisType = Enumerators.AxisType.Rotary AndAlso
         oMachine.Axis("B").AxisType = Enumerators.AxisType.Rotary AndAlso
         oMachine.Axis("C").AxisType = Enumerators.AxisType.Rotary AndAlso
         oMachine.Axis("D").AxisType = Enumerators.AxisType.Rotary AndAlso
         oMachine.Axis("E").AxisType = Enumerators.AxisType.Rotary Then
          If bHaveF AndAlso oMachine.Axis("F").AxisType = Enumerators.AxisType.Rotary Then
            Return enumMachineType.Robot ' 6 axis robot
          Else
            Return enumMachineType.Robot ' 5 axis robot
          End If
        Else
          Return enumMachineType.MachineTool ' more than only rotary tool axis uneable to guest international standard
        End If
      Else
        Return enumMachineType.MachineTool  'less than 5 rotaries axis, uneable to guest international standard
      End If
    Catch ex As Exception
      Return enumMachineType.MachineTool
    End Try
  End Function
  ''' <summary>
  ''' Classifies the machine from the geometry of axes B to F, which the indexer finds by address. A
  ''' missing address gives a blank axis with default origin and vector rather than Nothing. B
  ''' parallel to C is required for any known type. With F present, D and F collinear, or D parallel
  ''' to F with C not parallel to D, gives IndustrialRobot, while B, C and D all parallel with D
  ''' parallel to F gives UniversalRobot. Without F, B parallel to E gives IndustrialRobot. Every
  ''' other case gives Unknown.
  ''' </summary>
  Private Function GetRobotType() As enumRobotType
    Try
      If MathTools.VectorsAreParallel(oMachine.Axis("B").AxisVector, oMachine.Axis("C").AxisVector) = True Then
        'part of industrial robot
        If oMachine.Axis("F").Exists = True Then
          'six axis robot
          If MathTools.VectorsAreCollinear(oMachine.Axis("D").AxisOrigin,
                                      oMachine.Axis("D").AxisVector,
                                      oMachine.Axis("F").AxisOrigin,
                                      oMachine.Axis("F").AxisVector) = True Then
            'B-C-D-E is colinear with F
            Return enumRobotType.IndustrialRobot
          ElseIf MathTools.VectorsAreParallel(oMachine.Axis("B").AxisVector, oMachine.Axis("C").AxisVector) = True AndAlso
             MathTools.VectorsAreParallel(oMachine.Axis("C").AxisVector, oMachine.Axis("D").AxisVector) = False AndAlso
             MathTools.VectorsAreParallel(oMachine.Axis("D").AxisVector, oMachine.Axis("F").AxisVector) = True Then
            'B-C is parallel but not D
            'D-E-F are parallel
            'R-300, P-1700, TX-1580
            Return enumRobotType.IndustrialRobot
          ElseIf MathTools.VectorsAreParallel(oMachine.Axis("B").AxisVector, oMachine.Axis("D").AxisVector) = True AndAlso
             MathTools.VectorsAreParallel(oMachine.Axis("C").AxisVector, oMachine.Axis("D").AxisVector) = True AndAlso
             MathTools.VectorsAreParallel(oMachine.Axis("D").AxisVector, oMachine.Axis("F").AxisVector) = True Then
            'B-C-D are parallel
            'D-E-F are parallel
            Return enumRobotType.UniversalRobot
          Else
            'unknown
            Return enumRobotType.Unknown
          End If
        Else
          'not six axis robot
          If MathTools.VectorsAreParallel(oMachine.Axis("B").AxisVector, oMachine.Axis("E").AxisVector) = True Then
            'B-C axes are parallel between them
            'D-E axes are parallel between them
            Return enumRobotType.IndustrialRobot
          Else
            ' Five-axis case where B and E are not parallel.
            Return enumRobotType.Unknown
          End If
        End If
      Else
        'NOT part of industrial robot
        Return enumRobotType.Unknown
      End If
    Catch ex As Exception
      ' Any exception thrown by MathTools or the lookups also ends up as Unknown.
      Return enumRobotType.Unknown
    End Try
  End Function
  ''' <summary>
  ''' Scans only the direct children of the root for head_attach_point and table_attach_point. Each
  ''' attribute is read in its own Try, so a missing or non-numeric value keeps that field's
  ''' default. Example: a head_attach_point with only Z="100" yields origin (0,0,100), Z direction
  ''' (0,0,1) and X direction (1,0,0), with PART "Unknown".
  ''' </summary>
  Private Sub LoadAttachPoints()
    ' Fresh objects are created so that values from any earlier load cannot leak into this one.
    oMachine.HeadAttachPoint = New MachineToolDefinition.HeadAttachPoint
    oMachine.TableAttachPoint = New MachineToolDefinition.TableAttachPoint
    For Each node As XmlNode In oXML.DocumentElement
      If node.NodeType = XmlNodeType.Comment Then Continue For
      Dim iNode As XmlNode = node
      If iNode Is Nothing = False Then
        Select Case iNode.Name
          Case "head_attach_point"
            ' When PART is missing, Attributes("PART") is Nothing and the resulting exception sets
            ' the placeholder name.
            Try : oMachine.HeadAttachPoint.PART = iNode.Attributes("PART").Value.ToString : Catch ex As Exception : oMachine.HeadAttachPoint.PART = "Unknown" : End Try
            Try : oMachine.HeadAttachPoint.X = Convert.ToDouble(iNode.Attributes("X").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.Y = Convert.ToDouble(iNode.Attributes("Y").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.Z = Convert.ToDouble(iNode.Attributes("Z").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.I = Convert.ToDouble(iNode.Attributes("I").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.J = Convert.ToDouble(iNode.Attributes("J").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.K = Convert.ToDouble(iNode.Attributes("K").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.U = Convert.ToDouble(iNode.Attributes("U").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.V = Convert.ToDouble(iNode.Attributes("V").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.HeadAttachPoint.W = Convert.ToDouble(iNode.Attributes("W").Value.ToString, _nfi) : Catch ex As Exception : End Try
          ' If the element appears twice, the later one overwrites whatever attributes it carries
          ' on the same object.
          Case "table_attach_point"
            Try : oMachine.TableAttachPoint.PART = iNode.Attributes("PART").Value.ToString : Catch ex As Exception : oMachine.TableAttachPoint.PART = "Unknown" : End Try
            Try : oMachine.TableAttachPoint.X = Convert.ToDouble(iNode.Attributes("X").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.Y = Convert.ToDouble(iNode.Attributes("Y").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.Z = Convert.ToDouble(iNode.Attributes("Z").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.I = Convert.ToDouble(iNode.Attributes("I").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.J = Convert.ToDouble(iNode.Attributes("J").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.K = Convert.ToDouble(iNode.Attributes("K").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.U = Convert.ToDouble(iNode.Attributes("U").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.V = Convert.ToDouble(iNode.Attributes("V").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oMachine.TableAttachPoint.W = Convert.ToDouble(iNode.Attributes("W").Value.ToString, _nfi) : Catch ex As Exception : End Try
          Case Else
        End Select
      End If
    Next
  End Sub
  ''' <summary>
  ''' Depth-first search of the machine_part children of the given node, not the node itself, for a
  ''' NAME of TABLE or HEAD in any case. The first hit in document order wins. A child part without
  ''' a NAME attribute is skipped together with its whole subtree. Example: a top-level part
  ''' NAME="BASE" that contains NAME="TABLE" returns Table; a tree with no such names returns None.
  ''' </summary>
  Private Function GetCurrentMachinePartType(ByVal oParentNode As XmlNode) As Enumerators.MachinePart
    Dim oRet As Enumerators.MachinePart = Enumerators.MachinePart.None
    For Each node As XmlNode In oParentNode.ChildNodes
      If node.NodeType = XmlNodeType.Comment Then Continue For
      If node Is Nothing = False Then
        If node.Name = "machine_part" Then
          If Not node.Attributes("NAME") Is Nothing Then
            Select Case node.Attributes("NAME").InnerText.ToUpper(_InvariantCulture)
              Case "TABLE"
                oRet = Enumerators.MachinePart.Table
                Exit For
              Case "HEAD"
                oRet = Enumerators.MachinePart.Head
                Exit For
              Case Else
                ' Recurses into a part with another name. It stops only on a non-None result, so
                ' later siblings are still searched when a branch finds nothing.
                oRet = GetCurrentMachinePartType(node)
                If oRet <> Enumerators.MachinePart.None Then Exit For
            End Select
          End If
        End If
      End If
    Next
    Return oRet
  End Function
  ''' <summary>
  ''' Each top-level machine_part gets one part type, found from its descendants. Its direct axis
  ''' children are added with no ParentAxis and are not linked to each other. The last of them
  ''' becomes the parent for the nested parts.
  ''' </summary>
  Private Sub LoadMachineParts()
    oMachine.MachinePart.Clear()
    Dim iPrevAxis As MachineAxis = Nothing
    For Each node As XmlNode In oXML.DocumentElement
      If node.NodeType = XmlNodeType.Comment Then Continue For
      Dim iNode As XmlNode = node
      If iNode Is Nothing = False Then

        Select Case iNode.Name
          Case "machine_part"
            'Main level nodes
            Dim tTMachinePartType As Enumerators.MachinePart = GetCurrentMachinePartType(iNode)
            ' Resetting here keeps a part with no direct axis from handing the previous top-level
            ' part's last axis to its nested parts.
            iPrevAxis = Nothing ' for each parts, start with first axis
            For Each child As XmlNode In iNode.ChildNodes
              Dim iChild As XmlNode = child
              Select Case iChild.Name
                Case "axis"
                  'get axis information
                  Dim iAxis As MachineAxis = GetAxisData(iChild)
                  iAxis.ParentAxis = Nothing ' not needed for first axis of each part
                  iAxis.MachinePart = tTMachinePartType
                  oMachine.MachinePart.Add(iAxis)
                  ' Hidden axes stay in MachinePart but are left out of Axes, and with them out of
                  ' the indexer, NumberOfAxis and the classifiers.
                  If iAxis.Priority <> enumRobotAxisPriority.IsHIDDEN Then
                    oMachine.Axes.Add(iAxis)
                  End If
                  iPrevAxis = iAxis
                Case Else
                  'Add code per section if needed.
              End Select
            Next

            ' Example: BASE holds axis X and a nested HEAD part holding axis A. BASE gets type
            ' Head from its descendants, X is added first, then this call gives A ParentAxis X,
            ' sets X.ChildAxis to A, and copies type Head onto A.
            LoadMachinePartList(iNode, iPrevAxis)
          Case Else
            'not in .mtd referencial
        End Select

      End If
    Next
  End Sub
  ''' <summary>
  ''' Recursive walk of nested machine_part elements. Each axis takes oPrevAxis as its parent and
  ''' inherits its MachinePart, so one top-level branch keeps a single part type. If a nested part
  ''' has several axes, all of them get the same parent, and the parent's ChildAxis ends up as the
  ''' last one.
  ''' </summary>
  Private Sub LoadMachinePartList(ByVal oParentNode As XmlNode, ByVal oPrevAxis As MachineAxis)
    For Each node As XmlNode In oParentNode.ChildNodes
      If node.NodeType = XmlNodeType.Comment Then Continue For
      Dim iNode As XmlNode = node
      If iNode Is Nothing = False Then
        Select Case iNode.Name
          Case "machine_part"
            'Main level nodes
            Dim iAxis As MachineAxis = Nothing
            For Each child As XmlNode In iNode.ChildNodes
              Dim iChild As XmlNode = child
              Select Case iChild.Name
                Case "axis"
                  'get axis information
                  iAxis = GetAxisData(iChild)
                  iAxis.ParentAxis = oPrevAxis
                  If oPrevAxis IsNot Nothing Then
                    oPrevAxis.ChildAxis = iAxis
                    iAxis.MachinePart = oPrevAxis.MachinePart
                  Else
                    ' Without a parent axis the part type is found as for an axis of a top-level part.
                    iAxis.MachinePart = GetCurrentMachinePartType(oParentNode)
                  End If
                  oMachine.MachinePart.Add(iAxis)
                  If iAxis.Priority <> enumRobotAxisPriority.IsHIDDEN Then
                    oMachine.Axes.Add(iAxis)
                  End If
                Case Else
                  'Add code per section if needed.
              End Select
            Next
            ' The last axis of this part, or Nothing, becomes the parent for the next nesting
            ' level.
            LoadMachinePartList(iNode, iAxis)
          Case Else
            'not in .mtd referencial
        End Select
      End If
    Next
  End Sub
  ''' <summary>
  ''' Builds one MachineAxis from the children of an axis element; if a child kind repeats, the
  ''' later one overwrites the earlier. An axis with neither simple_rotary nor simple_linear keeps
  ''' the Rotary default with a zero origin and vector.
  ''' </summary>
  Private Function GetAxisData(ByVal oAxisNode As XmlNode) As MachineAxis
    Dim oAxis As New MachineAxis
    For Each axchild As XmlNode In oAxisNode.ChildNodes
      Dim iAxNode As XmlNode = axchild
      If iAxNode.NodeType = XmlNodeType.Comment Then Continue For
      If iAxNode Is Nothing = False Then
        Select Case iAxNode.Name
          Case "control_info"
            Try : oAxis.Address = iAxNode.Attributes("ADDRESS").Value.ToString : Catch ex As Exception : oAxis.Address = "" : End Try
            ' A failed MIN or MAX read leaves the ±9999 default, which UserDefineMin and
            ' UserDefineMax then treat as "no override".
            Try : oAxis.Min = Convert.ToDouble(iAxNode.Attributes("MIN").Value.ToString, _nfi) : Catch ex As Exception : oAxis.IsAxisLimitSet = False : End Try
            Try : oAxis.Max = Convert.ToDouble(iAxNode.Attributes("MAX").Value.ToString, _nfi) : Catch ex As Exception : oAxis.IsAxisLimitSet = False : End Try
            Try
              Dim iValue As String = iAxNode.Attributes("PRIORITY").Value.ToString
              ' Matching ignores case, so "high" and "High" both give IsHIGH.
              If iValue.ToUpper(_InvariantCulture) = "AUTO" Then
                oAxis.Priority = enumRobotAxisPriority.IsAUTO
              ElseIf iValue.ToUpper(_InvariantCulture) = "LOW" Then
                oAxis.Priority = enumRobotAxisPriority.IsLOW
              ElseIf iValue.ToUpper(_InvariantCulture) = "MEDIUM" Then
                oAxis.Priority = enumRobotAxisPriority.IsMEDIUM
              ElseIf iValue.ToUpper(_InvariantCulture) = "HIGH" Then
                oAxis.Priority = enumRobotAxisPriority.IsHIGH
              ElseIf iValue.ToUpper(_InvariantCulture) = "STATIC" Then
                oAxis.Priority = enumRobotAxisPriority.IsSTATIC
              ElseIf iValue.ToUpper(_InvariantCulture) = "HIDDEN" Then
                oAxis.Priority = enumRobotAxisPriority.IsHIDDEN
              Else
                oAxis.Priority = enumRobotAxisPriority.NotDefine
              End If
            Catch ex As Exception
            End Try

            ' HOME and VALUE are optional; when they are missing or not numeric, both stay 0.
            Try : oAxis.Home = Convert.ToDouble(iAxNode.Attributes("HOME").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.Value = Convert.ToDouble(iAxNode.Attributes("VALUE").Value.ToString, _nfi) : Catch ex As Exception : End Try
          Case "simple_rotary"
            oAxis.AxisType = Enumerators.AxisType.Rotary
            Try : oAxis.AxisOrigin.X = Convert.ToDouble(iAxNode.Attributes("X").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisOrigin.Y = Convert.ToDouble(iAxNode.Attributes("Y").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisOrigin.Z = Convert.ToDouble(iAxNode.Attributes("Z").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisVector.X = Convert.ToDouble(iAxNode.Attributes("I").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisVector.Y = Convert.ToDouble(iAxNode.Attributes("J").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisVector.Z = Convert.ToDouble(iAxNode.Attributes("K").Value.ToString, _nfi) : Catch ex As Exception : End Try
          ' A linear axis reads only a direction; AxisOrigin keeps its default point.
          Case "simple_linear"
            oAxis.AxisType = Enumerators.AxisType.Linear
            Try : oAxis.AxisVector.X = Convert.ToDouble(iAxNode.Attributes("I").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisVector.Y = Convert.ToDouble(iAxNode.Attributes("J").Value.ToString, _nfi) : Catch ex As Exception : End Try
            Try : oAxis.AxisVector.Z = Convert.ToDouble(iAxNode.Attributes("K").Value.ToString, _nfi) : Catch ex As Exception : End Try
          Case "additional_control"
            'LIKE TC axis is controled by ADDITIONAL_CONTROL under the B axis. AC value is simply out B value.
            Try : oAxis.AdditionalControlAddress = iAxNode.Attributes("ADDRESS").Value.ToString : Catch ex As Exception : oAxis.AdditionalControlAddress = "" : End Try
            ' MULTIPLIER stays 1 when absent, so the mapped address follows this axis value
            ' unscaled.
            Try : oAxis.AdditionalControlMultiplier = Convert.ToDouble(iAxNode.Attributes("MULTIPLIER").Value.ToString, _nfi) : Catch ex As Exception : End Try
          Case Else
        End Select
      End If
    Next
    Return oAxis
  End Function
  ''' <summary>
  ''' Collects tool_change_moves entries under each direct tool_change child of the root, in
  ''' document order, keeping duplicates.
  ''' </summary>
  Private Sub LoadToolChangeSequences()
    oToolChangeSequences = New List(Of MachineToolDefinition.ToolChangeSequence)
    For Each node As XmlNode In oXML.DocumentElement
      If node.NodeType = XmlNodeType.Comment Then Continue For
      Dim iNode As XmlNode = node
      If iNode Is Nothing = False Then
        If iNode.Name = "tool_change" Then
          For Each child As XmlNode In iNode.ChildNodes
            If child.NodeType = XmlNodeType.Comment Then Continue For
            Dim iChild As XmlNode = child
            If iChild Is Nothing = False Then
              If iChild.Name = "tool_change_moves" Then
                If iChild.Attributes("NUMBER") Is Nothing = False Then
                  ' CInt throws on non-numeric NUMBER text, and nothing here catches it, so the
                  ' constructor fails.
                  Dim iToolChange As New MachineToolDefinition.ToolChangeSequence(CInt(iChild.Attributes("NUMBER").InnerText))
                  oToolChangeSequences.Add(iToolChange)
                Else
                  ' Without NUMBER the entry is still recorded, with ToolNumber -1.
                  Dim iToolChange As New MachineToolDefinition.ToolChangeSequence
                  oToolChangeSequences.Add(iToolChange)
                End If
              End If
            End If
          Next
        End If
      End If
    Next
  End Sub

#End Region

End Class
