' Wraps one robot cell loaded from an MTD machine file and an XML configuration file, and forwards
' questions that depend on the manufacturer to the robot object matching
' Configuration.RobotManufacturer. New publishes the instance in GlobalVariables.oRobot and reads
' the XML flags. It then sorts the MTD axes into fixed A1–A6 and E1–E12 slots, derives arm lengths
' and offsets, creates the manufacturer object and records the home values. Most other members are
' a Select Case over the configured manufacturer that calls the same member on that object, so
' they work only for the manufacturer whose object New created. Home data is kept three ways: the
' MTD home, a user home that starts as a copy of it, and a cell-configuration home that callers
' set.
Imports RobotSimulationLibrary.Robots
Imports System.IO
Imports System.Math
Imports RobotSimulationLibrary.Robots.ABB
Imports RobotSimulationLibrary.Robots.AUTODESK
Imports RobotSimulationLibrary.Robots.FANUC
Imports RobotSimulationLibrary.Robots.HYUNDAI
Imports RobotSimulationLibrary.Robots.KAWASAKI
Imports RobotSimulationLibrary.Robots.KUKA
Imports RobotSimulationLibrary.Robots.STAUBLI
Imports RobotSimulationLibrary.Robots.MOTOMAN
Imports RobotSimulationLibrary.Robots.COMAU
Imports RobotSimulationLibrary.Robots.NACHI
Imports RobotSimulationLibrary.Robots.UNIVERSAL
Imports RobotSimulationLibrary.Robots.EPSON
Imports RobotSimulationLibrary.Robots.HIWIN
Imports RobotSimulationLibrary.Robots.MITSUBISHI
Imports RobotSimulationLibrary.Robots.REIS
Imports RobotSimulationLibrary.Robots.PANASONIC
Imports System.Security

Public Class RobotSimulation

#Region "Date Functions"

    ''' <summary>
    ''' Builds the current local date as year, month and day joined by Separator. Month and day are
    ''' padded to two digits with {0:D2}; the year is left as CStr gives it. For FANUC a slash
    ''' separator is swapped for a dash. Because Separator is ByRef, a variable the caller passed
    ''' holding "/" is itself changed to "-" after a FANUC call. Any other separator passes through
    ''' unchanged for every manufacturer.
    ''' </summary>
    Public Function GetDate(Optional ByRef Separator As String = "/") As String

        Select Case Me.Configuration.RobotManufacturer

            ' FANUC is the only branch. Every other manufacturer falls out of the Select and keeps
            ' the separator as given.
            Case emunRobotManufacturer.FANUC
                ' Only the exact "/" is replaced, so an explicit "." or "" still reaches the
                ' output for FANUC. The ByRef parameter carries the replacement back to the
                ' caller.
                If Separator = "/" Then Separator = "-"

        End Select

        ' Each part reads Date.Now on its own. With the default separator, month 3 and day 7
        ' become "03" and "07", giving year-03-07, or year/03/07 for manufacturers other than
        ' FANUC.
        Return CStr(Date.Now.Year) & Separator & String.Format("{0:D2}", Date.Now.Month) & Separator & String.Format("{0:D2}", Date.Now.Day)

    End Function

    ''' <summary>
    ''' Returns the local time on the 24-hour clock, each field padded to two digits, e.g. 9:05:03
    ''' becomes "09:05:03" with the default colon. Separator is ByRef but never reassigned here, so
    ''' the caller's variable is left as it was.
    ''' </summary>
    Public Function GetTime(Optional ByRef Separator As String = ":") As String

        Select Case Me.Configuration.RobotManufacturer

            Case emunRobotManufacturer.MOTOMAN
                ' MOTOMAN gets hours and minutes only, e.g. "09:05", with no seconds field.
                Return String.Format("{0:D2}", Date.Now.Hour) & Separator & String.Format("{0:D2}", Date.Now.Minute)

            Case Else
                ' Every manufacturer other than MOTOMAN, including AUTODESK, gets hours, minutes
                ' and seconds.
                Return String.Format("{0:D2}", Date.Now.Hour) & Separator & String.Format("{0:D2}", Date.Now.Minute) & Separator & String.Format("{0:D2}", Date.Now.Second)

        End Select

    End Function

#End Region

#Region "Robot Manufacturer"

    ''' <summary>
    ''' Maps a manufacturer name to the enum without needing a loaded robot, since it is Shared.
    ''' Several spellings share a value, e.g. "Yaskawa Motoman" gives MOTOMAN and "UniversalRobots"
    ''' gives UNIVERSAL. The method does not throw. An unknown name raises an exception that the
    ''' Catch below turns into AUTODESK, and a null name fails in ToUpper and takes the same path.
    ''' AUTODESK is therefore the result both for the names listed under it and for anything
    ''' unrecognised.
    ''' </summary>
    Public Shared Function GetRobotManufacturerFromName(ByVal sName As String) As emunRobotManufacturer

        Try
            ' Upper-casing with the invariant culture makes the match case-insensitive in the same
            ' way on every machine, so "kuka", "Kuka" and "KUKA" all reach the KUKA case.
            Dim sFixedCaseValue As String = sName.ToUpper(GlobalVariables._InvariantCulture)

            Select Case sFixedCaseValue

                ' "VELTELIO" and "AUTODESK" give the same value.
                Case "VELTELIO", "AUTODESK"
                    Return emunRobotManufacturer.AUTODESK

                Case "KUKA"
                    Return emunRobotManufacturer.KUKA

                Case "ABB"
                    Return emunRobotManufacturer.ABB

                Case "STAUBLI"
                    Return emunRobotManufacturer.STAUBLI

                Case "FANUC"
                    Return emunRobotManufacturer.FANUC

                ' Five spellings lead to MOTOMAN: with no separator, with a dash or with a single
                ' space. A spelling with another separator, such as an underscore, matches no case
                ' and ends as AUTODESK through the Catch.
                Case "MOTOMAN", "YASKAWA", "YASKAWAMOTOMAN", "YASKAWA-MOTOMAN", "YASKAWA MOTOMAN"
                    Return emunRobotManufacturer.MOTOMAN

                Case "HYUNDAI"
                    Return emunRobotManufacturer.HYUNDAI

                Case "KAWASAKI"
                    Return emunRobotManufacturer.KAWASAKI

                Case "COMAU"
                    Return emunRobotManufacturer.COMAU

                Case "NACHI"
                    Return emunRobotManufacturer.NACHI

                ' Three spellings lead to UNIVERSAL. "UNIVERSAL ROBOTS" with a space is not among
                ' them and ends as AUTODESK.
                Case "UNIVERSAL", "UNIVERSALROBOTS", "UNIVERSALROBOT"
                    Return emunRobotManufacturer.UNIVERSAL

                Case "EPSON"
                    Return emunRobotManufacturer.EPSON

                Case "HIWIN"
                    Return emunRobotManufacturer.HIWIN

                Case "MITSUBISHI"
                    Return emunRobotManufacturer.MITSUBISHI

                Case "REIS"
                    Return emunRobotManufacturer.REIS

                Case "PANASONIC"
                    Return emunRobotManufacturer.PANASONIC

                Case Else

                    ' This exception is handled inside the same method, so the message never
                    ' reaches the caller; the Catch below converts it to a return value.
                    Throw New Exception("GetRobotManufacturerFromName -> The Robot Manufacturer '" & sName & "' is unknown!")

            End Select

        Catch ex As Exception

            ' Fallback for every failure inside the Try: the unknown-name throw above and a
            ' null-name failure in ToUpper.
            Return emunRobotManufacturer.AUTODESK

        End Try

    End Function

#End Region

