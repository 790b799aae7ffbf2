' Holds the per-strategy settings for a robot simulation: the solver choice, limits and priority
' for six robot axes and twelve external axes, an optional head attach point and
' singularity-avoidance flags. Each axis constraint is a separate public field. The default Axis
' indexer exposes the same fields by Joint, so both routes read and write the same objects. The
' nested classes are plain containers whose constructors set defaults, and only AxisConstraint
' reads outside state, copying its address from GlobalVariables.Robot.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MachineToolDefinition
Imports RobotSimulationLibrary.Enumerators


Class SimulationStrategy

   Private Name As String = ""
   Public RobotName As String = ""
   Public CellConfiguration As String = ""
   Public CellOriginID As String = ""
   Public IssueState As Boolean = False

   Public Solver As SolverConstraint
   ''' <summary>
   ''' A1 to A6 and E1 to E12 are public, so callers may replace them directly as well as through
   ''' Axis, and a replaced field may hold Nothing.
   ''' </summary>
   Public A1, A2, A3, A4, A5, A6 As AxisConstraint
   Public E1, E2, E3, E4, E5, E6, E7, E8, E9, E10, E11, E12 As AxisConstraint

   ''' <summary>
   ''' Public backing field of HeadAttachedPoint, so writing either one changes the same value.
   ''' </summary>
   Public oHeadAttachedPoint As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint

   Public oSingularities As SingularityAvoidance = New SingularityAvoidance


   ''' <summary>
   ''' Builds all 18 axis constraints up front, and each one reads its address from
   ''' GlobalVariables.Robot. The global robot must therefore be loaded, with every joint from
   ''' A1 to E12 available, before a strategy is created.
   ''' </summary>
   Public Sub New(ByVal oName As String, ByVal oRobot As RobotSimulation)
      Me.Name = oName
      Me.RobotName = ""
      Me.CellConfiguration = ""
      Me.IssueState = False
      Me.CellOriginID = ""

      Solver = New SolverConstraint
      A1 = New AxisConstraint(Joint.A1)
      A2 = New AxisConstraint(Joint.A2)
      A3 = New AxisConstraint(Joint.A3)
      A4 = New AxisConstraint(Joint.A4)
      A5 = New AxisConstraint(Joint.A5)
      A6 = New AxisConstraint(Joint.A6)
      ' External axis En is Joint.En, joint number n+6; for example, E1 is 7 and E12 is 18. The
      ' Axis property relies on the same mapping.
      E1 = New AxisConstraint(Joint.E1)
      E2 = New AxisConstraint(Joint.E2)
      E3 = New AxisConstraint(Joint.E3)
      E4 = New AxisConstraint(Joint.E4)
      E5 = New AxisConstraint(Joint.E5)
      E6 = New AxisConstraint(Joint.E6)
      E7 = New AxisConstraint(Joint.E7)
      E8 = New AxisConstraint(Joint.E8)
      E9 = New AxisConstraint(Joint.E9)
      E10 = New AxisConstraint(Joint.E10)
      E11 = New AxisConstraint(Joint.E11)
      E12 = New AxisConstraint(Joint.E12)

      ' Set through the property, so the head attach point starts as Nothing. Readers must handle
      ' that until a caller assigns one.
      Me.HeadAttachedPoint = Nothing

      ' Replaces the instance created at declaration, so each strategy starts with Wrist and
      ' Automatic both False.
      oSingularities = New SingularityAvoidance()
   End Sub

   ''' <summary>
   ''' The setter stores the given reference as is, including Nothing, so code reading
   ''' Singularities.Wrist must not assume an instance exists.
   ''' </summary>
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
   ''' Default indexer, so strategy(Joint.A3) reaches A3. The getter and setter must keep the
   ''' same joint-to-field mapping as the constructor.
   ''' </summary>
   Default Public Property Axis(ByVal oAxis As Joint) As AxisConstraint
      Get
         ' Each joint maps to its same-named field. For example, Joint.E5 returns Me.E5, the
         ' constraint built from Joint.E5 in the constructor.
         Select Case oAxis
            Case Joint.A1 : Return Me.A1
            Case Joint.A2 : Return Me.A2
            Case Joint.A3 : Return Me.A3
            Case Joint.A4 : Return Me.A4
            Case Joint.A5 : Return Me.A5
            Case Joint.A6 : Return Me.A6
            Case Joint.E1 : Return Me.E1
            Case Joint.E2 : Return Me.E2
            Case Joint.E3 : Return Me.E3
            Case Joint.E4 : Return Me.E4
            Case Joint.E5 : Return Me.E5
            Case Joint.E6 : Return Me.E6
            Case Joint.E7 : Return Me.E7
            Case Joint.E8 : Return Me.E8
            Case Joint.E9 : Return Me.E9
            Case Joint.E10 : Return Me.E10
            Case Joint.E11 : Return Me.E11
            Case Joint.E12 : Return Me.E12
            ' Joints outside A1 to E12 raise an Exception rather than returning Nothing.
            Case Else : Throw New Exception("SimulationStrategy.Axis -> Axis not supported: " + oAxis.ToString)
         End Select
      End Get
      Set(ByVal Value As AxisConstraint)
         ' The setter does not compare Value.Joint with oAxis, so assigning a constraint built for
         ' another joint into this slot leaves the two disagreeing.
         Select Case oAxis
            Case Joint.A1 : Me.A1 = Value
            Case Joint.A2 : Me.A2 = Value
            Case Joint.A3 : Me.A3 = Value
            Case Joint.A4 : Me.A4 = Value
            Case Joint.A5 : Me.A5 = Value
            Case Joint.A6 : Me.A6 = Value
            Case Joint.E1 : Me.E1 = Value
            Case Joint.E2 : Me.E2 = Value
            Case Joint.E3 : Me.E3 = Value
            Case Joint.E4 : Me.E4 = Value
            Case Joint.E5 : Me.E5 = Value
            Case Joint.E6 : Me.E6 = Value
            Case Joint.E7 : Me.E7 = Value
            Case Joint.E8 : Me.E8 = Value
            Case Joint.E9 : Me.E9 = Value
            Case Joint.E10 : Me.E10 = Value
            Case Joint.E11 : Me.E11 = Value
            Case Joint.E12 : Me.E12 = Value
            ' Unsupported joints fail on write too, and every field is left unchanged.
            Case Else : Throw New Exception("SimulationStrategy.Axis -> Axis not supported: " + oAxis.ToString)
         End Select
      End Set
   End Property
 

   ''' <summary>
   ''' Two flags, both False after construction. The properties only read and write the backing
   ''' fields.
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
   ''' Holds default solver settings. The field initializer and the constructor create a fresh
   ''' Vector and ToolAxisVector for each instance, so new strategies do not start out sharing them.
   ''' </summary>
   Friend Class SolverConstraint
      Public Type As Enumerators.Solver = Enumerators.Solver.Unknown
      Public Vector As RobotSimulationLibrary.MathObjects.Vector = New RobotSimulationLibrary.MathObjects.Vector
      Public Constraint As ToolConstraint = ToolConstraint.ToolCoordinatesKeepDirection
      Public Space As SpaceConstraint = SpaceConstraint.Toolpath
      Public Angle As Double = 0
      Public AuxVar As Double = 0
      Public ToolAxisConstraint As ToolAxisConstraint
      Public ToolAxisPlane As Plane
      Public ToolAxisVector As RobotSimulationLibrary.MathObjects.Vector

      Public Sub New()
         Me.Angle = 0
         Me.AuxVar = 0
         ' The tool axis starts as a Direction constraint on Plane.Other, and Type stays Unknown
         ' until a caller picks a solver.
         Me.ToolAxisConstraint = ToolAxisConstraint.Direction
         Me.ToolAxisPlane = Plane.Other
         Me.ToolAxisVector = New RobotSimulationLibrary.MathObjects.Vector
      End Sub
   End Class


   ''' <summary>
   ''' Holds one joint's limits. Min and Max both start at 0 and IsEnabled at False, so a new
   ''' constraint holds an empty range and is disabled until configured.
   ''' </summary>
   Friend Class AxisConstraint
      Public Joint As Joint
      Public Address As String = ""
      Public Min As Double = 0
      Public Max As Double = 0
      Public Priority As enumRobotAxisPriority = enumRobotAxisPriority.IsHIGH
      Public Value As Double = 0
      Public IsEnabled As Boolean = False

      Public Sub New(ByVal oJoint As Joint)
         Me.Joint = oJoint
         ' Copies the robot axis address string once, so later changes to the robot's address are
         ' not reflected here.
         Me.Address = GlobalVariables.Robot.Axis(oJoint).Address
         Me.Min = 0
         Me.Max = 0
         Me.Value = 0
         Me.Priority = enumRobotAxisPriority.IsHIGH
         Me.IsEnabled = False
      End Sub
   End Class

End Class
