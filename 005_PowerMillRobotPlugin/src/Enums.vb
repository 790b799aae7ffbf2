''' <summary>
''' Groups the plugin's small option enums under one class, so they are named as Enums.X. Apart from
''' PowerMILLVersion, each enum uses default numbering from zero in declaration order.
''' </summary>
Class Enums

   Public Enum CollisionState
      Collision_ON
      Collision_OFF
      Collision_AsCurrent
   End Enum

   Public Enum enumLoadSaveSettings
      Always
      Never
      Ask
   End Enum

   Public Enum DisplayStyle
      RobotConvention
      MTDAndRotations
      Default_AE
   End Enum

   Public Enum DirectionOption
      ActiveWorkplane
      CurrentView
   End Enum

   Public Enum RotaryConvention
      Robot
      EulerZYXr
   End Enum

   Public Enum EnableState
      Enabled
      Disabled
   End Enum

   Public Enum ManualAutoType
      Automatic
      Manual
   End Enum

   Public Enum CoordinateType
      Cartesian
      Machine
   End Enum

   ''' <summary>
   ''' Unknown is -1 and the listed releases rise in value, so numeric comparisons keep them in
   ''' order and place Unknown below all of them.
   ''' </summary>
   Public Enum PowerMILLVersion
      Unknown = -1
      PM2015R2 = 19000
      PM2016 = 20000
      PM2017 = 21000
      PM2018 = 22000
   End Enum
   Public Enum PowerMILLCollisionState
      IsNone
      IsStatic
   End Enum

   Public Enum RobotLibraryLocation
      InstalledDirectory
      ProgramData
   End Enum

   Public Enum ToolBase
      Tool
      Base
   End Enum

   Public Enum FixtureOffsetType
      PowerMILLWorkplane
      SingleFixtureOffset
      MultipleFixtureOffset
   End Enum
End Class