#Region "Robot Instantiation"

    ''' <summary>
    ''' Creates the robot object for the configured manufacturer, building it from the configuration
    ''' file path read through oRobot. The fields of the other manufacturers are not touched. The
    ''' dispatching members below dereference the field that matches
    ''' Configuration.RobotManufacturer, so they depend on this having run. New calls it only for
    ''' robot-type MTD files and passes on any exception it raises.
    ''' </summary>
    Private Sub LoadRobotObjectClass()

        Select Case Me.Configuration.RobotManufacturer

            Case emunRobotManufacturer.AUTODESK
                oAUTODESK = New AUTODESKRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.FANUC
                oFANUC = New FANUCRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.KUKA
                oKUKA = New KUKARobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.ABB
                oABB = New ABBRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.MOTOMAN
                oMOTOMAN = New MOTOMANRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.STAUBLI
                oSTAUBLI = New STAUBLIRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.HYUNDAI
                oHYUNDAI = New HYUNDAIRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.KAWASAKI
                oKAWASAKI = New KAWASAKIRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.COMAU
                oCOMAU = New COMAURobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.NACHI
                oNACHI = New NACHIRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.UNIVERSAL
                oUNIVERSAL = New UNIVERSALRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.EPSON
                oEPSON = New EPSONRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.HIWIN
                oHIWIN = New HIWINRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.MITSUBISHI
                oMITSUBISHI = New MITSUBISHIRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.REIS
                oREIS = New REISRobot(oRobot.Configuration.FilePath)

            Case emunRobotManufacturer.PANASONIC
                oPANASONIC = New PANASONICRobot(oRobot.Configuration.FilePath)

            Case Else
                ' Reached for every enum value without a case above, that is DENSO through YAMAHA
                ' or an integer outside the enum, because those have no robot class to create.
                Throw New Exception("LoadRobotObjectClass -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

        End Select

    End Sub

    ''' <summary>
    ''' Reports whether the object for the given manufacturer has been created, which need not be
    ''' the configured manufacturer. A listed manufacturer whose field is Nothing leaves the Select
    ''' and reaches the final Return False. A manufacturer without a case throws instead of
    ''' returning False.
    ''' </summary>
    Public Function IsRobotValid(ByVal oManufacturer As emunRobotManufacturer) As Boolean

        Select Case oManufacturer

            Case emunRobotManufacturer.AUTODESK
                If Not oAUTODESK Is Nothing Then Return True

            Case emunRobotManufacturer.FANUC
                If Not oFANUC Is Nothing Then Return True

            Case emunRobotManufacturer.KUKA
                If Not oKUKA Is Nothing Then Return True

            Case emunRobotManufacturer.ABB
                If Not oABB Is Nothing Then Return True

            Case emunRobotManufacturer.MOTOMAN
                If Not oMOTOMAN Is Nothing Then Return True

            Case emunRobotManufacturer.STAUBLI
                If Not oSTAUBLI Is Nothing Then Return True

            Case emunRobotManufacturer.HYUNDAI
                If Not oHYUNDAI Is Nothing Then Return True

            Case emunRobotManufacturer.KAWASAKI
                If Not oKAWASAKI Is Nothing Then Return True

            Case emunRobotManufacturer.COMAU
                If Not oCOMAU Is Nothing Then Return True

            Case emunRobotManufacturer.NACHI
                If Not oNACHI Is Nothing Then Return True

            Case emunRobotManufacturer.UNIVERSAL
                If Not oUNIVERSAL Is Nothing Then Return True

            Case emunRobotManufacturer.EPSON
                If Not oEPSON Is Nothing Then Return True

            Case emunRobotManufacturer.HIWIN
                If Not oHIWIN Is Nothing Then Return True

            Case emunRobotManufacturer.MITSUBISHI
                If Not oMITSUBISHI Is Nothing Then Return True

            Case emunRobotManufacturer.REIS
                If Not oREIS Is Nothing Then Return True

            Case emunRobotManufacturer.PANASONIC
                If Not oPANASONIC Is Nothing Then Return True

            Case Else
                Throw New Exception("LoadRobotObjectClass -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

        End Select

        ' Reached only when the matching field is Nothing, because every non-null case returns
        ' True from inside the Select.
        Return False

    End Function

#End Region

    ''' <summary>
    ''' Return the robot point in its postprocessor form, specifying if the Powermill inputpoint has to be transformed using the PRIPost settings.
    ''' </summary>
    ''' <param name="oPoint"></param>
    ''' <param name="TransformPowerMILLPointUsingPRIPostSettings"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvertPowerMILLPointToPRIPostPoint(ByVal oPoint As PowerMILLSimuPoint, Optional ByVal TransformPowerMILLPointUsingPRIPostSettings As Boolean = True) As PRIPostRobotPoint

        ' A null point returns Nothing before any transform or manufacturer lookup, so callers
        ' that pass null must handle a Nothing result.
        If oPoint Is Nothing Then Return Nothing

        If TransformPowerMILLPointUsingPRIPostSettings Then
            ' The point is first passed through the PowerMILLSimuPointTransform helper with this
            ' robot and False. Reassigning the ByVal parameter only replaces the local reference;
            ' the caller's variable still refers to the point it passed.
            oPoint = PowerMILLSimuPointTransform.TransformPowerMILLPointUsingPRIPostSettings(oRobot, oPoint, False)
        End If

        Dim oPRIPostRobPoint As PRIPostRobotPoint = Nothing

        ' Each branch asks the configured manufacturer's object to build its own point type,
        ' always passing True as the second argument. It then wraps the result in a
        ' PRIPostRobotPoint, so callers get one type whatever the vendor. Only the configured
        ' manufacturer's object is used, so LoadRobotObjectClass must have created it.
        Select Case Me.Configuration.RobotManufacturer

            Case emunRobotManufacturer.AUTODESK
                Dim oAutodeskPoint As AUTODESKPoint = oAUTODESK.ConvertPowerMILLPointToAutodeskPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oAutodeskPoint)

            Case emunRobotManufacturer.ABB
                Dim oABBPoint As ABBPoint = oABB.ConvertPowerMILLPointToABBPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oABBPoint)

            Case emunRobotManufacturer.FANUC
                Dim oFANUCPoint As FANUCPoint = oFANUC.ConvertPowerMILLPointToFanucPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oFANUCPoint)

            Case emunRobotManufacturer.KUKA
                Dim oKUKAPoint As KUKAPoint = oKUKA.ConvertPowerMILLPointToKukaPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oKUKAPoint)

            Case emunRobotManufacturer.MOTOMAN
                Dim oMOTOMANPoint As MOTOMANPoint = oMOTOMAN.ConvertPowerMILLPointToMotomanPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oMOTOMANPoint)

            Case emunRobotManufacturer.STAUBLI
                Dim oSTAUBLIPoint As STAUBLIPoint = oSTAUBLI.ConvertPowerMILLPointToStaubliPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oSTAUBLIPoint)

            Case emunRobotManufacturer.HYUNDAI
                Dim oHYUNDAIPoint As HYUNDAIPoint = oHYUNDAI.ConvertPowerMILLPointToHYUNDAIPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oHYUNDAIPoint)

            Case emunRobotManufacturer.KAWASAKI
                Dim oKAWASAKIPoint As KAWASAKIPoint = oKAWASAKI.ConvertPowerMILLPointToKAWASAKIPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oKAWASAKIPoint)

            Case emunRobotManufacturer.COMAU
                Dim oCOMAUPoint As COMAUPoint = oCOMAU.ConvertPowerMILLPointToCOMAUPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oCOMAUPoint)

            Case emunRobotManufacturer.NACHI
                Dim oNACHIPoint As NACHIPoint = oNACHI.ConvertPowerMILLPointToNACHIPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oNACHIPoint)

            Case emunRobotManufacturer.UNIVERSAL
                Dim oUNIVERSALPoint As UNIVERSALPoint = oUNIVERSAL.ConvertPowerMILLPointToUNIVERSALPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oUNIVERSALPoint)

            Case emunRobotManufacturer.EPSON
                Dim oEPSONPoint As EPSONPoint = oEPSON.ConvertPowerMILLPointToEPSONPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oEPSONPoint)

            Case emunRobotManufacturer.HIWIN
                Dim oHIWINPoint As HIWINPoint = oHIWIN.ConvertPowerMILLPointToHIWINPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oHIWINPoint)

            Case emunRobotManufacturer.MITSUBISHI
                Dim oMITSUBISHIPoint As MITSUBISHIPoint = oMITSUBISHI.ConvertPowerMILLPointToMITSUBISHIPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oMITSUBISHIPoint)

            Case emunRobotManufacturer.REIS
                Dim oREISPoint As REISPoint = oREIS.ConvertPowerMILLPointToReisPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oREISPoint)

            Case emunRobotManufacturer.PANASONIC
                Dim oPANASONICPoint As PANASONICPoint = oPANASONIC.ConvertPowerMILLPointToPANASONICPoint(oPoint, True)
                oPRIPostRobPoint = New PRIPostRobotPoint(oPANASONICPoint)

            Case Else
                ' Manufacturers with no robot class here, such as DENSO through YAMAHA, stop with
                ' an exception; no partial point is returned.
                Throw New Exception("ConvertPowerMILLPointToPRIPostPoint -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

        End Select

        Return oPRIPostRobPoint

    End Function

    ''' <summary>
    ''' Declared Default, so an instance can be indexed directly with a joint, e.g. sim(Joint.A1),
    ''' to get that axis's name in the configured manufacturer's convention. The text comes from the
    ''' manufacturer object. Like the other dispatching members, it needs that object to have been
    ''' created in New.
    ''' </summary>
    Default Public ReadOnly Property AxisNameInRobotConvention(ByVal Joint As RobotSimulationLibrary.Enumerators.Joint) As String
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.ABB
                    Return oABB.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.REIS
                    Return oREIS.AxisNameInRobotConvention(Joint)

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.AxisNameInRobotConvention(Joint)

                Case Else
                    ' The same unsupported-manufacturer rule as the other dispatchers: enum values
                    ' without a case throw rather than returning an empty name.
                    Throw New Exception("AxisNameInRobotConvention -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' Gives the configured manufacturer's name for a rotation convention, taken from its robot
    ''' object in the same way AxisNameInRobotConvention gives axis names.
    ''' </summary>
    Public ReadOnly Property RotaryConventionNameInRobotConvention(ByVal Rotation As Enumerators.Rotations) As String
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.ABB
                    Return oABB.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.REIS
                    Return oREIS.RotaryConventionNameInRobotConvention(Rotation)

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.RotaryConventionNameInRobotConvention(Rotation)

                Case Else
                    Throw New Exception("RotaryConventionNameInRobotConvention -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' Tool data reuses the base data convention type for every manufacturer, while the Euler
    ''' conventions below are asked separately for base and tool. Changing one therefore changes
    ''' both for this property.
    ''' </summary>
    Public ReadOnly Property ToolDataConventionType As Enumerators.RotaryConventionType
        Get

            Return BaseDataConventionType

        End Get
    End Property

    ''' <summary>
    ''' The convention type the configured manufacturer uses for base data. ToolDataConventionType
    ''' returns this same value, so any change here applies to tool data as well.
    ''' </summary>
    Public ReadOnly Property BaseDataConventionType As Enumerators.RotaryConventionType
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.BaseDataConventionType

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.BaseDataConventionType

                Case emunRobotManufacturer.ABB
                    Return oABB.BaseDataConventionType

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.BaseDataConventionType

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.BaseDataConventionType

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.BaseDataConventionType

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.BaseDataConventionType

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.BaseDataConventionType

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.BaseDataConventionType

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.BaseDataConventionType

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.BaseDataConventionType

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.BaseDataConventionType

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.BaseDataConventionType

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.BaseDataConventionType

                Case emunRobotManufacturer.REIS
                    Return oREIS.BaseDataConventionType

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.BaseDataConventionType

                Case Else
                    Throw New Exception("BaseDataConventionType -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' The Euler order the configured manufacturer uses for base data; its counterpart
    ''' ToolDataEulerConvention is asked of the object separately and may differ.
    ''' </summary>
    Public ReadOnly Property BaseDataEulerConvention As MathTools.EulerAngles.enumEulerConvention
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.BaseDataEulerConvention

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.BaseDataEulerConvention

                Case emunRobotManufacturer.ABB
                    Return oABB.BaseDataEulerConvention

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.BaseDataEulerConvention

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.BaseDataEulerConvention

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.BaseDataEulerConvention

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.BaseDataEulerConvention

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.BaseDataEulerConvention

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.BaseDataEulerConvention

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.BaseDataEulerConvention

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.BaseDataEulerConvention

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.BaseDataEulerConvention

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.BaseDataEulerConvention

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.BaseDataEulerConvention

                Case emunRobotManufacturer.REIS
                    Return oREIS.BaseDataEulerConvention

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.BaseDataEulerConvention

                Case Else
                    Throw New Exception("BaseDataEulerConvention -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' The Euler order for tool data, taken from the manufacturer object independently of
    ''' BaseDataEulerConvention.
    ''' </summary>
    Public ReadOnly Property ToolDataEulerConvention As MathTools.EulerAngles.enumEulerConvention
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.ToolDataEulerConvention

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.ToolDataEulerConvention

                Case emunRobotManufacturer.ABB
                    Return oABB.ToolDataEulerConvention

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.ToolDataEulerConvention

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.ToolDataEulerConvention

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.ToolDataEulerConvention

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.ToolDataEulerConvention

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.ToolDataEulerConvention

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.ToolDataEulerConvention

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.ToolDataEulerConvention

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.ToolDataEulerConvention

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.ToolDataEulerConvention

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.ToolDataEulerConvention

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.ToolDataEulerConvention

                Case emunRobotManufacturer.REIS
                    Return oREIS.ToolDataEulerConvention

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.ToolDataEulerConvention

                Case Else
                    Throw New Exception("ToolDataEulerConvention -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' The Euler order the configured manufacturer uses when writing point orientations, as opposed
    ''' to base or tool frames.
    ''' </summary>
    Public ReadOnly Property PointDefinitionEulerConvention As MathTools.EulerAngles.enumEulerConvention
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.PointDefinitionEulerConvention

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.PointDefinitionEulerConvention

                Case emunRobotManufacturer.ABB
                    Return oABB.PointDefinitionEulerConvention

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.PointDefinitionEulerConvention

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.PointDefinitionEulerConvention

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.PointDefinitionEulerConvention

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.PointDefinitionEulerConvention

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.PointDefinitionEulerConvention

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.PointDefinitionEulerConvention

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.PointDefinitionEulerConvention

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.PointDefinitionEulerConvention

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.PointDefinitionEulerConvention

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.PointDefinitionEulerConvention

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.PointDefinitionEulerConvention

                Case emunRobotManufacturer.REIS
                    Return oREIS.PointDefinitionEulerConvention

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.PointDefinitionEulerConvention

                Case Else
                    Throw New Exception("PointDefinitionEulerConvention -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' The workplane orientation supplied by the configured manufacturer's object, returned as
    ''' given without conversion.
    ''' </summary>
    Public ReadOnly Property Workplane6AxisOrientation As MathObjects.EulerAngle
        Get

            Select Case Me.Configuration.RobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.Workplane6AxisOrientation

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.Workplane6AxisOrientation

                Case emunRobotManufacturer.ABB
                    Return oABB.Workplane6AxisOrientation

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.Workplane6AxisOrientation

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.Workplane6AxisOrientation

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.Workplane6AxisOrientation

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.Workplane6AxisOrientation

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.Workplane6AxisOrientation

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.Workplane6AxisOrientation

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.Workplane6AxisOrientation

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.Workplane6AxisOrientation

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.Workplane6AxisOrientation

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.Workplane6AxisOrientation

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.Workplane6AxisOrientation

                Case emunRobotManufacturer.REIS
                    Return oREIS.Workplane6AxisOrientation

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.Workplane6AxisOrientation

                Case Else
                    Throw New Exception("Workplane6AxisOrientation -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' Converts a workplane rotation matrix into the configured manufacturer's base angles in
    ''' degrees, using the matrix's X, Y and Z vectors. ABB builds a quaternion from all three
    ''' vectors, returns it in the ByRef oQuaternion, and derives the Euler angles from that
    ''' quaternion. UNIVERSAL returns an axis-angle in oAxisAngle and computes Euler angles
    ''' separately. Every other manufacturer uses only X and Z, since Y follows from them in an
    ''' orthonormal frame. A ByRef output that the chosen branch does not set keeps whatever the
    ''' caller passed.
    ''' </summary>
    Public Function GetBaseWorkplaneAngles(ByVal Matrix As MathObjects.Matrix3x3, ByRef oQuaternion As MathObjects.Quaternion, ByRef oAxisAngle As MathObjects.AxisAngle4) As MathObjects.EulerAngle

        ' Starts as a new EulerAngle. The ABB branch passes it into its call before overwriting it
        ' with the angles derived from the quaternion; the other branches simply replace it.
        Dim d As New MathObjects.EulerAngle

        Dim vX As MathObjects.Vector = Matrix.VectorX
        ' The Y vector is read for every manufacturer but used only by the ABB branch.
        Dim vY As MathObjects.Vector = Matrix.VectorY
        Dim vZ As MathObjects.Vector = Matrix.VectorZ

        Select Case Me.Configuration.RobotManufacturer

            Case emunRobotManufacturer.ABB
                ' ABB returns the quaternion for the caller through the ByRef parameter, and the
                ' second call below turns that same quaternion into degrees. The quaternion must
                ' be computed first.
                oQuaternion = oABB.GetBaseWorkplaneAngles(vX, vY, vZ, d)
                d = oABB.GetBaseWorkplaneEulerAngles(oQuaternion, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.FANUC
                d = oFANUC.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.KUKA
                d = oKUKA.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.MOTOMAN
                d = oMOTOMAN.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.STAUBLI
                d = oSTAUBLI.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.HYUNDAI
                d = oHYUNDAI.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.KAWASAKI
                d = oKAWASAKI.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.COMAU
                d = oCOMAU.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.NACHI
                d = oNACHI.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.UNIVERSAL
                ' Fills the ByRef axis-angle for UNIVERSAL, then computes the Euler result from
                ' the same X and Z vectors. The two outputs describe one rotation in different
                ' forms.
                oAxisAngle = oUNIVERSAL.GetBaseWorkplaneAxisAngles(vX, vZ)
                d = oUNIVERSAL.GetBaseWorkplaneEulerAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.AUTODESK
                d = oAUTODESK.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.EPSON
                d = oEPSON.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.HIWIN
                d = oHIWIN.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.MITSUBISHI
                d = oMITSUBISHI.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.REIS
                d = oREIS.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.PANASONIC
                d = oPANASONIC.GetBaseWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case Else
                ' An unsupported manufacturer throws instead of returning the zero EulerAngle
                ' created above.
                Throw New Exception("GetBaseWorkplaneAngles -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

        End Select

        Return d

    End Function

    ''' <summary>
    ''' Mirrors GetBaseWorkplaneAngles for a tool frame, with the same branch shapes. ABB fills
    ''' oQuaternion from all three vectors and converts it to degrees, UNIVERSAL fills oAxisAngle,
    ''' and the rest use X and Z only. ByRef outputs untouched by the chosen branch keep the
    ''' caller's values.
    ''' </summary>
    Public Function GetToolWorkplaneAngles(ByVal Matrix As MathObjects.Matrix3x3, ByRef oQuaternion As MathObjects.Quaternion, ByRef oAxisAngle As MathObjects.AxisAngle4) As MathObjects.EulerAngle

        Dim d As New MathObjects.EulerAngle

        Dim vX As MathObjects.Vector = Matrix.VectorX
        Dim vY As MathObjects.Vector = Matrix.VectorY
        Dim vZ As MathObjects.Vector = Matrix.VectorZ

        Select Case Me.Configuration.RobotManufacturer

            Case emunRobotManufacturer.ABB
                ' As in the base case, the quaternion comes back through ByRef and is then
                ' converted to Euler degrees, so the two calls must stay in this order.
                oQuaternion = oABB.GetToolWorkplaneAngles(vX, vY, vZ, d)
                d = oABB.GetToolWorkplaneEulerAngles(oQuaternion, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.FANUC
                d = oFANUC.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.KUKA
                d = oKUKA.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.MOTOMAN
                d = oMOTOMAN.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.STAUBLI
                d = oSTAUBLI.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.HYUNDAI
                d = oHYUNDAI.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.KAWASAKI
                d = oKAWASAKI.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.COMAU
                d = oCOMAU.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.NACHI
                d = oNACHI.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.UNIVERSAL
                ' For UNIVERSAL the tool frame goes through the GetBaseWorkplane helpers, filling
                ' oAxisAngle and the Euler result from X and Z.
                oAxisAngle = oUNIVERSAL.GetBaseWorkplaneAxisAngles(vX, vZ)
                d = oUNIVERSAL.GetBaseWorkplaneEulerAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.AUTODESK
                d = oAUTODESK.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.EPSON
                d = oEPSON.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.HIWIN
                d = oHIWIN.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.MITSUBISHI
                d = oMITSUBISHI.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.REIS
                d = oREIS.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case emunRobotManufacturer.PANASONIC
                d = oPANASONIC.GetToolWorkplaneAngles(vX, vZ, MathTools.enumAngleUnit.Degree)

            Case Else
                Throw New Exception("GetToolWorkplaneAngles -> Robot not supported: " & Me.Configuration.RobotManufacturer.ToString & "'")

        End Select

        Return d

    End Function

    ''' <summary>
    ''' Returns the Shared ConfigurationCompability value of a manufacturer's robot class, so unlike
    ''' most members it needs no created robot object. AUTODESK, the default, stands for the
    ''' configured manufacturer. An explicit AUTODESK argument is replaced as well, so the AUTODESK
    ''' branch is reached only when the configured manufacturer is AUTODESK.
    ''' </summary>
    Public ReadOnly Property PostprocessorCompatibility(Optional ByVal oRobotManufacturer As emunRobotManufacturer = emunRobotManufacturer.AUTODESK) As Enumerators.ConfigurationCompatibility
        Get

            ' Example: with KUKA configured, calling with no argument or with AUTODESK both
            ' resolve to KUKA, while passing FANUC returns FANUC's value.
            If oRobotManufacturer = emunRobotManufacturer.AUTODESK Then oRobotManufacturer = Me.Configuration.RobotManufacturer

            Select Case oRobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return FANUCRobot.ConfigurationCompability

                Case emunRobotManufacturer.KUKA
                    Return KUKARobot.ConfigurationCompability

                Case emunRobotManufacturer.ABB
                    Return ABBRobot.ConfigurationCompability

                Case emunRobotManufacturer.MOTOMAN
                    Return MOTOMANRobot.ConfigurationCompability

                Case emunRobotManufacturer.STAUBLI
                    Return STAUBLIRobot.ConfigurationCompability

                Case emunRobotManufacturer.AUTODESK
                    Return AUTODESKRobot.ConfigurationCompability

                Case emunRobotManufacturer.HYUNDAI
                    Return HYUNDAIRobot.ConfigurationCompability

                Case emunRobotManufacturer.KAWASAKI
                    Return KAWASAKIRobot.ConfigurationCompability

                Case emunRobotManufacturer.COMAU
                    Return COMAURobot.ConfigurationCompability

                Case emunRobotManufacturer.NACHI
                    Return NACHIRobot.ConfigurationCompability

                Case emunRobotManufacturer.UNIVERSAL
                    Return UNIVERSALRobot.ConfigurationCompability

                Case emunRobotManufacturer.EPSON
                    Return EPSONRobot.ConfigurationCompability

                Case emunRobotManufacturer.HIWIN
                    Return HIWINRobot.ConfigurationCompability

                Case emunRobotManufacturer.MITSUBISHI
                    Return MITSUBISHIRobot.ConfigurationCompability

                Case emunRobotManufacturer.REIS
                    Return REISRobot.ConfigurationCompability

                Case emunRobotManufacturer.PANASONIC
                    Return PANASONICRobot.ConfigurationCompability

                Case Else
                    Throw New Exception("ConfigurationCompability -> Robot not supported: " & oRobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' Uses the same rule where AUTODESK means the configured manufacturer, but reads an instance
    ''' property of the manufacturer object. Asking for a manufacturer other than the configured one
    ''' therefore needs that object to exist. The Boolean overload below instead returns text built
    ''' from the MTD homes. A call with no argument binds to this overload.
    ''' </summary>
    Public ReadOnly Property CalibrationPosition(Optional ByVal oRobotManufacturer As emunRobotManufacturer = emunRobotManufacturer.AUTODESK) As AxisSet
        Get

            If oRobotManufacturer = emunRobotManufacturer.AUTODESK Then oRobotManufacturer = Me.Configuration.RobotManufacturer

            Select Case oRobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.CalibrationPosition

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.CalibrationPosition

                Case emunRobotManufacturer.ABB
                    Return oABB.CalibrationPosition

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.CalibrationPosition

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.CalibrationPosition

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.CalibrationPosition

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.CalibrationPosition

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.CalibrationPosition

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.CalibrationPosition

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.CalibrationPosition

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.CalibrationPosition

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.CalibrationPosition

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.CalibrationPosition

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.CalibrationPosition

                Case emunRobotManufacturer.REIS
                    Return oREIS.CalibrationPosition

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.CalibrationPosition

                Case Else
                    Throw New Exception("CalibrationPosition -> Robot not supported: " & oRobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    ''' <summary>
    ''' Formats the configuration settings of a PowerMILL point in the chosen manufacturer's layout.
    ''' It returns "" for a null or invalid point and when that manufacturer's object was not
    ''' created. The point is converted through ConvertPowerMILLPointToPRIPostPoint with the
    ''' transform on, using the configured manufacturer's converter; oRobotManufacturer chooses only
    ''' the text layout.
    ''' </summary>
    Public Function GetRobotConfigurationInformation(ByVal oPoint As PowerMILLSimuPoint, Optional ByVal oRobotManufacturer As emunRobotManufacturer = emunRobotManufacturer.AUTODESK) As String

        If oPoint Is Nothing Then Return ""
        If Not oPoint.IsValid Then Return ""

        ' AUTODESK, the default, is again read as the configured manufacturer, so the AUTODESK
        ' case has no layout of its own and ends at the final Return "".
        If oRobotManufacturer = emunRobotManufacturer.AUTODESK Then oRobotManufacturer = Me.Configuration.RobotManufacturer

        ' IsRobotValid throws rather than returning False for manufacturers without a case, so
        ' DENSO through YAMAHA stop here with an exception.
        If Not IsRobotValid(oRobotManufacturer) Then Return ""

        ' The conversion runs before the Select, so a point is converted even for manufacturers
        ' whose layout is empty, such as PANASONIC.
        Dim oPRIPostPoint As PRIPostRobotPoint = oRobot.ConvertPowerMILLPointToPRIPostPoint(oPoint)

        Select Case oRobotManufacturer

            Case emunRobotManufacturer.ABB
                ' Four settings in square brackets joined by commas, e.g. settings 0, -1, 0, 1
                ' give "[0,-1,0,1]".
                Return "[" & oPRIPostPoint.ConfigurationSetting1 & "," & oPRIPostPoint.ConfigurationSetting2 & "," & oPRIPostPoint.ConfigurationSetting3 & "," & oPRIPostPoint.ConfigurationSetting4 & "]"

            Case emunRobotManufacturer.FANUC
                ' Wrapped in single quotes. The first three settings are separated by spaces and
                ' the last three by comma and space, e.g. N, U, T, 0, 0, 0 give "'N U T, 0, 0,
                ' 0'".
                Return "'" & oPRIPostPoint.ConfigurationSetting1 & " " & oPRIPostPoint.ConfigurationSetting2 & " " & oPRIPostPoint.ConfigurationSetting3 & ", " & oPRIPostPoint.ConfigurationSetting4 & ", " & oPRIPostPoint.ConfigurationSetting5 & ", " & oPRIPostPoint.ConfigurationSetting6 & "'"

            Case emunRobotManufacturer.KUKA
                ' Settings s1 to s4 are laid out as "Status=s1 (s2) Turn=s3 (s4)": each labelled
                ' value is followed by the setting after it in parentheses.
                Return "Status=" & oPRIPostPoint.ConfigurationSetting1 & " (" & oPRIPostPoint.ConfigurationSetting2 & ") Turn=" & oPRIPostPoint.ConfigurationSetting3 & " (" & oPRIPostPoint.ConfigurationSetting4 & ")"

            Case emunRobotManufacturer.MOTOMAN
                ' "RCONF " followed by six settings separated by commas with no spaces.
                Return "RCONF " & oPRIPostPoint.ConfigurationSetting1 & "," & oPRIPostPoint.ConfigurationSetting2 & "," & oPRIPostPoint.ConfigurationSetting3 & "," & oPRIPostPoint.ConfigurationSetting4 & "," & oPRIPostPoint.ConfigurationSetting5 & "," & oPRIPostPoint.ConfigurationSetting6

            Case emunRobotManufacturer.STAUBLI
                ' Three settings separated by " , " with spaces on both sides; KAWASAKI below uses
                ' the same layout.
                Return oPRIPostPoint.ConfigurationSetting1 & " , " & oPRIPostPoint.ConfigurationSetting2 & " , " & oPRIPostPoint.ConfigurationSetting3

            Case emunRobotManufacturer.HYUNDAI
                ' The first setting followed by the second in square brackets, e.g. "s1 [s2]".
                Return oPRIPostPoint.ConfigurationSetting1 & " [" & oPRIPostPoint.ConfigurationSetting2 & "]"

            Case emunRobotManufacturer.KAWASAKI
                Return oPRIPostPoint.ConfigurationSetting1 & " , " & oPRIPostPoint.ConfigurationSetting2 & " , " & oPRIPostPoint.ConfigurationSetting3

            Case emunRobotManufacturer.COMAU
                Return oPRIPostPoint.ConfigurationSetting1

            Case emunRobotManufacturer.NACHI
                ' A single setting with the "CONF=" prefix; COMAU, UNIVERSAL, HIWIN and REIS
                ' return their single setting with no prefix.
                Return "CONF=" & oPRIPostPoint.ConfigurationSetting1

            Case emunRobotManufacturer.UNIVERSAL
                Return oPRIPostPoint.ConfigurationSetting1

            Case emunRobotManufacturer.EPSON
                ' Five settings separated by single spaces.
                Return oPRIPostPoint.ConfigurationSetting1 & " " & oPRIPostPoint.ConfigurationSetting2 & " " & oPRIPostPoint.ConfigurationSetting3 & " " & oPRIPostPoint.ConfigurationSetting4 & " " & oPRIPostPoint.ConfigurationSetting5

            Case emunRobotManufacturer.HIWIN
                Return oPRIPostPoint.ConfigurationSetting1

            Case emunRobotManufacturer.MITSUBISHI
                ' "&H" is placed before settings 2 and 4 as text, marking them as hexadecimal in
                ' VB style. The string ends with a trailing space after the closing parenthesis.
                Return "FL1=" & oPRIPostPoint.ConfigurationSetting1 & " (&H" & oPRIPostPoint.ConfigurationSetting2 & "), FL2=" & oPRIPostPoint.ConfigurationSetting3 & " (&H" & oPRIPostPoint.ConfigurationSetting4 & ") "

            Case emunRobotManufacturer.REIS
                Return oPRIPostPoint.ConfigurationSetting1

            Case emunRobotManufacturer.PANASONIC
                ' PANASONIC has an explicit empty layout; its point has still been converted
                ' above.
                Return ""

        End Select

        ' Reached for the configured-AUTODESK case and any listed manufacturer without a branch in
        ' this Select.
        Return ""

    End Function

    ''' <summary>
    ''' Returns the workplane name the chosen manufacturer writes for a part position. Here the
    ''' manufacturer argument is required, but AUTODESK still stands for the configured
    ''' manufacturer, as in the properties above.
    ''' </summary>
    Public ReadOnly Property OutputWorkplaneName(ByVal oRobotManufacturer As emunRobotManufacturer, ByVal PartPosition As Enumerators.PartPosition) As String
        Get

            If oRobotManufacturer = emunRobotManufacturer.AUTODESK Then oRobotManufacturer = Me.Configuration.RobotManufacturer

            Select Case oRobotManufacturer

                Case emunRobotManufacturer.FANUC
                    Return oFANUC.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.KUKA
                    Return oKUKA.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.ABB
                    Return oABB.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.MOTOMAN
                    Return oMOTOMAN.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.STAUBLI
                    Return oSTAUBLI.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.AUTODESK
                    Return oAUTODESK.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.HYUNDAI
                    Return oHYUNDAI.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.KAWASAKI
                    Return oKAWASAKI.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.COMAU
                    Return oCOMAU.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.NACHI
                    Return oNACHI.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.UNIVERSAL
                    Return oUNIVERSAL.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.EPSON
                    Return oEPSON.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.HIWIN
                    Return oHIWIN.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.MITSUBISHI
                    Return oMITSUBISHI.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.REIS
                    Return oREIS.OutputWorkplaneName(PartPosition)

                Case emunRobotManufacturer.PANASONIC
                    Return oPANASONIC.OutputWorkplaneName(PartPosition)

                Case Else
                    Throw New Exception("OutputWorkplaneName -> Robot not supported: " & oRobotManufacturer.ToString & "'")

            End Select

        End Get
    End Property

    Public ReadOnly Property AxisUnit(ByVal Joint As Enumerators.Joint) As String
        Get
            ' Reads Units from the MachineAxis that Axis returns for the joint, through oRobot. A
            ' joint absent from the MTD gives the Units of the MachineAxis created when the field
            ' was initialised.
            Return oRobot.Axis(Joint).Units

        End Get
    End Property

#Region "Properties"

    ''' <summary>
    ''' Starts as Metric. Only the Units property below changes it; loading the MTD or XML does not.
    ''' </summary>
    Private oUnits As Enumerators.Units = Enumerators.Units.Metric

    Public Property Units As Enumerators.Units
        Get
            Return oUnits

        End Get
        Set(ByVal value As Enumerators.Units)
            oUnits = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the horizontal axis perpendicular to A2's rotation axis. An A2 axis along ±X gives
    ''' Y, along ±Y gives X, and exactly along ±Z gives Z. The tests compare with 1 exactly, so a
    ''' tilted vector such as (0.7071, 0.7071, 0) matches none and falls to the default X.
    ''' LoadRobotConfigurationFromMTDFile uses the result to choose which origin component feeds
    ''' OffsetA2 and LengthA3A5.
    ''' </summary>
    Public ReadOnly Property MainAxis As Enumerators.XYZ
        Get

            If Abs(oRobot.A2.AxisVector.X) = 1 Then Return Enumerators.XYZ.Y
            If Abs(oRobot.A2.AxisVector.Y) = 1 Then Return Enumerators.XYZ.X
            If Abs(oRobot.A2.AxisVector.Z) = 1 Then Return Enumerators.XYZ.Z

            Return Enumerators.XYZ.X

        End Get
    End Property

    ''' <summary>
    ''' Return the CalibrationPosition of the Configured robot.
    ''' </summary>
    ''' <param name="IncludingExternalAxes"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>       
    Public ReadOnly Property CalibrationPosition(ByVal IncludingExternalAxes As Boolean) As String
        Get

            ' Joins the robot and external strings with one space. When no external axis exists,
            ' the result ends in that space, e.g. "A0 B-90 ". Commas are also turned into dots
            ' here, in addition to the separator replacement made when the strings were built.
            If IncludingExternalAxes Then
                Return (oCalibrationPositionRobot & " " & oCalibrationPositionExternal).Replace(",", ".")
            Else
                Return oCalibrationPositionRobot.Replace(",", ".")
            End If

        End Get
    End Property

    ''' <summary>
    ''' Set and Get the Home or the CalibrationPosition defined by the user.
    ''' This value can be shared in this library
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CurrentHome As AxisSet
        Get

            ' Returns the AxisSet currently held. New fills it with a copy of the MTD homes, and
            ' the setter can later replace it.
            Return oUserDefinedHome

        End Get
        Set(ByVal value As AxisSet)

            ' Stores the caller's AxisSet by reference, replacing the copy New built. HomePosition
            ' reads from whatever is stored here, while HomeFromMTD keeps its own separate object.
            oUserDefinedHome = value

        End Set
    End Property

    ''' <summary>
    ''' Get the home position as loaded from the *.MTD file. Home changes cannot be applied on this property.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HomeFromMTD As AxisSet
        Get

            ' Filled once in New from each existing axis's MTD home. No setter exists, so
            ' CurrentHome changes never reach it.
            Return oHome

        End Get
    End Property

    ''' <summary>
    ''' Set and Get the Home or the CalibrationPosition used in the current machining cell configuration.
    ''' This value can be shared in this library
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HomeFromCurrentCellConfiguration As AxisSet
        Get

            ' New does not fill this. It starts as the AxisSet created with the field and holds
            ' whatever a caller last assigned.
            Return oHomeFromCurrentCellConfiguration

        End Get
        Set(ByVal value As AxisSet)

            oHomeFromCurrentCellConfiguration = value

        End Set
    End Property

    ''' <summary>
    ''' Get the home point where the indexable external axes are defined. Home changes cannot be applied on this property. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HomePosition As AxisSet

        Get

            ' Starts from a fresh AxisSet and copies from CurrentHome only the axes that exist and
            ' that Configuration reports as controlled by IsExternalAxisControlled. Every other
            ' joint keeps the value a new AxisSet holds. For example, with E1 controlled and E2
            ' not, only E1 is copied.
            Dim o As New AxisSet

            ' Walks joints by index from 1 to _TotalNumberOfAxis through GetJointFromIndex, the
            ' same walk New uses to load the homes.
            For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis

                Dim oJoint As Enumerators.Joint = PublicFunctions.GetJointFromIndex(i)

                If Me.Axis(oJoint).Exists Then
                    Dim bIsExternalAndIsControlled As Boolean = oRobot.Configuration.IsExternalAxisControlled(oJoint)

                    If bIsExternalAndIsControlled Then
                        ' Reads CurrentHome, not HomeFromMTD, so a user-defined home set through
                        ' CurrentHome is reflected here.
                        o.Axis(oJoint) = CurrentHome.Axis(oJoint)
                    End If
                End If

            Next

            Return o

        End Get

    End Property

    ''' <summary>
    ''' MTD home values, filled only in New. The user home beside it starts with the same values in
    ''' a separate AxisSet object.
    ''' </summary>
    Private oHome As New AxisSet
    Private oUserDefinedHome As New AxisSet
    Private oHomeFromCurrentCellConfiguration As New AxisSet
    ''' <summary>
    ''' Arm geometry in MTD units. It is set from axis origins only for robot-type MTD files and
    ''' stays 0 for other machines.
    ''' </summary>
    Private dLengthA2A3 As Double = 0
    Private dLengthA3A5 As Double = 0
    Private dOffsetA3 As Double = 0
    Private dOffsetA2 As Double = 0

    ''' <summary>
    ''' Calibration texts rebuilt by SetCalibrationPositionProperty and read by the Boolean
    ''' CalibrationPosition overload. They stay "" until New calls the builder.
    ''' </summary>
    Private oCalibrationPositionRobot As String = ""
    Private oCalibrationPositionExternal As String = ""
    ''' <summary>
    ''' Rebuilds two space-separated strings of address-and-home tokens: robot axes A1–A6, and
    ''' external axes E1–E12 in slot order, skipping axes that do not exist. Each home is printed
    ''' with ToString and the current decimal separator replaced by a dot. Under a comma culture a
    ''' home of 12,5 becomes "12.5", and an axis with address "A" yields "A12.5". New calls this
    ''' last, after the axes and homes are loaded.
    ''' </summary>
    Private Sub SetCalibrationPositionProperty()

        ' Cleared first so a repeated call rebuilds the strings rather than appending to the
        ' previous ones.
        oCalibrationPositionRobot = ""
        oCalibrationPositionExternal = ""

        If oRobot.A1.Exists Then oCalibrationPositionRobot &= oRobot.A1.Address & oRobot.A1.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.A2.Exists Then oCalibrationPositionRobot &= oRobot.A2.Address & oRobot.A2.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.A3.Exists Then oCalibrationPositionRobot &= oRobot.A3.Address & oRobot.A3.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.A4.Exists Then oCalibrationPositionRobot &= oRobot.A4.Address & oRobot.A4.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.A5.Exists Then oCalibrationPositionRobot &= oRobot.A5.Address & oRobot.A5.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.A6.Exists Then oCalibrationPositionRobot &= oRobot.A6.Address & oRobot.A6.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "

        ' External tokens go into a separate string, so callers can ask for the robot part alone.
        If oRobot.E1.Exists Then oCalibrationPositionExternal &= oRobot.E1.Address & oRobot.E1.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E2.Exists Then oCalibrationPositionExternal &= oRobot.E2.Address & oRobot.E2.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E3.Exists Then oCalibrationPositionExternal &= oRobot.E3.Address & oRobot.E3.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E4.Exists Then oCalibrationPositionExternal &= oRobot.E4.Address & oRobot.E4.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E5.Exists Then oCalibrationPositionExternal &= oRobot.E5.Address & oRobot.E5.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E6.Exists Then oCalibrationPositionExternal &= oRobot.E6.Address & oRobot.E6.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E7.Exists Then oCalibrationPositionExternal &= oRobot.E7.Address & oRobot.E7.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E8.Exists Then oCalibrationPositionExternal &= oRobot.E8.Address & oRobot.E8.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E9.Exists Then oCalibrationPositionExternal &= oRobot.E9.Address & oRobot.E9.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E10.Exists Then oCalibrationPositionExternal &= oRobot.E10.Address & oRobot.E10.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E11.Exists Then oCalibrationPositionExternal &= oRobot.E11.Address & oRobot.E11.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "
        If oRobot.E12.Exists Then oCalibrationPositionExternal &= oRobot.E12.Address & oRobot.E12.Home.ToString.Replace(GlobalVariables.oCurrentDecimalSeparator, ".") & " "

        ' Removes the trailing space each token adds; a string with no existing axis stays "".
        oCalibrationPositionRobot = oCalibrationPositionRobot.TrimEnd()
        oCalibrationPositionExternal = oCalibrationPositionExternal.TrimEnd()

    End Sub

    Private oIsARobot As Boolean = True

    Public ReadOnly Property IsARobot As Boolean
        Get

            ' Reads the MTD machine type on each call. The same test in New decides whether a
            ' manufacturer object or the AUTODESK object is created.
            If RobotMDT.MachineType = MachineToolDefinition.enumMachineType.Robot Then Return True

            Return False

        End Get
    End Property

    ''' <summary>
    ''' Configuration from the XML file, the parsed MTD machine and the optional postprocessor, all
    ''' set in New. The postprocessor stays Nothing when no matching PRIPost file exists.
    ''' </summary>
    Private oRobConfig As RobotConfiguration
    Private RobotMDT As MachineToolDefinition
    Private oPRIPostProcessor As PRIPostProcessor

    ''' <summary>
    ''' Get the *.mtd properties used to configure the robot arm.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MTDFile As MachineToolDefinition
        Get

            Return RobotMDT

        End Get
    End Property

    ''' <summary>
    ''' Get/Set the *.PRIPost postprocessor object.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PostProcessor As PRIPostProcessor
        Get

            Return oPRIPostProcessor

        End Get
        Set(ByVal value As PRIPostProcessor)

            oPRIPostProcessor = value

        End Set
    End Property

    ''' <summary>
    ''' Get the PRIConfiguration object of the current configured robot.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Configuration As RobotConfiguration
        Get

            Return oRobConfig

        End Get
    End Property

    ''' <summary>
    ''' Get the path of the used postprocessor ("" if no postprocessor exists).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PostProcessorFilePath As String
        Get
            ' Nothing here means New found no PRIPost file next to the MTD, or a caller cleared
            ' PostProcessor.
            If oPRIPostProcessor Is Nothing Then Return ""

            Return oPRIPostProcessor.PostProcessorFilePath

        End Get
    End Property

    ''' <summary>
    ''' Get the name of the current robot, This name is the filename without the extension of the loaded *.mtd file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FileName As String
        Get

            ' Takes only the MTD name without folder or extension, e.g. "cell\R1.mtd" gives "R1".
            Return System.IO.Path.GetFileNameWithoutExtension(sRobotMTDFilePath)

        End Get
    End Property

    ''' <summary>
    ''' Set by LoadRobotInfoFromRobConfigFile from the PAINT attribute and never changed afterwards.
    ''' </summary>
    Private bIsAPaintRobot As Boolean = False
    ''' <summary>
    ''' Return true is a robot is declared as a paint robot in the *.xml file
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsAPaintRobot As Boolean
        Get

            Return bIsAPaintRobot

        End Get
    End Property

    ''' <summary>
    ''' Return True is external axes are defined. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasExternalAxes As Boolean
        Get

            ' Checking E1 alone is enough because the loaders fill the E slots in order, so E2 and
            ' later are only set after E1.
            Return oE1.Exists

        End Get
    End Property

#End Region

#Region "MTD Define"

    ''' <summary>
    ''' Each slot starts as its own new MachineAxis, so every property below returns an object even
    ''' when the MTD has no such axis. The loader replaces slots by reference with the MTD's axis
    ''' objects.
    ''' </summary>
    Private oA1 As New MachineToolDefinition.MachineAxis
    Private oA2 As New MachineToolDefinition.MachineAxis
    Private oA3 As New MachineToolDefinition.MachineAxis
    Private oA4 As New MachineToolDefinition.MachineAxis
    Private oA5 As New MachineToolDefinition.MachineAxis
    Private oA6 As New MachineToolDefinition.MachineAxis

    ''' <summary>
    ''' External axis slots, filled in encounter order by LoadRobotConfigurationFromMTDFile; any
    ''' slot not reached keeps its initial object.
    ''' </summary>
    Private oE1 As New MachineToolDefinition.MachineAxis
    Private oE2 As New MachineToolDefinition.MachineAxis
    Private oE3 As New MachineToolDefinition.MachineAxis
    Private oE4 As New MachineToolDefinition.MachineAxis
    Private oE5 As New MachineToolDefinition.MachineAxis
    Private oE6 As New MachineToolDefinition.MachineAxis
    Private oE7 As New MachineToolDefinition.MachineAxis
    Private oE8 As New MachineToolDefinition.MachineAxis
    Private oE9 As New MachineToolDefinition.MachineAxis
    Private oE10 As New MachineToolDefinition.MachineAxis
    Private oE11 As New MachineToolDefinition.MachineAxis
    Private oE12 As New MachineToolDefinition.MachineAxis

    ''' <summary>
    ''' Get the data of A1 from the *.MTD file.
    ''' </summary>   
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property A1 As MachineToolDefinition.MachineAxis
        Get

            Return oA1

        End Get
    End Property

    ''' <summary>
    ''' Get the data of A2 from the *.MTD file.
    ''' </summary>   
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property A2 As MachineToolDefinition.MachineAxis
        Get

            Return oA2

        End Get
    End Property

    ''' <summary>
    ''' Get the data of A3 from the *.MTD file.
    ''' </summary>   
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property A3 As MachineToolDefinition.MachineAxis
        Get

            Return oA3

        End Get
    End Property

    ''' <summary>
    ''' Get the data of A4 from the *.MTD file.
    ''' </summary>   
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property A4 As MachineToolDefinition.MachineAxis
        Get

            Return oA4

        End Get
    End Property

    ''' <summary>
    ''' Get the data of A5 from the *.MTD file.
    ''' </summary>   
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property A5 As MachineToolDefinition.MachineAxis
        Get

            Return oA5

        End Get
    End Property

    ''' <summary>
    ''' Get the data of A6 from the *.MTD file.
    ''' </summary>   
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property A6 As MachineToolDefinition.MachineAxis
        Get

            Return oA6

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E1 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E1 As MachineToolDefinition.MachineAxis
        Get

            Return oE1

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E2 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E2 As MachineToolDefinition.MachineAxis
        Get

            Return oE2

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E3 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E3 As MachineToolDefinition.MachineAxis
        Get

            Return oE3

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E4 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E4 As MachineToolDefinition.MachineAxis
        Get

            Return oE4

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E5 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E5 As MachineToolDefinition.MachineAxis
        Get

            Return oE5

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E6 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E6 As MachineToolDefinition.MachineAxis
        Get

            Return oE6

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E7 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E7 As MachineToolDefinition.MachineAxis
        Get

            Return oE7

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E8 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E8 As MachineToolDefinition.MachineAxis
        Get

            Return oE8

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E9 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E9 As MachineToolDefinition.MachineAxis
        Get

            Return oE9

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E10 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E10 As MachineToolDefinition.MachineAxis
        Get

            Return oE10

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E11 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E11 As MachineToolDefinition.MachineAxis
        Get

            Return oE11

        End Get
    End Property

    ''' <summary>
    ''' Get the data of E12 from the *.MTD file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property E12 As MachineToolDefinition.MachineAxis
        Get

            Return oE12

        End Get
    End Property

    ''' <summary>
    ''' Maps a joint to its slot property. HomePosition, AxisUnit and the home loop in New use it
    ''' together with GetJointFromIndex.
    ''' </summary>
    Public ReadOnly Property Axis(ByVal Joint As RobotSimulationLibrary.Enumerators.Joint) As MachineToolDefinition.MachineAxis
        Get

            Select Case Joint

                Case Enumerators.Joint.A1
                    Return Me.A1

                Case Enumerators.Joint.A2
                    Return Me.A2

                Case Enumerators.Joint.A3
                    Return Me.A3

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
                    ' An enum value without a slot throws, so a joint added to Enumerators.Joint
                    ' needs a case here before the index walks reach it.
                    Throw New Exception("RobotSimulation.Axis -> unknown axis: " & Joint.ToString)

            End Select

        End Get
    End Property

#End Region

#Region "Robot Configuration"
    ''' <summary>
    ''' Used in the GetAxisMatrix method. It defines the center of the A3 axis below A5.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OffsetA3 As Double
        Get

            Return dOffsetA3

        End Get
        Set(ByVal value As Double)

            ' Writable from outside, but LoadRobotConfigurationFromMTDFile overwrites it whenever
            ' a robot-type MTD is loaded in New.
            dOffsetA3 = value

        End Set
    End Property

    ''' <summary>
    ''' Used in the GetAxisMatrix method. It defines the center of the A2 axis below A3
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OffsetA2 As Double
        Get

            Return dOffsetA2

        End Get
        Set(ByVal value As Double)

            ' Also set by the loader, from A2's origin along the main axis.
            dOffsetA2 = value

        End Set
    End Property

    ''' <summary>
    ''' Distance between A2 and A3 axis
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LengthA2A3 As Double
        Get

            Return dLengthA2A3

        End Get
        Set(ByVal value As Double)

            ' The loader sets this as A3's origin Z minus A2's origin Z.
            dLengthA2A3 = value

        End Set
    End Property

    ''' <summary>
    ''' Distance between A3 and A5 axis
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LengthA3A5 As Double
        Get

            Return dLengthA3A5

        End Get
        Set(ByVal value As Double)

            ' The loader sets this as the difference between A5's and A3's origins along the main
            ' axis.
            dLengthA3A5 = value

        End Set
    End Property

    ''' <summary>
    ''' Defaults that remain when the XML VALUE attribute is not TRUE: no transform, axis Z,
    ''' positive direction.
    ''' </summary>
    Private oCoordinateTransformE1 As Boolean = False
    Private oCoordinateTransformE1Axis As Enumerators.XYZ = Enumerators.XYZ.Z
    Private oCoordinateTransformE1Direction As Integer = +1

    ''' <summary>
    ''' Get if the real world points must be transformed in a coordinate system with origin A2_IN_X and E1 axis pointing in x positive direction.
    ''' The property is set into the *.xml configuration file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CoordinateTransformE1 As Boolean
        Get

            Return oCoordinateTransformE1

        End Get
    End Property

    ''' <summary>
    ''' Get if the real world points must be transformed into a coordinate system with origin A1_IN_X and E1 axis pointing in x positive direction.
    ''' The property is set into the * .xml configuration file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CoordinateTransformE1Axis As Enumerators.XYZ
        Get

            Return oCoordinateTransformE1Axis

        End Get
    End Property

    ''' <summary>
    ''' Get if the real world points must be transformed in a coordinate system with origin A1_IN_X and E1 axis pointing into a specified positive direction.
    ''' The property is set into the * .xml configuration file. Possible values: +1/-1.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CoordinateTransformE1Direction As Integer
        Get

            ' Only +1 or -1 is ever stored, set from the XML DIRECTION attribute.
            Return oCoordinateTransformE1Direction

        End Get
    End Property

    ''' <summary>
    ''' Get the number of the defined external axes for this robot.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumberOfExternalAxes As Integer
        Get

            ' Counts every E slot whose axis exists. Because slots are filled in order, a count of
            ' n means E1 to En.
            Dim i As Integer = 0

            If E1.Exists Then i += 1
            If E2.Exists Then i += 1
            If E3.Exists Then i += 1
            If E4.Exists Then i += 1
            If E5.Exists Then i += 1
            If E6.Exists Then i += 1
            If E7.Exists Then i += 1
            If E8.Exists Then i += 1
            If E9.Exists Then i += 1
            If E10.Exists Then i += 1
            If E11.Exists Then i += 1
            If E12.Exists Then i += 1

            Return i

        End Get
    End Property

    ''' <summary>
    ''' Get the number of the defined robot axes (A1 thru A6).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumberOfRobotAxes As Integer
        Get

            ' Counts the A slots that exist. For a non-robot MTD this reflects the X, Y, Z and
            ' rotary axes packed into A1–A6.
            Dim i As Integer = 0

            If A1.Exists Then i += 1
            If A2.Exists Then i += 1
            If A3.Exists Then i += 1
            If A4.Exists Then i += 1
            If A5.Exists Then i += 1
            If A6.Exists Then i += 1

            Return i

        End Get
    End Property

#End Region

#Region "New"
    ''' <summary>
    ''' Construction order matters. The global robot is set first, then the XML and configuration
    ''' are read, then the MTD is parsed and its attach points are checked. After that the
    ''' postprocessor is looked up, the XML flags and MTD axes are loaded, the manufacturer object
    ''' is created, and finally homes and calibration text are recorded. Any exception raised from
    ''' this sequence, except a singularity setup failure, stops construction.
    ''' </summary>
    Public Sub New(ByVal RobotPowerMILLMTDFilePath As String, ByVal RobConfigFilePath As String)

        GlobalVariables.oRobot = Nothing
        ' The global is set to this instance before anything else is loaded, so code reaching the
        ' robot through GlobalVariables.oRobot during construction works on this object; the
        ' MachineToolDefinition call below relies on it.
        GlobalVariables.oRobot = Me

        sRobotXmlPath = RobConfigFilePath

        sRobotMTDFilePath = RobotPowerMILLMTDFilePath
        oXml = New XmlDOM(sRobotXmlPath)
        ' The configuration must exist before the next line, which reads RobotName through the
        ' global robot.
        oRobConfig = New RobotConfiguration(RobConfigFilePath)

        RobotMDT = New MachineToolDefinition(GlobalVariables.oRobot.Configuration.RobotName, sRobotMTDFilePath)

        ' An angle of exactly 0 or 180 degrees means the IJK and UVW vectors are parallel and
        ' cannot define a frame. The comparison is exact, so vectors that are almost parallel pass
        ' this check.
        Dim dAngle As Double = MathTools.GetAngleBetweenTwoVectors(New MathObjects.Vector(RobotMDT.Machine.HeadAttachPoint.I, RobotMDT.Machine.HeadAttachPoint.J, RobotMDT.Machine.HeadAttachPoint.K), New MathObjects.Vector(RobotMDT.Machine.HeadAttachPoint.U, RobotMDT.Machine.HeadAttachPoint.V, RobotMDT.Machine.HeadAttachPoint.W))
        If dAngle = 0 Or dAngle = 180 Then Throw New System.Exception("The 'head_attached_point' of the *.mtd file is not defined correctly: the IJK and UVW vector cannot be parallel or are not correctly defined")

        ' The same parallel-vector check is applied to the table attach point.
        Dim dAngle1 As Double = MathTools.GetAngleBetweenTwoVectors(New MathObjects.Vector(RobotMDT.Machine.TableAttachPoint.I, RobotMDT.Machine.TableAttachPoint.J, RobotMDT.Machine.TableAttachPoint.K), New MathObjects.Vector(RobotMDT.Machine.TableAttachPoint.U, RobotMDT.Machine.TableAttachPoint.V, RobotMDT.Machine.TableAttachPoint.W))
        If dAngle1 = 0 Or dAngle1 = 180 Then Throw New System.Exception("The 'table_attached_point' of the *.mtd file is not defined correctly: the IJK and UVW vector cannot be parallel or are not correctly defined.")

        ' The postprocessor is looked for beside the MTD with the same base name, e.g.
        ' "cell\R1.mtd" leads to "cell\R1.PRIPost".
        Dim sPostprocessorFilePath As String = IO.Path.Combine(IO.Path.GetDirectoryName(RobotPowerMILLMTDFilePath), IO.Path.GetFileNameWithoutExtension(RobotPowerMILLMTDFilePath) & ".PRIPost")
        oPRIPostProcessor = New PRIPostProcessor(sPostprocessorFilePath)
        ' A missing file leaves the postprocessor as Nothing, which PostProcessorFilePath reports
        ' as "".
        If oPRIPostProcessor.Exists = False Then oPRIPostProcessor = Nothing

        ' XML flags are read first, then the axes are sorted. The axis loader reads MainAxis, so
        ' RobotMDT and the global robot must already be set.
        LoadRobotInfoFromRobConfigFile()
        LoadRobotConfigurationFromMTDFile()

        ' Robot-type MTD files get singularity setup and the configured manufacturer's object. Any
        ' other machine gets the AUTODESK object.
        If RobotMDT.MachineType = MachineToolDefinition.enumMachineType.Robot Then

            'check of the number of axes reduce the calculation time in the PRIPostManager.
            If RobotMDT.Machine.Axes.Count >= 5 Then

                'A1 to A3 =>SingularityMatrix
                Try
                    ' At least five axes are needed for the A1–A3 singularity matrix. A failure is
                    ' shown in a message box and construction continues with singularity checking
                    ' off.
                    SingularityChecking.LoadRobotAxesMatrix()
                    SingularityChecking.CheckSingularity = True
                Catch ex As Exception
                    MsgBox("Singularity Checking has been disabled due to an error:" & vbCrLf & vbCrLf & ex.Message)
                    SingularityChecking.CheckSingularity = False
                End Try

            Else

                'A1 to A3 =>SingularityMatrix
                SingularityChecking.CheckSingularity = False

            End If

            Try
                LoadRobotObjectClass()
            Catch ex As Exception
                ' Any failure from LoadRobotObjectClass, such as an unsupported manufacturer, is
                ' rethrown unchanged, so the whole constructor fails.
                Throw
            End Try

        Else

            ' Non-robot machines are given the AUTODESK object, whatever manufacturer the
            ' configuration names.
            oAUTODESK = New AUTODESKRobot(oRobot.Configuration.FilePath)

        End If

        'load home
        For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis Step +1

            Dim oAxisToEval As Enumerators.Joint = PublicFunctions.GetJointFromIndex(i)
            If oRobot.Axis(oAxisToEval).Exists Then
                ' Copies each existing axis's home into both sets. Assigning values rather than
                ' sharing one object keeps HomeFromMTD unchanged when CurrentHome is edited later.
                oHome.Axis(oAxisToEval) = oRobot.Axis(oAxisToEval).Home
                oUserDefinedHome.Axis(oAxisToEval) = oRobot.Axis(oAxisToEval).Home
            End If

        Next

        ' Runs last because the calibration strings read the A and E slots that the loader has
        ' just filled.
        SetCalibrationPositionProperty()

    End Sub

#End Region

#Region "File Managing"
    ''' <summary>
    ''' Paths given to New and the XML document opened from the configuration path;
    ''' LoadRobotInfoFromRobConfigFile reads its attributes through oXml.
    ''' </summary>
    Private sRobotXmlPath As String
    Private sRobotMTDFilePath As String
    Private oXml As XmlDOM

    ''' <summary>
    ''' Load the entire robot information from the *.xml file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadRobotInfoFromRobConfigFile()

        'get if the robot is a paint robot
        If oXml.ReadAttribute("Robot", "PAINT").ToUpper(GlobalVariables._InvariantCulture) = "TRUE" Then bIsAPaintRobot = True Else bIsAPaintRobot = False

        'load coordinate transformation E1
        If oXml.ReadAttribute("CoordinateTransformE1", "VALUE").ToUpper(GlobalVariables._InvariantCulture) = "TRUE" Then

            ' Set only when VALUE reads TRUE in any letter case. The AXIS and DIRECTION attributes
            ' are read only in this branch.
            oCoordinateTransformE1 = True

            ' AXIS may be X, Y or Z in any case. Any other text throws, which stops New.
            If oXml.ReadAttribute("CoordinateTransformE1", "AXIS").ToUpper(GlobalVariables._InvariantCulture) = "X" Then
                oCoordinateTransformE1Axis = Enumerators.XYZ.X
            ElseIf oXml.ReadAttribute("CoordinateTransformE1", "AXIS").ToUpper(GlobalVariables._InvariantCulture) = "Y" Then
                oCoordinateTransformE1Axis = Enumerators.XYZ.Y
            ElseIf oXml.ReadAttribute("CoordinateTransformE1", "AXIS").ToUpper(GlobalVariables._InvariantCulture) = "Z" Then
                oCoordinateTransformE1Axis = Enumerators.XYZ.Z
            Else
                Throw New Exception("LoadRobotInfoFromRobConfigFile -> Transform axis must be X, Y or Z only!")
            End If

            ' Only NEGATIVE, in any case, gives -1; any other text gives +1.
            If oXml.ReadAttribute("CoordinateTransformE1", "DIRECTION").ToUpper(GlobalVariables._InvariantCulture) = "NEGATIVE" Then
                oCoordinateTransformE1Direction = -1
            Else
                oCoordinateTransformE1Direction = +1
            End If

        Else
            ' When VALUE is not TRUE, AXIS and DIRECTION are not read and keep their defaults, Z
            ' and +1.
            oCoordinateTransformE1 = False
        End If

    End Sub

#End Region

#Region "Robot Type"

    ''' <summary>
    ''' Sorts the MTD axes into the fixed slots. For robots, addresses A to F go to A1 to A6, and
    ''' each other address fills the next free E slot in the order the Axes collection yields them.
    ''' A thirteenth extra axis is dropped, and a repeated letter replaces the earlier axis. The arm
    ''' geometry is then derived from the axis origins. For other machines, X, Y and Z go to A1–A3
    ''' and whichever of A, B and C exist are packed from A4 upward.
    ''' </summary>
    Private Sub LoadRobotConfigurationFromMTDFile()

        ' Each flag stays True until its E slot is taken, so the If chains below always choose the
        ' lowest free slot.
        Dim bMissingE1 As Boolean = True
        Dim bMissingE2 As Boolean = True
        Dim bMissingE3 As Boolean = True
        Dim bMissingE4 As Boolean = True
        Dim bMissingE5 As Boolean = True
        Dim bMissingE6 As Boolean = True
        Dim bMissingE7 As Boolean = True
        Dim bMissingE8 As Boolean = True
        Dim bMissingE9 As Boolean = True
        Dim bMissingE10 As Boolean = True
        Dim bMissingE11 As Boolean = True
        Dim bMissingE12 As Boolean = True

        If RobotMDT.MachineType = MachineToolDefinition.enumMachineType.Robot Then

            'get member of the collection
            For Each oCurrentAxis As MachineToolDefinition.MachineAxis In RobotMDT.Machine.Axes

                ' Address letters, not collection order, decide the A slots, so the MTD may list
                ' robot axes in any order.
                If oCurrentAxis.Address = "A" Then
                    oA1 = oCurrentAxis
                ElseIf oCurrentAxis.Address = "B" Then
                    oA2 = oCurrentAxis
                ElseIf oCurrentAxis.Address = "C" Then
                    oA3 = oCurrentAxis
                ElseIf oCurrentAxis.Address = "D" Then
                    oA4 = oCurrentAxis
                ElseIf oCurrentAxis.Address = "E" Then
                    oA5 = oCurrentAxis
                ElseIf oCurrentAxis.Address = "F" Then
                    oA6 = oCurrentAxis
                Else

                    'all 12 aux axis are exists only if not E1 there is no E2, if not E2 there is no E3 and so on!
                    If bMissingE1 Then
                        bMissingE1 = False
                        oE1 = oCurrentAxis
                    ElseIf bMissingE2 Then
                        bMissingE2 = False
                        oE2 = oCurrentAxis
                    ElseIf bMissingE3 Then
                        bMissingE3 = False
                        oE3 = oCurrentAxis
                    ElseIf bMissingE4 Then
                        bMissingE4 = False
                        oE4 = oCurrentAxis
                    ElseIf bMissingE5 Then
                        bMissingE5 = False
                        oE5 = oCurrentAxis
                    ElseIf bMissingE6 Then
                        bMissingE6 = False
                        oE6 = oCurrentAxis
                    ElseIf bMissingE7 Then
                        bMissingE7 = False
                        oE7 = oCurrentAxis
                    ElseIf bMissingE8 Then
                        bMissingE8 = False
                        oE8 = oCurrentAxis
                    ElseIf bMissingE9 Then
                        bMissingE9 = False
                        oE9 = oCurrentAxis
                    ElseIf bMissingE10 Then
                        bMissingE10 = False
                        oE10 = oCurrentAxis
                    ElseIf bMissingE11 Then
                        bMissingE11 = False
                        oE11 = oCurrentAxis
                    ElseIf bMissingE12 Then
                        bMissingE12 = False
                        oE12 = oCurrentAxis
                    End If

                End If

            Next

            'oA2A3VERTICALOffset or oA2A3HORIZONTALOffset
            If oRobot.MainAxis = Enumerators.XYZ.X Then
                ' Example with main axis X: an A2 origin of (150, 0, 450) gives OffsetA2 = 150.
                ' With main axis Y, the Y component would be used instead.
                OffsetA2 = oA2.AxisOrigin.X
            Else
                OffsetA2 = oA2.AxisOrigin.Y
            End If

            ' Example: A2 at Z 450, A3 at Z 1050 and A5 at Z 1010 give OffsetA3 = 40 and
            ' LengthA2A3 = 600. This needs A3 and A5 to have been found in the loop above.
            OffsetA3 = oA3.AxisOrigin.Z - oA5.AxisOrigin.Z
            LengthA2A3 = oA3.AxisOrigin.Z - oA2.AxisOrigin.Z

            If oRobot.MainAxis = Enumerators.XYZ.X Then
                ' Example with main axis X: A3 at X 150 and A5 at X 800 give LengthA3A5 = 650.
                LengthA3A5 = oA5.AxisOrigin.X - oA3.AxisOrigin.X
            Else
                LengthA3A5 = oA5.AxisOrigin.Y - oA3.AxisOrigin.Y
            End If

        Else
            'this case a non-robot kinematic, the robot object is an autodesk type

            If RobotMDT.Machine("X").Exists Then oA1 = RobotMDT.Machine("X")
            If RobotMDT.Machine("Y").Exists Then oA2 = RobotMDT.Machine("Y")
            If RobotMDT.Machine("Z").Exists Then oA3 = RobotMDT.Machine("Z")

            ' Rotaries are packed in A, B, C order. A, B and C give A4–A6; A with C gives A4 and
            ' A5; B with C gives A4 and A5; C alone gives A4.
            If RobotMDT.Machine("A").Exists Then

                oA4 = RobotMDT.Machine("A")

                If RobotMDT.Machine("B").Exists Then

                    oA5 = RobotMDT.Machine("B")

                    If RobotMDT.Machine("C").Exists Then oA6 = RobotMDT.Machine("C")

                Else

                    If RobotMDT.Machine("C").Exists Then oA5 = RobotMDT.Machine("C")
                End If
            Else

                If RobotMDT.Machine("B").Exists Then

                    oA4 = RobotMDT.Machine("B")

                    If RobotMDT.Machine("C").Exists Then oA5 = RobotMDT.Machine("C")

                Else

                    If RobotMDT.Machine("C").Exists Then oA4 = RobotMDT.Machine("C")
                End If
            End If

            For Each oAux As MachineToolDefinition.MachineAxis In RobotMDT.Machine.Axes

                Select Case oAux.Address
                    ' Addresses already placed in A1–A6 are skipped; every other axis takes the
                    ' next free E slot, as in the robot branch.
                    Case "X", "Y", "Z", "A", "B", "C" 'nothing todo

                    Case Else

                        If bMissingE1 Then
                            bMissingE1 = False
                            oE1 = oAux
                        ElseIf bMissingE2 Then
                            bMissingE2 = False
                            oE2 = oAux
                        ElseIf bMissingE3 Then
                            bMissingE3 = False
                            oE3 = oAux
                        ElseIf bMissingE4 Then
                            bMissingE4 = False
                            oE4 = oAux
                        ElseIf bMissingE5 Then
                            bMissingE5 = False
                            oE5 = oAux
                        ElseIf bMissingE6 Then
                            bMissingE6 = False
                            oE6 = oAux
                        ElseIf bMissingE7 Then
                            bMissingE7 = False
                            oE7 = oAux
                        ElseIf bMissingE8 Then
                            bMissingE8 = False
                            oE8 = oAux
                        ElseIf bMissingE9 Then
                            bMissingE9 = False
                            oE9 = oAux
                        ElseIf bMissingE10 Then
                            bMissingE10 = False
                            oE10 = oAux
                        ElseIf bMissingE11 Then
                            bMissingE11 = False
                            oE11 = oAux
                        ElseIf bMissingE12 Then
                            bMissingE12 = False
                            oE12 = oAux
                        End If
                End Select

            Next

        End If

    End Sub

#End Region

#Region "Point Classes"
    ''' <summary>
    ''' Plain field holder for a head attachment: part name, position X/Y/Z, and two direction
    ''' vectors I/J/K and U/V/W. By default IJK is all zero and UVW is (1, 0, 0).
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
    ''' <summary>
    ''' Plain field holder for a table attachment, with a part name and position only and no
    ''' direction vectors.
    ''' </summary>
    Public Class TableAttachPoint
        Public PART As String = ""
        Public X As Double = 0
        Public Y As Double = 0
        Public Z As Double = 0
    End Class
#End Region

    ''' <summary>
    ''' Manufacturer codes. Values 0 to 15 have a robot class and a case in every dispatcher. DENSO
    ''' through YAMAHA, 16 to 20, fall to the Case Else throws, and GetRobotManufacturerFromName
    ''' never returns them.
    ''' </summary>
    Public Enum emunRobotManufacturer As Integer
        ''' <summary>
        ''' Zero is the enum's default value. The optional parameters use it to mean "the configured
        ''' manufacturer", and GetRobotManufacturerFromName returns it for any unknown name.
        ''' </summary>
        AUTODESK = 0
        KUKA = 1
        ABB = 2
        STAUBLI = 3
        MOTOMAN = 4
        FANUC = 5
        HYUNDAI = 6
        KAWASAKI = 7
        COMAU = 8
        NACHI = 9
        UNIVERSAL = 10
        EPSON = 11
        HIWIN = 12
        MITSUBISHI = 13
        REIS = 14
        PANASONIC = 15
        DENSO = 16
        FAMATEC = 17
        HP = 18
        JANOME = 19
        YAMAHA = 20
    End Enum

End Class
