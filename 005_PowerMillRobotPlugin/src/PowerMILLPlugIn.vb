' Implements the COM-visible plug-in object that the PowerMILL host loads and drives through the
' plug-in interfaces it implements. The host calls PreInitialise, which creates the debug form,
' and then Initialise, which stores the session token and services in shared fields, subscribes to
' host events and builds the automation wrapper. Later host calls to ProcessEvent and
' ProcessCommand are parsed and routed to PowerMILLEventsHandling, to setting flags or back to the
' host. The pane and tab methods create four docked user controls and one replay tab, embed each
' in a host window with SetParent and resize it on request, keyed by the enumPane and enumTab
' values. The shared token, services and subscription IDs are only usable after Initialise has
' stored them, and GetBitmap turns resource images into the raw pixel buffers the host asks for.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Media.Imaging
Imports System.Windows.Media

Imports Microsoft.VisualBasic.CompilerServices

Imports PMPG = PowerMILL.PluginBitmapFormat
Imports PMPS = PowerMILL.PluginServices

''' <summary>
''' *************************************************************************************************************************
''' COM Visible plug-in interface for PowerMill Robot
''' *************************************************************************************************************************
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
<ComVisible(True)>
<Guid(PowerMILLPlugIn.MyGUID)>
Public Class PowerMILLPlugIn
    Implements PowerMILL.IPowerMILLPlugin,
        PowerMILL.IPowerMILLPluginPane,
        PowerMILL.IPowerMILLPluginTab,
        PowerMILL.IPowerMILLPluginLicensable,
        PowerMILL.IPowerMILLPluginSpaceball,
        PowerMILL.IPowerMILLPluginVersionable

    ''' <summary>
    ''' Fed to the Guid attribute on the class, so it becomes the COM class identity; changing it
    ''' changes how the registered plug-in is found.
    ''' </summary>
    Friend Const MyGUID As String = "6A07692E-87EB-4CB0-85F7-2E5D54222C0B"

#Region "Public Class Level Variables"
    ''' <summary>
    ''' Session token received in Initialise; every call on the plugin services passes it back to
    ''' identify this plug-in.
    ''' </summary>
    Private Shared oToken As String
    Friend Shared opServices As PowerMILL.PluginServices
    ''' <summary>
    ''' Host window handle received in Initialise, kept per instance so DisplayOptions can wrap it
    ''' as the owner of the options form.
    ''' </summary>
    Private oParentWindow As Integer

    ''' <summary>
    ''' Assigned only in DisplayOptions, so PowerMILLWrapper returns Nothing until the options form
    ''' has been shown once.
    ''' </summary>
    Private Shared oPM As WindowWrapper

    Friend Shared PublicObjects As GlobalVariables

    ''' <summary>
    ''' Holds the ID returned by SubscribeToEvent, or -1 when no subscription is held; only the two
    ''' Subscribe methods below change these values.
    ''' </summary>
    Friend Shared iEntityActivationEventID As Integer = -1
    Friend Shared iMachineToolMovementEventID As Integer = -1

    ''' <summary>
    ''' True only while InitialisePane is creating a pane control, so shared code can tell pane
    ''' construction apart from normal use.
    ''' </summary>
    Friend Shared IsPaneInitialising As Boolean = False
#End Region

#Region "Public Class Level Functions"
    ''' <summary>
    ''' With True, any existing subscription is dropped before subscribing again, so at most one ID
    ''' is held and repeated calls never stack subscriptions; for example with ID 7 held, True
    ''' unsubscribes 7 and stores the new ID. With False the subscription is removed and the ID
    ''' reset to -1, and a False call with nothing held does nothing.
    ''' </summary>
    Friend Shared Sub SubscribeToEntityActivationEvent(Subscribe As Boolean)
        If Subscribe Then
            If iEntityActivationEventID <> -1 Then
                opServices.UnsubscribeFromEvent(oToken, iEntityActivationEventID)
                GlobalVariables.oDEBUG.AddMessage("UnsubscribeFromEvent: EntityActivated" & ":" & CStr(iEntityActivationEventID), frmDEBUG.EnumDebugType.IsEvent)
            End If
            ' No reset to -1 is needed on this path because the new ID overwrites the old one
            ' straight away.
            iEntityActivationEventID = opServices.SubscribeToEvent(oToken, "EntityActivated")
            GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'EntityActivated'", frmDEBUG.EnumDebugType.IsEvent)
        Else
            If iEntityActivationEventID <> -1 Then
                opServices.UnsubscribeFromEvent(oToken, iEntityActivationEventID)
                GlobalVariables.oDEBUG.AddMessage("UnsubscribeFromEvent: EntityActivated" & ":" & CStr(iEntityActivationEventID), frmDEBUG.EnumDebugType.IsEvent)
                iEntityActivationEventID = -1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same toggle pattern as the activation method, applied to MachineToolMovement events, keeping
    ''' the ID so the subscription can be switched off later.
    ''' </summary>
    Friend Shared Sub SubscribeToMachineToolMovementEvent(Subscribe As Boolean)
        If Subscribe Then
            If iMachineToolMovementEventID <> -1 Then
                opServices.UnsubscribeFromEvent(oToken, iMachineToolMovementEventID)
                GlobalVariables.oDEBUG.AddMessage("UnsubscribeFromEvent: MachineToolMovement" & ":" & CStr(iMachineToolMovementEventID), frmDEBUG.EnumDebugType.IsEvent)
            End If
            iMachineToolMovementEventID = opServices.SubscribeToEvent(oToken, "MachineToolMovement")
            GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'MachineToolMovement'", frmDEBUG.EnumDebugType.IsEvent)
        Else
            If iMachineToolMovementEventID <> -1 Then
                opServices.UnsubscribeFromEvent(oToken, iMachineToolMovementEventID)
                GlobalVariables.oDEBUG.AddMessage("UnsubscribeFromEvent: MachineToolMovement" & ":" & CStr(iMachineToolMovementEventID), frmDEBUG.EnumDebugType.IsEvent)
                iMachineToolMovementEventID = -1
            End If
        End If
    End Sub
