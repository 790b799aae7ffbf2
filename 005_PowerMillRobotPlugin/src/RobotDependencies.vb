' Maps robot manufacturers to display assets. A manufacturer name string selects an integer icon
' index. The frame description image is chosen from the manufacturer stored on
' GlobalVariables.Robot, together with the part position and frame type passed in. Both lookups
' are shared read-only properties that work out their answer on each call and keep no state. The
' image lookup returns Nothing for manufacturers it does not list.
Imports RobotSimulationLibrary


Class RobotDependencies


   ''' <summary>
   ''' Returns a fixed index for each manufacturer name, and distinct makers may share one. For
   ''' example, FANUC and STAUBLI both yield 5, and KUKA and HYUNDAI both yield 3.
   ''' </summary>
   Shared ReadOnly Property GetManufacturerIconIndexFromName(ByVal ManufacturerName As String) As Integer
      Get
         Dim iCode As Integer = 6 'Default value
         ' Upper-casing with the invariant culture makes the match case-insensitive and
         ' independent of the user's locale, so "kuka" becomes "KUKA" and yields 3. A Nothing name
         ' throws here, when ToUpper is called.
         Select Case ManufacturerName.ToUpper(GlobalVariables._InvariantCulture)
            Case "ABB" : iCode = 22
            ' Two different names collapse onto index 0.
            Case "VELTELIO", "AUTODESK" : iCode = 0
            Case "FANUC" : iCode = 5
            Case "KUKA" : iCode = 3
            ' Spelling variants of one maker, with or without a space or hyphen, all map to 1.
            ' Other spellings, such as one with an underscore, fall through to Case Else.
            Case "MOTOMAN", "YASKAWA", "YASKAWAMOTOMAN", "YASKAWA-MOTOMAN", "YASKAWA MOTOMAN" : iCode = 1
            Case "STAUBLI" : iCode = 5
            Case "HYUNDAI" : iCode = 3
            Case "KAWASAKI" : iCode = 22
            Case "COMAU" : iCode = 4
            Case "NACHI" : iCode = 22
            ' Three spellings of the same name share index 22.
            Case "UNIVERSAL", "UNIVERSALROBOTS", "UNIVERSALROBOT" : iCode = 22
            Case "EPSON" : iCode = 22
            Case "HIWIN" : iCode = 22
            Case "REIS" : iCode = 4
            Case "PANASONIC" : iCode = 22
            ' Any unlisted name yields 22, which is also the index several named makers receive,
            ' so 22 alone does not identify a maker.
            Case Else : iCode = 22
         End Select
         Return iCode
      End Get
   End Property


   ''' <summary>
   ''' Chooses the frame illustration from the manufacturer of the current global robot rather than
   ''' from an argument, so GlobalVariables.Robot and its Configuration must be set before this is
   ''' read. With PartPosition Table, the Base_ or Tool_ image matching FrameType is returned. Any
   ''' other position swaps the prefixes, returning a Tool_PoR_ image for a Base request and a
   ''' Base_PoR_ image for a Tool request. Any FrameType other than Base takes the tool branch.
   ''' </summary>
   Shared ReadOnly Property GetCurrentRobotFrameDescriptionImage(ByVal PartPosition As Enumerators.PartPosition, ByVal FrameType As Enumerators.FrameType) As Image
      Get
         Select Case GlobalVariables.Robot.Configuration.RobotManufacturer
            ' FAMATEC and KAWASAKI share the A2 and ZpXp image set. For example, a Tool frame with
            ' a Table part returns Tool_ZpXp.
            Case RobotSimulation.emunRobotManufacturer.FAMATEC
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A2
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXp
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A2
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXp
                  End If
               End If
            ' MOTOMAN uses the A1 and ZpXn set, as do FANUC, NACHI, HP, HIWIN and REIS below. For
            ' example, a non-Table part with a Base frame returns Tool_PoR_A1.
            Case RobotSimulation.emunRobotManufacturer.MOTOMAN
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.KAWASAKI
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A2
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXp
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A2
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXp
                  End If
               End If
            ' DENSO pairs the A2 base images with the ZpXn tool images, whereas FAMATEC and
            ' KAWASAKI pair A2 with ZpXp.
            Case RobotSimulation.emunRobotManufacturer.DENSO
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A2
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A2
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.FANUC
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.NACHI
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            ' HYUNDAI pairs the A1Y base images with ZpYn tool images. AUTODESK shares A1Y but
            ' pairs it with ZpXp.
            Case RobotSimulation.emunRobotManufacturer.HYUNDAI
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1Y
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpYn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1Y
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpYn
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.HP
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            ' ABB combines the A1 base images with ZpXp tool images, so it differs from FANUC only
            ' in the tool image. For example, Table with Tool gives Tool_ZpXp instead of
            ' Tool_ZpXn.
            Case RobotSimulation.emunRobotManufacturer.ABB
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXp
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXp
                  End If
               End If
            ' UNIVERSAL has its own Uni images in all four combinations, and only the Table Tool
            ' image carries an axis suffix.
            Case RobotSimulation.emunRobotManufacturer.UNIVERSAL
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_Uni
                  Else : Return My.Resources.resToolBaseFrames.Tool_Uni_ZpYn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_Uni
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_Uni
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.AUTODESK
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1Y
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXp
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1Y
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXp
                  End If
               End If
            ' EPSON uses A2Y base images with ZpXp tool images.
            Case RobotSimulation.emunRobotManufacturer.EPSON
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A2Y
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXp
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A2Y
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXp
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.HIWIN
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            Case RobotSimulation.emunRobotManufacturer.REIS
               If PartPosition = Enumerators.PartPosition.Table Then
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Base_A1
                  Else : Return My.Resources.resToolBaseFrames.Tool_ZpXn
                  End If
               Else
                  If FrameType = Enumerators.FrameType.Base Then : Return My.Resources.resToolBaseFrames.Tool_PoR_A1
                  Else : Return My.Resources.resToolBaseFrames.Base_PoR_ZpXn
                  End If
               End If
            ' Manufacturers without a branch return Nothing, so callers must check the result
            ' before drawing the image.
            Case Else : Return Nothing
         End Select
      End Get
      End Property

End Class
