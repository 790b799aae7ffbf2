Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MachineToolDefinition
Imports RobotSimulationLibrary.Enumerators


''' <summary>
''' Settings of one simulation strategy: the solver choice, limits for six robot joints (A1 to A6)
''' and twelve external axes (E1 to E12), the head attach point and singularity avoidance. All
''' fields are public, mutable and held by reference.
''' </summary>
Class SimulationStrategy

   Private Name As String = ""
   Public RobotName As String = ""
   Public CellConfiguration As String = ""
   Public CellOriginID As String = ""
   Public IssueState As Boolean = False

   Public Solver As SolverConstraint
   Public A1, A2, A3, A4, A5, A6 As AxisConstraint
   Public E1, E2, E3, E4, E5, E6, E7, E8, E9, E10, E11, E12 As AxisConstraint

   Public oHeadAttachedPoint As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint

   Public oSingularities As SingularityAvoidance = New SingularityAvoidance


   ''' <summary>
   ''' Builds all 18 axis constraints up front, and each one reads its address from
   ''' GlobalVariables.Robot. The global robot must therefore be loaded, with every joint from
   ''' Joint_1 to Joint_18 available, before a strategy is created.
   ''' </summary>
   Public Sub New(ByVal oName As String, ByVal oRobot As RobotSimulation)
      Me.Name = oName
      Me.RobotName = ""
      Me.CellConfiguration = ""
      Me.IssueState = False
      Me.CellOriginID = ""

      Solver = New SolverConstraint
      A1 = New AxisConstraint(Joint.Joint_1)
      A2 = New AxisConstraint(Joint.Joint_2)
      A3 = New AxisConstraint(Joint.Joint_3)
      A4 = New AxisConstraint(Joint.Joint_4)
      A5 = New AxisConstraint(Joint.Joint_5)
      A6 = New AxisConstraint(Joint.Joint_6)
      ' External axis En maps to Joint_(n+6); for example, E1 is Joint_7 and E12 is Joint_18. The
      ' Axis property relies on the same offset.
      E1 = New AxisConstraint(Joint.Joint_7)
      E2 = New AxisConstraint(Joint.Joint_8)
      E3 = New AxisConstraint(Joint.Joint_9)
      E4 = New AxisConstraint(Joint.Joint_10)
      E5 = New AxisConstraint(Joint.Joint_11)
      E6 = New AxisConstraint(Joint.Joint_12)
      E7 = New AxisConstraint(Joint.Joint_13)
      E8 = New AxisConstraint(Joint.Joint_14)
      E9 = New AxisConstraint(Joint.Joint_15)
      E10 = New AxisConstraint(Joint.Joint_16)
      E11 = New AxisConstraint(Joint.Joint_17)
      E12 = New AxisConstraint(Joint.Joint_18)

      ' A new strategy has no attach point, so code reading HeadAttachedPoint must allow Nothing.
      Me.HeadAttachedPoint = Nothing

      oSingularities = New SingularityAvoidance()
   End Sub

   Public Property Singularities() As SingularityAvoidance
      Get
         Return Me.oSingularities
      End Get
      Set(ByVal Value As SingularityAvoidance)
         Me.oSingularities = Value
      End Set
   End Property


   Public Property HeadAttachedPoint() As HeadAttachPoint
      Get
         Return Me.oHeadAttachedPoint
      End Get
      Set(ByVal Value As HeadAttachPoint)
         Me.oHeadAttachedPoint = Value
      End Set
   End Property


   ''' <summary>
   ''' Default indexer, so strategy(Joint.Joint_3) reaches A3. The getter and setter must keep the
   ''' same joint-to-field mapping as the constructor.
   ''' </summary>
   Default Public Property Axis(ByVal oAxis As Joint) As AxisConstraint
      Get
         Select Case oAxis
            Case Joint.Joint_1 : Return Me.A1
            Case Joint.Joint_2 : Return Me.A2
            Case Joint.Joint_3 : Return Me.A3
            Case Joint.Joint_4 : Return Me.A4
            Case Joint.Joint_5 : Return Me.A5
            Case Joint.Joint_6 : Return Me.A6
            Case Joint.Joint_7 : Return Me.E1
            Case Joint.Joint_8 : Return Me.E2
            Case Joint.Joint_9 : Return Me.E3
            Case Joint.Joint_10 : Return Me.E4
            Case Joint.Joint_11 : Return Me.E5
            Case Joint.Joint_12 : Return Me.E6
            Case Joint.Joint_13 : Return Me.E7
            Case Joint.Joint_14 : Return Me.E8
            Case Joint.Joint_15 : Return Me.E9
            Case Joint.Joint_16 : Return Me.E10
            Case Joint.Joint_17 : Return Me.E11
            Case Joint.Joint_18 : Return Me.E12
            ' Joints outside Joint_1 to Joint_18 raise an Exception rather than returning Nothing.
            Case Else : Throw New Exception("SimulationStrategy.Axis -> Axis not supported: " + oAxis.ToString)
         End Select
      End Get
      Set(ByVal Value As AxisConstraint)
         ' Assigning replaces the field reference. The old AxisConstraint object is not updated,
         ' so anyone still holding it keeps the previous settings.
         Select Case oAxis
            Case Joint.Joint_1 : Me.A1 = Value
            Case Joint.Joint_2 : Me.A2 = Value
            Case Joint.Joint_3 : Me.A3 = Value
            Case Joint.Joint_4 : Me.A4 = Value
            Case Joint.Joint_5 : Me.A5 = Value
            Case Joint.Joint_6 : Me.A6 = Value
            Case Joint.Joint_7 : Me.E1 = Value
            Case Joint.Joint_8 : Me.E2 = Value
            Case Joint.Joint_9 : Me.E3 = Value
            Case Joint.Joint_10 : Me.E4 = Value
            Case Joint.Joint_11 : Me.E5 = Value
            Case Joint.Joint_12 : Me.E6 = Value
            Case Joint.Joint_13 : Me.E7 = Value
            Case Joint.Joint_14 : Me.E8 = Value
            Case Joint.Joint_15 : Me.E9 = Value
            Case Joint.Joint_16 : Me.E10 = Value
            Case Joint.Joint_17 : Me.E11 = Value
            Case Joint.Joint_18 : Me.E12 = Value
            Case Else : Throw New Exception("SimulationStrategy.Axis -> Axis not supported: " + oAxis.ToString)
         End Select
      End Set
   End Property
 

   ''' <summary>
   ''' Both options start as False for every new strategy.
   ''' </summary>
   Friend Class SingularityAvoidance

      Private oWrist As Boolean = False
      Private oAutomatic As Boolean = False

      Public Sub New()
         Me.oWrist = False
         Me.oAutomatic = False
      End Sub

      Public Property Wrist() As Boolean
         Get
            Return oWrist
         End Get
         Set(ByVal Value As Boolean)
            oWrist = Value
         End Set
      End Property


      Public Property Automatic() As Boolean
         Get
            Return oAutomatic
         End Get
         Set(ByVal Value As Boolean)
            oAutomatic = Value
         End Set
      End Property

   End Class

  
   ''' <summary>
   ''' Defaults are solver Type NONE, Z tool axis, plane NONE, zero angle and auxiliary value, and
   ''' new vectors.
   ''' </summary>
   Friend Class SolverConstraint
      Public Type As Enumerators.Solver = Enumerators.Solver.NONE
      Public Vector As RobotSimulationLibrary.MathObjects.Vector = New RobotSimulationLibrary.MathObjects.Vector
      Public Constraint As ToolConstraint = ToolConstraint.ToolCoordinatesKeepDirection
      Public Space As SpaceConstraint = SpaceConstraint.Workpiece
      Public Angle As Double = 0
      Public AuxVar As Double = 0
      Public ToolAxisConstraint As ToolAxisConstraint
      Public ToolAxisPlane As Plane
      Public ToolAxisVector As RobotSimulationLibrary.MathObjects.Vector

      Public Sub New()
         Me.Angle = 0
         Me.AuxVar = 0
         Me.ToolAxisConstraint = ToolAxisConstraint.ZAxis
         Me.ToolAxisPlane = Plane.NONE
         Me.ToolAxisVector = New RobotSimulationLibrary.MathObjects.Vector
      End Sub
   End Class


   Friend Class AxisConstraint
      Public Joint As Joint
      Public Address As String = ""
      Public Min As Double = 0
      Public Max As Double = 0
      Public Priority As enumRobotAxisPriority = enumRobotAxisPriority.enumRobotAxisPriority_High
      Public Value As Double = 0
      Public IsEnabled As Boolean = False

      ''' <summary>
      ''' Min, Max and Value all start at 0 and IsEnabled at False, so a new axis has a zero-width
      ''' range until limits are set. Only Address is taken from the loaded robot.
      ''' </summary>
      Public Sub New(ByVal oJoint As Joint)
         Me.Joint = oJoint
         Me.Address = GlobalVariables.Robot.Axis(oJoint).Address
         Me.Min = 0
         Me.Max = 0
         Me.Value = 0
         Me.Priority = enumRobotAxisPriority.enumRobotAxisPriority_High
         Me.IsEnabled = False
      End Sub
   End Class

End Class