#End Region

    Friend Enum enumPane
        Library
        RobotCell
        Remote
        PRIPost
    End Enum

    Friend Enum enumTab
        Replay
    End Enum

    ''' <summary>
    ''' Handles command strings sent to the plug-in: settings switch shared flags, PRINT PAR queries
    ''' report a flag back to the host, and anything else is executed by the host.
    ''' </summary>
    Friend Sub ProcessPRICommand(Command As String)

        ' Matching ignores surrounding spaces and letter case, so "  debug " becomes "DEBUG" and
        ' selects the debug case; the comparison is otherwise exact, so extra inner spaces fall
        ' through to Case Else.
        Dim oCommand As String = Command.Trim.ToUpper(GlobalVariables._InvariantCulture)
        Select Case oCommand
            Case "UPDATEONMACHINETOOLMOVEMENTEVENT ON"
                PowerMillRobot.UpdateOnMachineToolMovementEvent = True
            Case "UPDATEONMACHINETOOLMOVEMENTEVENT OFF"
                PowerMillRobot.UpdateOnMachineToolMovementEvent = False
            ' Both the plain and TERSE query forms answer by having the host print '1' or '0', so
            ' a macro can read the current flag value.
            Case "PRINT PAR UPDATEONMACHINETOOLMOVEMENTEVENT", "PRINT PAR TERSE UPDATEONMACHINETOOLMOVEMENTEVENT"
                If PowerMillRobot.UpdateOnMachineToolMovementEvent Then
                    GlobalVariables.Pmill.Execute("PRINT '1'")
                Else
                    GlobalVariables.Pmill.Execute("PRINT '0'")
                End If
            ' The current debug form is disposed before DisplayDebugForm runs, and the open flag
            ' is set so that PreInitialise reopens the form on the next load.
            Case "DEBUG"
                GlobalVariables.oDEBUG.Dispose()
                PublicFunctions.DisplayDebugForm()
                GlobalVariables.IsDebugFormOpen = True
            Case "LOADANYMACHINETOOL ON"
                PowerMillRobot.LoadAnyMachineTool = True
            Case "LOADANYMACHINETOOL OFF"
                PowerMillRobot.LoadAnyMachineTool = False
            Case "ABRASIVEFINISHINGSIMULATIONPATCHING ON"
                PowerMillRobot.AbrasiveFinishingSimulationPatching = True
            Case "ABRASIVEFINISHINGSIMULATIONPATCHING OFF"
                PowerMillRobot.AbrasiveFinishingSimulationPatching = False
            Case "PRINT PAR ABRASIVEFINISHINGSIMULATIONPATCHING", "PRINT PAR TERSE ABRASIVEFINISHINGSIMULATIONPATCHING"
                If PowerMillRobot.AbrasiveFinishingSimulationPatching Then
                    GlobalVariables.Pmill.Execute("PRINT '1'")
                Else
                    GlobalVariables.Pmill.Execute("PRINT '0'")
                End If
            Case "PREVIEW PANASONIC ON"
                GlobalVariables.oPrewiew_PANASONIC_ROBOT = True
            Case "PREVIEW PANASONIC OFF"
                GlobalVariables.oPrewiew_PANASONIC_ROBOT = False
            Case "PRINT PAR PREVIEW PANASONIC", "PRINT PAR TERSE PREVIEW PANASONIC"
                If GlobalVariables.oPrewiew_PANASONIC_ROBOT Then
                    GlobalVariables.Pmill.Execute("PRINT '1'")
                Else
                    GlobalVariables.Pmill.Execute("PRINT '0'")
                End If
            Case "PREVIEW REIS ON"
                GlobalVariables.oPrewiew_REIS_ROBOT = True
            Case "PREVIEW REIS OFF"
                GlobalVariables.oPrewiew_REIS_ROBOT = False
            Case "PRINT PAR PREVIEW REIS", "PRINT PAR TERSE PREVIEW REIS"
                If GlobalVariables.oPrewiew_REIS_ROBOT Then
                    GlobalVariables.Pmill.Execute("PRINT '1'")
                Else
                    GlobalVariables.Pmill.Execute("PRINT '0'")
                End If
            ' Unrecognised commands are passed on with the original text, not the trimmed and
            ' upper-cased copy used for matching.
            Case Else
                GlobalVariables.Pmill.Execute(Command)
        End Select

    End Sub

#Region "IPowerMillRobotPlugin"

    Friend Function RequiredLicenses() As String Implements PowerMILL.IPowerMILLPluginLicensable.RequiredLicenses
        'No license is required for plugin
        Return ""
    End Function
#End Region

#Region "IPowerMILLPluginVersionable"
    ''' <summary>
    ''' This function is called when PowerMill is finding out if the plugin will work
    ''' To work correctly, a plugin must ensure that PowerMILL is running a powermill codebase that supports everything it needs
    ''' PowerMill codebase version history
    ''' 2013           53184
    ''' 2013 SP1       54143
    ''' 2013 SP2       54440
    ''' 2014           56975
    ''' 2014 SP1       56432 (Change to string format for Date Factor Directory)
    ''' 2015           62510 (Better results for API users when trying to move selected items to a toolpath item)
    '''                      Renamed Language file
    '''                      Use key PMillLanguage instead of PowerMill
    '''                      Removed unsupported Language files
    ''' 2015 SP1       63308 (New API commands)
    ''' </summary>
    Public Function PowerMILLVersionSuitable(Major As Integer, Minor As Integer, Issue As Integer, Codebase As Integer, ByRef pMessage As String) As Boolean _
        Implements PowerMILL.IPowerMILLPluginVersionable.PowerMILLVersionSuitable

        ' Only Major decides the result: any host with Major 2020 or above is accepted, while
        ' Minor, Issue and Codebase are not compared.
        Dim WorkingVersion As Boolean
        Const Min_Major As Integer = 2020

        '\/--- Alter these values to match the minimum PowerMill codebase version for the plugin to work correctly.
        Const MinimumCodebase As Integer = 12366

        If Major >= Min_Major Then
            WorkingVersion = True
        Else
            ' Built only when the check fails, so pMessage is left untouched on success; for Major
            ' 2019 the message reports MinimumCodebase and the host's Codebase value and the
            ' function returns False.
            pMessage = Translations.Translate("The minimum PowerMill codebase for the robot plugin to work correctly is:") & " " & MinimumCodebase.ToString & Environment.NewLine &
                Translations.Translate("The current PowerMill codebase version is:") & " " & Codebase.ToString & Environment.NewLine & Environment.NewLine &
                "==> " & Translations.Translate("Please update PowerMill!")

            WorkingVersion = False
        End If

        Return WorkingVersion
    End Function
#End Region

#Region "IPowerMILLPlugin (Object Interface used by Powermill)"
    Friend ReadOnly Property Author() As String Implements PowerMILL.IPowerMILLPlugin.Author
        Get
            Return "Autodesk"
        End Get
    End Property

    Friend ReadOnly Property Description() As String Implements PowerMILL.IPowerMILLPlugin.Description
        Get
            Dim VersionInfo = Reflection.Assembly.GetExecutingAssembly.GetName.Version
            Dim sVersion = VersionInfo.Major & "." & VersionInfo.Minor & "." & VersionInfo.Build & "." & VersionInfo.Revision
            Return "PowerMill Robot 2027 " & " " & sVersion.Replace(".0." & VersionInfo.Revision, "")
        End Get
    End Property

    Friend Sub DisplayOptions() Implements PowerMILL.IPowerMILLPlugin.DisplayOptions
        ' A new wrapper around the host handle is created on each call and kept in the shared oPM,
        ' which PowerMILLWrapper exposes to other code.
        oPM = New WindowWrapper(New IntPtr(oParentWindow))
        PublicFunctions.DisplayOptionsForm(oPM)
    End Sub

    ''' <summary>
    ''' Returning True advertises DisplayOptions to the host.
    ''' </summary>
    Friend ReadOnly Property HasOptions() As Boolean Implements PowerMILL.IPowerMILLPlugin.HasOptions
        Get
            Return True
        End Get
    End Property

    Friend Sub MinPowerMILLVersion(ByRef pMajor As Integer, ByRef pMinor As Integer, ByRef pIssue As Integer) Implements PowerMILL.IPowerMILLPlugin.MinPowerMILLVersion
        '\/--- Alter these values to match the minimum PowerMill version (And Min_Major in PowerMillRobotPlugin) for the plugin to work correctly.
        pMajor = clsApplication._MinimumPlugInVersionMajor
        pMinor = clsApplication._MinimumPlugInVersionMinor
        pIssue = clsApplication._MinimumPlugInVersionRevision
    End Sub

    Friend ReadOnly Property Name() As String Implements PowerMILL.IPowerMILLPlugin.Name
        Get
            Return clsApplication._ApplicationPluginName
        End Get
    End Property

    ''' <summary>
    ''' Uses GetBitmap, so a failed conversion hands the host the FAIL format with zero size and no
    ''' pixels.
    ''' </summary>
    Friend Sub PluginIconBitmap(ByRef pFormat As PMPG, ByRef pPixelData() As Byte, ByRef pWidth As Integer, ByRef pHeight As Integer) Implements PowerMILL.IPowerMILLPlugin.PluginIconBitmap
        GetBitmap(My.Resources.resIcon.PRI32_1, pFormat, pPixelData, pWidth, pHeight)
    End Sub

    Friend Sub PreInitialise(ByVal locale As String) Implements PowerMILL.IPowerMILLPlugin.PreInitialise
        '/\------------------ ONLY CHANGE BELOW HERE ----------------------------------------------------------------

        GlobalVariables.oDEBUG = New frmDEBUG()
        ' The debug form is always recreated here, before Initialise runs, so the AddMessage calls
        ' in Initialise have a target; IsDebugFormOpen then decides whether the new form is shown
        ' straight away.
        If GlobalVariables.IsDebugFormOpen Then
            PublicFunctions.DisplayDebugForm()
        End If

        '\/------------------ ONLY CHANGE ABOVE HERE ----------------------------------------------------------------
    End Sub

    Friend Sub ProcessCommand(ByVal Command As String) Implements PowerMILL.IPowerMILLPlugin.ProcessCommand
        ' Host commands go through the same parser that handles the plug-in's own setting and
        ' query commands.
        ProcessPRICommand(Command)
    End Sub

    ''' <summary>
    ''' Stores the token, services and parent window first, because the subscription helpers, the
    ''' Services and Token properties and the automation wrapper all read those shared fields.
    ''' </summary>
    Friend Sub Initialise(ByVal Token As String, ByVal pServices As PowerMILL.PluginServices, ByVal ParentWindow As Integer) Implements PowerMILL.IPowerMILLPlugin.Initialise
        '/\------------------ ONLY CHANGE BELOW HERE ----------------------------------------------------------------

        oToken = Token
        opServices = pServices
        oParentWindow = ParentWindow

        ' Runs before the first subscription is logged, so shared state is ready before any event
        ' work starts.
        GlobalVariables.Initialize()

        ' Turn on event reporting so that we can be told about crash and finish actions
        opServices.SubscribeToEvent(oToken, "EntityCreated")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'EntityCreated'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "EntityDeactivated")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'EntityDeactivated'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "EntityDeleted")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'EntityDeleted'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "EntityRenamed")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'EntityRenamed'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ProjectOpened")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ProjectOpened'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ProjectSaved")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ProjectSaved'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ProjectSavedAs")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ProjectSavedAs'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ProjectClosed")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ProjectClosed'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "SimulatePlay")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'SimulatePlay'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "SimulateActionComplete")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'SimulateActionComplete'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "SimulationStateParameterChanged")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'SimulationStateParameterChanged'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ToolpathCalculationStarted")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ToolpathCalculationStarted'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ToolpathCalculationFinished")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ToolpathCalculationFinished'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ToolbarRaised")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ToolbarRaised'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ToolbarLowered")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ToolbarLowered'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ToolbarMinimised")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ToolbarMinimised'", frmDEBUG.EnumDebugType.IsEvent)
        opServices.SubscribeToEvent(oToken, "ToolbarMaximised")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'ToolbarMaximised'", frmDEBUG.EnumDebugType.IsEvent)

        ' IDs returned by these subscriptions are discarded, so they stay active for the whole
        ' session, unlike the two subscriptions below whose IDs are kept so they can be switched
        ' off and on.
        opServices.SubscribeToEvent(oToken, "MachineToolCollisionTypeChanged")
        GlobalVariables.oDEBUG.AddMessage("SubscribeToEvent: 'MachineToolCollisionTypeChanged'", frmDEBUG.EnumDebugType.IsEvent)

        ' Both helpers start from -1 on first load and record the IDs they receive.
        SubscribeToEntityActivationEvent(True)
        SubscribeToMachineToolMovementEvent(True)

        ' Services and Token return the fields assigned at the top of this method, so this line
        ' must stay after those assignments.
        GlobalVariables.Pmill = New PowerMILLAutomation(Services, PowerMILLPlugIn.Token)

        ' Passes False for the plug-in token, declining DPI scaling from the host for this
        ' plug-in.
        opServices.ScaleWithDPI(PowerMILLPlugIn.Token, False)

        Startup.ApplicationInitializePlugIn() 'Define Settings and Global Variables for the Application (Boxes and Tools Global Lists)

        GlobalVariables.oDEBUG.AddMessage("Plugin Initialise Finished", frmDEBUG.EnumDebugType.IsOther)

        '\/------------------ ONLY CHANGE ABOVE HERE ----------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Turns the raw event text from the host into an event name plus string and numeric parameter
    ''' dictionaries, logs them when the debug form is active, then dispatches by event name.
    ''' </summary>
    Friend Sub ProcessEvent(ByVal EventData As String) Implements PowerMILL.IPowerMILLPlugin.ProcessEvent

        Dim oEventType As String = ""
        Dim oDICStringParam As New Dictionary(Of String, String)
        Dim oDICDoubleParam As New Dictionary(Of String, String)
        Dim oComponent As Integer = -1
        ' HandleEvent fills the event type and both dictionaries through its ByRef arguments;
        ' oEventType stays empty if nothing is parsed, which matches no case below.
        PowerMILLEventUtils.HandleEvent(EventData, oEventType, oDICStringParam, oDICDoubleParam, oComponent)

        ' Logging happens only while the debug form is active, so the work of copying parameters
        ' is skipped otherwise.
        If GlobalVariables.oDEBUG.IsActive Then
            If oEventType = "MachineToolMovement" Then
                ' Movement events are logged with string and numeric parameters merged into one
                ' dictionary, which assumes their keys do not overlap since Add rejects a
                ' duplicate key.
                Dim oDICAllParam As New Dictionary(Of String, String)
                For Each sKey As String In oDICStringParam.Keys
                    oDICAllParam.Add(sKey, oDICStringParam(sKey))
                Next

                For Each sKey As String In oDICDoubleParam.Keys
                    oDICAllParam.Add(sKey, oDICDoubleParam(sKey))
                Next

                GlobalVariables.oDEBUG.AddMessage("ProcessEvent: '" & oEventType & "'", frmDEBUG.EnumDebugType.IsMachineToolMovement, oDICAllParam)
            Else
                ' Other events log one line per string parameter; numeric parameters are not
                ' written for them.
                GlobalVariables.oDEBUG.AddMessage("ProcessEvent: '" & oEventType & "'", frmDEBUG.EnumDebugType.IsEvent)
                For Each sKey As String In oDICStringParam.Keys
                    GlobalVariables.oDEBUG.AddMessage("    -> " & sKey & " = " & oDICStringParam(sKey), frmDEBUG.EnumDebugType.IsEvent)
                Next
            End If
        End If
        ' Each known event name maps to one PowerMILLEventsHandling method; most receive only the
        ' string parameters, only MachineToolMovement also gets the numeric ones, and
        ' SimulatePause gets none.
        Select Case oEventType
            Case "MachineToolMovement"
                PowerMILLEventsHandling.MachineToolMovement(oDICStringParam, oDICDoubleParam)
            Case "MachineToolCollisionTypeChanged"
                PowerMILLEventsHandling.MachineToolCollisionTypeChanged(oDICStringParam)
            Case "EntityRenamed"
                PowerMILLEventsHandling.EntityRenamed(oDICStringParam)
            Case "EntityActivated"
                PowerMILLEventsHandling.EntityActivated(oDICStringParam)
            Case "EntityCreated"
                PowerMILLEventsHandling.EntityCreated(oDICStringParam)
            Case "EntityDeactivated"
                PowerMILLEventsHandling.EntityDeactivated(oDICStringParam)
            Case "EntityDeleted"
                PowerMILLEventsHandling.EntityDeleted(oDICStringParam)
            Case "ProjectOpened"
                PowerMILLEventsHandling.ProjectOpened(oDICStringParam)
            Case "ProjectSaved"
                PowerMILLEventsHandling.ProjectSaved(oDICStringParam)
            Case "ProjectSavedAs"
                PowerMILLEventsHandling.ProjectSavedAs(oDICStringParam)
            Case "ProjectClosed"
                PowerMILLEventsHandling.ProjectClosed(oDICStringParam)
            Case "ProjectClosing"
                PowerMILLEventsHandling.ProjectClosing(oDICStringParam)
            Case "SimulatePlay"
                PowerMILLEventsHandling.SimulatePlay(oDICStringParam)
            Case "SimulatePause"
                PowerMILLEventsHandling.SimulatePause()
            Case "SimulateActionComplete"
                PowerMILLEventsHandling.SimulateActionComplete(oDICStringParam)
            Case "SimulateIssueDetected"
                PowerMILLEventsHandling.SimulateIssueDetected(oDICStringParam)
            Case "ToolpathCalculationStarted"
                PowerMILLEventsHandling.ToolpathCalculationStarted(oDICStringParam)
            Case "ToolpathCalculationFinished"
                PowerMILLEventsHandling.ToolpathCalculationFinished(oDICStringParam)
            Case "ToolbarRaised"
                PowerMILLEventsHandling.ToolbarRaised(oDICStringParam)
            Case "ToolbarLowered"
                PowerMILLEventsHandling.ToolbarLowered(oDICStringParam)
            Case "ToolbarMinimised"
                PowerMILLEventsHandling.ToolbarMinimised(oDICStringParam)
            Case "ToolbarMaximised"
                PowerMILLEventsHandling.ToolbarMaximised(oDICStringParam)
            Case "CurrentParameterChanged"
                PowerMILLEventsHandling.CurrentParameterChanged(oDICStringParam)
            Case "EntityParameterChanged"
                PowerMILLEventsHandling.EntityParameterChanged(oDICStringParam)
            Case "SystemParameterChanged"
                PowerMILLEventsHandling.SystemParameterChanged(oDICStringParam)
            Case "SimulationStateParameterChanged"
                PowerMILLEventsHandling.SimulationStateParameterChanged(oDICStringParam)
            ' Event names without a case fall through here and are ignored.
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Has no body, so nothing from the plug-in is saved with or loaded from the project path.
    ''' </summary>
    Friend Sub SerializeProjectData(ByVal Path As String, ByVal Saving As Boolean) Implements PowerMILL.IPowerMILLPlugin.SerializeProjectData
        '/\------------------ ONLY CHANGE BELOW HERE ----------------------------------------------------------------

        '\/------------------ ONLY CHANGE ABOVE HERE ----------------------------------------------------------------
    End Sub


    Friend Sub Uninitialise() Implements PowerMILL.IPowerMILLPlugin.Uninitialise
        '/\------------------ ONLY CHANGE BELOW HERE ----------------------------------------------------------------

        Startup.ApplicationUnInitialize() 'Close the Plugin

        ' A full collection runs after the application is shut down, so memory held by the closed
        ' plug-in can be reclaimed before the host goes on.
        System.GC.Collect()  'Recover remainaing Memory

        '\/------------------ ONLY CHANGE ABOVE HERE ----------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Reports the plug-in's own version numbers, taken from clsApplication, as distinct from the
    ''' minimum host version reported by MinPowerMILLVersion.
    ''' </summary>
    Friend Sub Version(ByRef pMajor As Integer, ByRef pMinor As Integer, ByRef pIssue As Integer) Implements PowerMILL.IPowerMILLPlugin.Version
        pMajor = clsApplication._ApplicationVersionMajor
        pMinor = clsApplication._ApplicationVersionMinor
        pIssue = clsApplication._ApplicationVersionRevision
    End Sub
#End Region

    ''' <summary>
    ''' Returns Nothing until DisplayOptions has created the wrapper.
    ''' </summary>
    Friend Shared ReadOnly Property PowerMILLWrapper As WindowWrapper
        Get
            Return oPM
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing until Initialise has stored the services object.
    ''' </summary>
    Friend Shared ReadOnly Property Services As PMPS
        Get
            Return opServices
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing until Initialise has stored the token.
    ''' </summary>
    Friend Shared ReadOnly Property Token As String
        Get
            Return oToken
        End Get
    End Property

#Region "IPowerMILLPluginPane"
    ''' <summary>
    ''' Pane indexes follow enumPane order, Library 0, RobotCell 1, Remote 2 and PRIPost 3; each
    ''' case creates the user control, stores it in GlobalVariables and re-parents its window into
    ''' the host pane.
    ''' </summary>
    Friend Sub InitialisePane(ByVal PaneIndex As Integer, ByVal ParentWindow As Integer, ByVal Width As Integer, ByVal Height As Integer) Implements PowerMILL.IPowerMILLPluginPane.InitialisePane
        ' Cleared again after the Select and before PaneResized, so the flag covers only control
        ' creation.
        IsPaneInitialising = True
        Select Case PaneIndex
            Case enumPane.Remote
                GlobalVariables.oRemote = New usrPRIRemote
                ' Remote, RobotCell and PRIPost start disabled, while Library is left enabled.
                GlobalVariables.oRemote.Enabled = False
                ' SetParent makes the host pane window the parent of the control, which is what
                ' places the control inside the docked pane.
                NativeMethods.SetParent(GlobalVariables.oRemote.Handle, New IntPtr(ParentWindow))

            Case enumPane.Library
                GlobalVariables.oLibrary = New usrPRILibrary
                NativeMethods.SetParent(GlobalVariables.oLibrary.Handle, New IntPtr(ParentWindow))

            Case enumPane.RobotCell
                GlobalVariables.oRobotCell = New usrPRIRobotCell
                GlobalVariables.oRobotCell.Enabled = False
                NativeMethods.SetParent(GlobalVariables.oRobotCell.Handle, New IntPtr(ParentWindow))

            Case enumPane.PRIPost
                GlobalVariables.oPRIPost = New usrPRIPost
                GlobalVariables.oPRIPost.Enabled = False
                NativeMethods.SetParent(GlobalVariables.oPRIPost.Handle, New IntPtr(ParentWindow))

        End Select
        IsPaneInitialising = False
        ' Sizes the new control to the pane at once; an index with no case creates nothing and
        ' also matches no case in PaneResized.
        PaneResized(PaneIndex, Width, Height)
    End Sub

    Friend Function MinimumPaneWidth(ByVal PaneIndex As Integer) As Integer Implements PowerMILL.IPowerMILLPluginPane.MinimumPaneWidth
        ' Applies the same minimum width to every pane.
        Return 305
    End Function


    Friend Function NumberOfPanes() As Integer Implements PowerMILL.IPowerMILLPluginPane.NumberOfPanes

        ' Must equal the number of enumPane members (four), since the host asks for panes by index
        ' and each index needs a case in the pane methods.
        Return 4

    End Function

    ''' <summary>
    ''' Returns the preferred height per pane, for example 640 for Remote (index 2); any index
    ''' outside the enum gets 250.
    ''' </summary>
    Friend Function PaneHeight(ByVal PaneIndex As Integer) As Integer Implements PowerMILL.IPowerMILLPluginPane.PaneHeight
        Select Case PaneIndex
            Case enumPane.Remote
                Return 640
            Case enumPane.Library
                Return 500
            Case enumPane.RobotCell
                Return 334
            Case enumPane.PRIPost
                Return 650
            Case Else
                Return 250
        End Select
    End Function

    ''' <summary>
    ''' Expects the control for the index to have been created by InitialisePane; the new size is
    ''' applied before Refresh, and errors from Refresh are swallowed so a resize still takes
    ''' effect.
    ''' </summary>
    Friend Sub PaneResized(ByVal PaneIndex As Integer, ByVal Width As Integer, ByVal Height As Integer) Implements PowerMILL.IPowerMILLPluginPane.PaneResized
        Select Case PaneIndex
            Case enumPane.Remote
                GlobalVariables.oRemote.Width = Width
                GlobalVariables.oRemote.Height = Height
                Try
                    'This code line can return error 73 - Object not activated when this plugin pane is already open and PowerMill is opeing.
                    GlobalVariables.oRemote.Refresh()
                Catch ex As Exception

                End Try

            Case enumPane.Library
                GlobalVariables.oLibrary.Width = Width
                GlobalVariables.oLibrary.Height = Height
                Try
                    'This code line can return error 73 - Object not activated when this plugin pane is already open and PowerMill is opeing.
                    GlobalVariables.oLibrary.Refresh()
                Catch ex As Exception

                End Try

            Case enumPane.RobotCell
                GlobalVariables.oRobotCell.Width = Width
                GlobalVariables.oRobotCell.Height = Height
                Try
                    'This code line can return error 73 - Object not activated when this plugin pane is already open and PowerMill is opeing.
                    GlobalVariables.oRobotCell.Refresh()
                Catch ex As Exception

                End Try

            Case enumPane.PRIPost
                GlobalVariables.oPRIPost.Width = Width
                GlobalVariables.oPRIPost.Height = Height
                Try
                    'This code line can return error 73 - Object not activated when this plugin pane is already open and PowerMill is opeing.
                    GlobalVariables.oPRIPost.Refresh()
                Catch ex As Exception

                End Try

        End Select
    End Sub


    ''' <summary>
    ''' Known panes get translated titles; any other index gets a fixed untranslated text.
    ''' </summary>
    Friend Function PaneTitle(ByVal PaneIndex As Integer) As String Implements PowerMILL.IPowerMILLPluginPane.PaneTitle
        Select Case PaneIndex
            Case enumPane.Remote
                Return Translations.Translate("Robot Control")
            Case enumPane.Library
                Return Translations.Translate("Robot Library")
            Case enumPane.RobotCell
                Return Translations.Translate("Robot Cell")
            Case enumPane.PRIPost
                Return Translations.Translate("Robot Program")
            Case Else
                Return "Pane title not defined !"
        End Select
    End Function

    ''' <summary>
    ''' Each pane gets its own 24-pixel resource icon through GetBitmap; an index with no case
    ''' leaves the ByRef outputs as the host passed them.
    ''' </summary>
    Friend Sub PaneTitleBitmap(ByVal PaneIndex As Integer, ByRef pFormat As PMPG, ByRef pPixelData() As Byte, ByRef pWidth As Integer, ByRef pHeight As Integer) Implements PowerMILL.IPowerMILLPluginPane.PaneTitleBitmap

        Select Case PaneIndex
            Case enumPane.Remote
                GetBitmap(My.Resources.resIcon.TeachPendant24_1, pFormat, pPixelData, pWidth, pHeight)

            Case enumPane.Library
                GetBitmap(My.Resources.resIcon.RobotLibrary24_2, pFormat, pPixelData, pWidth, pHeight)

            Case enumPane.RobotCell
                GetBitmap(My.Resources.resIcon.RobotCell24_2, pFormat, pPixelData, pWidth, pHeight)

            Case enumPane.PRIPost
                GetBitmap(My.Resources.resIcon.RobotProgramNC24_2, pFormat, pPixelData, pWidth, pHeight)

        End Select
    End Sub
#End Region

#Region "IPowerMILLPluginTab"
    ''' <summary>
    ''' Tab index 0 is the Replay tab; the container is created disabled, embedded in the host
    ''' window, and its two replay toolbars are published through GlobalVariables.
    ''' </summary>
    Friend Sub InitialiseTab(ByVal TabIndex As Integer, ByVal ParentWindow As Integer, ByVal Width As Integer, ByVal Height As Integer) Implements PowerMILL.IPowerMILLPluginTab.InitialiseTab

        Select Case TabIndex
            Case enumTab.Replay
                GlobalVariables.oReplayToolBarContainer = New SimulationReplayToolBarContainer
                GlobalVariables.oReplayToolBarContainer.Enabled = False 'Is disabled when no project is open or robots not loaded

                'Prevent the collision tool bar to be opened when the plugin tab is opened
                GlobalVariables.oReplayToolBarContainer.SplitContainer2.Panel2Collapsed = True
                NativeMethods.SetParent(GlobalVariables.oReplayToolBarContainer.Handle, New IntPtr(ParentWindow))

                ' The TP and NC toolbars inside the container are stored separately so other code
                ' can reach them without going through the container.
                GlobalVariables.oReplayToolBarTP = GlobalVariables.oReplayToolBarContainer.PRISimulationReplayToolBarTP
                GlobalVariables.oReplayToolBarNC = GlobalVariables.oReplayToolBarContainer.PRISimulationReplayToolBarNC
                ' Sets the tab height from the TP toolbar's SizeClose value; the helper does
                ' nothing if the services object has not been stored yet.
                AdjustPluginTabHeight(enumTab.Replay, GlobalVariables.oReplayToolBarTP.SizeClose)
                GlobalVariables.oReplayToolBarContainer.Switch()
                GlobalVariables.oReplayToolBarContainer.Switch()

        End Select

        ' Sizes the tab to the host area before the plug-in is marked as initialised.
        TabResized(TabIndex, Width, Height)
        ' Startup.PlugInInitialized runs only once the replay container exists, so an unknown tab
        ' index does not trigger it.
        If GlobalVariables.oReplayToolBarContainer IsNot Nothing Then
            Startup.PlugInInitialized()
        End If
    End Sub

    Friend Function MinimumTabHeight(ByVal TabIndex As Integer) As Integer Implements PowerMILL.IPowerMILLPluginTab.MinimumTabHeight
        ' Applies the same minimum height to every tab.
        Return 90
    End Function


    Friend Function NumberOfTabs() As Integer Implements PowerMILL.IPowerMILLPluginTab.NumberOfTabs
        ' Must equal the number of enumTab members (one), the Replay tab.
        Return 1
    End Function


    ''' <summary>
    ''' Assumes InitialiseTab has created the container; unknown indexes match no case and leave it
    ''' untouched.
    ''' </summary>
    Friend Sub TabResized(ByVal TabIndex As Integer, ByVal Width As Integer, ByVal Height As Integer) Implements PowerMILL.IPowerMILLPluginTab.TabResized
        Select Case TabIndex
            Case enumTab.Replay
                GlobalVariables.oReplayToolBarContainer.Width = Width
                GlobalVariables.oReplayToolBarContainer.Height = Height
                GlobalVariables.oReplayToolBarContainer.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' The Replay tab gets a translated title; any other index gets a fixed untranslated text.
    ''' </summary>
    Friend Function TabTitle(ByVal TabIndex As Integer) As String Implements PowerMILL.IPowerMILLPluginTab.TabTitle
        Select Case TabIndex
            Case enumTab.Replay
                Return Translations.Translate("Replay and Analysis")
            Case Else
                Return "Tab title not defined !"
        End Select
    End Function


    ''' <summary>
    ''' Only the Replay tab has an icon; other indexes leave the ByRef outputs as passed.
    ''' </summary>
    Friend Sub TabTitleBitmap(ByVal TabIndex As Integer, ByRef pFormat As PMPG, ByRef pPixelData() As Byte, ByRef pWidth As Integer, ByRef pHeight As Integer) Implements PowerMILL.IPowerMILLPluginTab.TabTitleBitmap
        Select Case TabIndex
            Case enumTab.Replay  ' Add case statements for other plugin tabs
                GetBitmap(My.Resources.resIcon.PRI24_1, pFormat, pPixelData, pWidth, pHeight)
        End Select

    End Sub

#End Region

#Region "IPowerMILLPluginSpaceball"
    ''' <summary>
    ''' Button events are never handled by the plug-in, so both button methods always return False.
    ''' </summary>
    Public Function SpaceballButtonDown(Button As Integer) As Boolean Implements PowerMILL.IPowerMILLPluginSpaceball.SpaceballButtonDown
        Return False
    End Function
    Public Function SpaceballButtonUp(Button As Integer) As Boolean Implements PowerMILL.IPowerMILLPluginSpaceball.SpaceballButtonUp
        Return False
    End Function

    ''' <summary>
    ''' The returned flag reports whether the motion was forwarded to the plug-in's handler.
    ''' </summary>
    Public Function SpaceballMotion(ByVal X As Integer, ByVal Y As Integer, ByVal Z As Integer, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer) As Boolean Implements PowerMILL.IPowerMILLPluginSpaceball.SpaceballMotion
        Dim bSpaceBallMotionReturn As Boolean
        ' Motion is forwarded only when spaceball use is enabled in the configuration and the
        ' teach pendant is open; otherwise the result stays False.
        If GlobalVariables.oAppConfig.SpaceBallEnabled AndAlso PowerMillRobot.IsTeachPendantOpen Then
            PowerMILLEventsHandling.SpaceBall.SpaceballMotionExecute(X, Y, Z, RX, RY, RZ)
            bSpaceBallMotionReturn = True
        End If
        Return bSpaceBallMotionReturn
    End Function
#End Region

#Region "PowerMILLPlugIn Helper functions"
    Friend Shared Sub AdjustPluginPaneHeight(Pane As enumPane, Height As Integer)
        ' The enum value is passed as the pane index, so it must match the order the host uses;
        ' unlike the tab helper there is no check that Initialise has run.
        opServices.AdjustPaneHeight(oToken, Pane, Height)
    End Sub
    Friend Shared Sub AdjustPluginTabHeight(Tab As enumTab, Height As Integer)
        ' Calls made before Initialise has stored the services object are silently ignored.
        If opServices IsNot Nothing Then
            opServices.AdjustTabHeight(oToken, Tab, Height)
        End If
    End Sub

    ''' <summary>
    ''' ## PowerMILL requires graphics for the plug-ins pane and toolbar in bitmap form.
    ''' 
    ''' Convert the PNG to byte data PixelData (in PMPG format) containing the bitmap image information.
    ''' </summary>
    Friend Shared Sub GetBitmap(PngImage As System.Drawing.Image, ByRef pFormat As PMPG, ByRef pixels() As Byte, ByRef width As Integer, ByRef height As Integer)
        ' Outputs are set to the failure state first, so every early exit leaves the FAIL format,
        ' zero size and no pixel buffer.
        pFormat = PMPG.PMILL_BITMAP_FORMAT_FAIL
        pixels = Nothing
        width = 0
        height = 0

        Try

            ' The image is encoded to PNG in memory and decoded again by a WPF BitmapImage, whose
            ' Format then tells which pixel layout the host should be given.
            Dim biOut As New BitmapImage
            biOut.BeginInit()

            Dim sName As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
            Dim ms As New MemoryStream()
            ' Encoding to PNG keeps any alpha channel, so a transparent icon can decode as Bgra32.
            PngImage.Save(ms, ImageFormat.Png)
            biOut.StreamSource = ms
            biOut.EndInit()

            Dim myPixelFormat As Media.PixelFormat = biOut.Format
            ' Only three WPF formats have a host equivalent: Bgr24, Bgra32 and Rgb24.
            If myPixelFormat = PixelFormats.Bgr24 Then
                pFormat = PMPG.PMILL_BITMAP_FORMAT_BGR24

            ElseIf myPixelFormat = PixelFormats.Bgra32 Then
                pFormat = PMPG.PMILL_BITMAP_FORMAT_BGRA32

            ElseIf myPixelFormat = PixelFormats.Rgb24 Then
                pFormat = PMPG.PMILL_BITMAP_FORMAT_RGB24

            Else
                ' Any other decoded format, such as an indexed palette, returns with the FAIL
                ' defaults set above.
                Exit Sub
            End If

            Dim BitsPerPixel As Integer = myPixelFormat.BitsPerPixel
            ' Rows are packed with no padding; a 24 by 24 Bgra32 icon gives 4 bytes per pixel and
            ' a stride of 96.
            Dim stride As Integer = biOut.PixelWidth * (BitsPerPixel \ 8)

            ' The three accepted formats give 24 or 32 bits per pixel, so this Select always
            ' matches for them.
            Select Case BitsPerPixel
                Case 24, 32
                    width = biOut.PixelWidth
                    height = biOut.PixelHeight
                    ' Sized for the whole image, 24 x 24 x 4 = 2304 bytes for the example above,
                    ' with indexes 0 to 2303.
                    ReDim pixels(width * height * (BitsPerPixel \ 8) - 1)
                    ' Copies every row into the buffer using the packed stride computed above.
                    biOut.CopyPixels(pixels, stride, 0)
            End Select
        Catch ex As Exception
            ' The format may already have been set before the failure, so all outputs are reset to
            ' the failure state together.
            pFormat = PMPG.PMILL_BITMAP_FORMAT_FAIL
            width = 0
            height = 0
            pixels = Nothing
        End Try
    End Sub
#End Region

End Class
