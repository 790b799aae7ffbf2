' Wraps a PowerMill plugin-services connection so the rest of the plugin can send macro commands,
' read parameter values and query or edit project entities as plain text. Most methods build a
' PowerMill expression or command from enum member names and arguments, then send it through
' Execute, which picks DoCommand, InsertCommand or QueueCommand from CommandExecutionType, or
' through GetParameterValueTerse, which returns the raw reply. Several of them also log to the
' debug form when it is open. The services object and token from the two-argument constructor are
' shared by every call. DialogMessageOFF and DialogErrorOFF save the prior dialog state in fields
' that DialogMessageAndErrorRestore later puts back, so those calls must come first.
Imports System.Collections.Generic
Imports System.Windows.Forms

Friend Class PowerMILLAutomation

#Region " ENUMS "

    ''' <summary>
    ''' Selects which PluginServices call Execute uses: DoCommand, InsertCommand or the default
    ''' QueueCommand. ExecuteEx treats InsertCommand specially and returns no reply for it.
    ''' </summary>
    Public Enum ExecutionType
        QueueCommand
        DoCommand
        InsertCommand
    End Enum

    ''' <summary>
    ''' Member names are sent to PowerMill through ToString inside entity expressions, collection
    ''' choices and new_entity_name, so renaming a member changes the commands sent. Some paths
    ''' lower-case the name and others do not.
    ''' </summary>
    Public Enum enumEntityType As Integer
        MachineTool
        NcProgram
        Toolpath
        Tool
        Boundary
        Pattern
        FeatureSet
        Workplane
        Level
        Model
        StockModel
        Group
    End Enum

    Public Enum enumLicenceStatus As Integer
        ' PowerMill license is not what is required 
        ' to execute the requested commands
        NotValid = -1
        ' PowerMill is operating in
        ' evaluation (i.e. not activated)
        ' state. At this time is not
        ' possible obtain the code unlocking
        Evaluation = 0
        ' PowerMill is operating with
        ' full license
        Full = 1
        ' PowerMill is operating with
        ' all modules enabled for teaching
        Academic = 2
        ' PowerMill is operating with
        ' all modules enabled but files
        ' cannot be managed... (i.e. commands
        ' can only be previewed using the
        ' functions PluginsTranslate and
        ' PluginsTest)
        Demonstration = 3
    End Enum

    ''' <summary>
    ''' Each member name is passed verbatim as the request key to RequestInformation.
    ''' </summary>
    Public Enum enumRequestInformation
        Units
        ErrorsDisplayed
        MessagesDisplayed
        EditingMode
        Folders
        ShadingMinToolRadius
        ShadingUndercutDraftAngle
        Codebase
        SupportsTranslation
        SupportsTabs
        SupportsEventCaching
        CollisionDetectionOn
        PluginInformation
    End Enum

    ''' <summary>
    ''' Units returns Imperial only when PowerMill reports "IMPERIAL", and Metric for any other
    ''' reply.
    ''' </summary>
    Public Enum enumUnit As Integer
        Metric = 0
        Imperial = 1
    End Enum

    ''' <summary>
    ''' Member names are placed directly into TOOLBAR commands by DisplayToolbar.
    ''' </summary>
    Public Enum enumToolbar
        Main
        Viewing
        ViewMill
        Command
        Info
        Pattern
        Toolpath
        Boundary
        Status
        Tool
        Web
        Simulation
        MachineTool
    End Enum

#End Region

    ''' <summary>
    ''' Set only by the two-argument constructor. Every command, query and progress call goes
    ''' through it together with oToken.
    ''' </summary>
    Dim oPServices As PowerMill.PluginServices
    Dim oToken As String
    ''' <summary>
    ''' Dialog states saved by DialogMessageOFF and DialogErrorOFF and read back by
    ''' DialogMessageAndErrorRestore. They start as True, so a restore without a prior save turns
    ''' the dialogs on if they are currently off.
    ''' </summary>
    Private DialogMessageState As Boolean = True
    Private DialogErrorState As Boolean = True
    ''' <summary>
    ''' Late-bound COM object filled by Connect. It is shared across all instances, and each
    ''' parameterless construction overwrites it.
    ''' </summary>
    Public Shared PM

    ''' <summary>
    ''' QueueCommand is the default, so commands are queued unless a caller switches the mode.
    ''' </summary>
    Private oCommandExecutionType As ExecutionType = ExecutionType.QueueCommand

    ''' <summary>
    ''' The usual constructor. It stores the services object and token that every later API call
    ''' passes back to PowerMill.
    ''' </summary>
    Public Sub New(ByVal PluginServices As PowerMill.PluginServices, ByVal Token As String)
        oPServices = PluginServices
        oToken = Token
    End Sub

    ''' <summary>
    ''' Only attaches PM to a running PowerMill through COM. On this path oPServices and oToken stay
    ''' unset. It throws when neither ProgID can be reached.
    ''' </summary>
    Public Sub New()
        If Not Connect() Then Throw New Exception("PowerMILLAutomation -> Impossible to connect to PowerMill using OLE method!")
    End Sub

    Public ReadOnly Property Instance() As PowerMill.PluginServices
        Get
            Return oPServices
        End Get
    End Property

    Public Property CommandExecutionType() As ExecutionType
        Get
            Return oCommandExecutionType
        End Get
        Set(ByVal Value As ExecutionType)
            oCommandExecutionType = Value
        End Set
    End Property

    ''' <summary>
    ''' A one-argument call binds to this overload rather than the one with the optional Force
    ''' parameter. Commands are dropped silently while IsPluginloading is true.
    ''' </summary>
    Public Sub Execute(ByVal Command As String)
        If IsPluginloading Then Exit Sub

        If IsDebugFormOpen Then
            oDEBUG.AddMessage(Command & "    [" & CommandExecutionType.ToString() & "]", frmDEBUG.EnumDebugType.IsCommand, Nothing)
        End If

        If CommandExecutionType = ExecutionType.DoCommand Then
            oPServices.DoCommand(oToken, Command)
        ElseIf CommandExecutionType = ExecutionType.InsertCommand Then
            oPServices.InsertCommand(oToken, Command)
        Else
            oPServices.QueueCommand(oToken, Command)
        End If
    End Sub

    ''' <summary>
    ''' With Force set to True the IsPluginloading check is skipped, so the command is sent even
    ''' during plugin loading. Otherwise it behaves the same as the one-argument overload.
    ''' </summary>
    Public Sub Execute(ByVal Command As String, Optional ByVal Force As Boolean = False)
        If Force = True Then
            If IsDebugFormOpen Then
                oDEBUG.AddMessage(Command & "    [" & CommandExecutionType.ToString() & "]", frmDEBUG.EnumDebugType.IsCommand, Nothing)
            End If

            If CommandExecutionType = ExecutionType.DoCommand Then
                oPServices.DoCommand(oToken, Command)
            ElseIf CommandExecutionType = ExecutionType.InsertCommand Then
                oPServices.InsertCommand(oToken, Command)
            Else
                oPServices.QueueCommand(oToken, Command)
            End If
        Else
            If IsPluginloading Then Exit Sub

            If IsDebugFormOpen Then
                oDEBUG.AddMessage(Command & "    [" & CommandExecutionType.ToString() & "]", frmDEBUG.EnumDebugType.IsCommand, Nothing)
            End If

            If CommandExecutionType = ExecutionType.DoCommand Then
                oPServices.DoCommand(oToken, Command)
            ElseIf CommandExecutionType = ExecutionType.InsertCommand Then
                oPServices.InsertCommand(oToken, Command)
            Else
                oPServices.QueueCommand(oToken, Command)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs a command and returns the text PowerMill echoes back. By default echo is turned off
    ''' first through DisableEchoCommand, and that command itself goes through Execute in the
    ''' current mode.
    ''' </summary>
    Public Function ExecuteEx(ByVal Command As String, Optional ByVal EchoOff As Boolean = True) As String
        If EchoOff Then DisableEchoCommand()

        ' In InsertCommand mode no reply can be captured, so the command is only inserted and an
        ' empty string is returned.
        If CommandExecutionType = ExecutionType.InsertCommand Then
            Execute(Command)
            Return ""
        Else

            If IsDebugFormOpen Then
                oDEBUG.AddMessage(Command & "    [DoCommandEx]", frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
            End If

            ' DoCommandEx fills this object with the command output. ToString turns the reply into
            ' the returned string.
            Dim ReturnString As Object = New Object()
            oPServices.DoCommandEx(oToken, Command, ReturnString)
            Return ReturnString.ToString
        End If
    End Function

    Public Sub Break()
        ' Clears the simulation-playing flag before asking PowerMill to break, so the player loop
        ' stops along with the running command.
        PowerMillRobot.SimulationPlayer.IsSimulationPlaying = False
        oPServices.Break()
    End Sub

    ''' <summary>
    ''' GetObject with an empty path attaches to an already running instance and throws if there is
    ''' none. The second ProgID is tried only after the first fails, and False is returned only when
    ''' both fail.
    ''' </summary>
    Private Function Connect() As Boolean
        PM = Nothing

        Try
            PM = GetObject(, "PowerMill.Application")
            Return True
        Catch ex As Exception
            Try
                PM = GetObject(, "PMILL.Document")
                Return True
            Catch exx As Exception
                Return False
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Opens the PowerMill progress bar, which has a break option. Pair it with ProgressEnd, using
    ''' ProgressUpdate in between.
    ''' </summary>
    Public Sub ProgressStart(ByVal Message As String)
        If IsDebugFormOpen Then
            oDEBUG.AddMessage("oPServices.StartProgressBreak: " & Message, frmDEBUG.EnumDebugType.IsOther, Nothing)
        End If

        oPServices.StartProgressBreak(oToken, Message)
    End Sub

    Public Sub ProgressEnd()
        If IsDebugFormOpen Then
            oDEBUG.AddMessage("oPServices.EndProgressBreak", frmDEBUG.EnumDebugType.IsOther, Nothing)
        End If

        oPServices.EndProgressBreak(oToken)
    End Sub

    ''' <summary>
    ''' Sends the percentage as given, without logging and without range checks.
    ''' </summary>
    Public Sub ProgressUpdate(ByVal Percentage As Integer)
        oPServices.UpdateProgressBreak(oToken, Percentage)
    End Sub

    ''' <summary>
    ''' Passes Status and NumberOfDays by reference, so the caller's variables receive the licence
    ''' state and day count that PluginServices writes.
    ''' </summary>
    Public Sub CheckPAF(ByVal ProductName As String, ByRef Status As enumLicenceStatus, ByRef NumberOfDays As Integer)
        oPServices.CheckPAF(ProductName, Status, NumberOfDays)
    End Sub

    ''' <summary>
    ''' Turns off command echo, macro debug tracing and command tracing, so DoCommandEx replies hold
    ''' only the command output.
    ''' </summary>
    Public Sub DisableEchoCommand()
        Execute("ECHO OFF DCPDEBUG UNTRACE COMMAND ACCEPT")
    End Sub

    ' Insieme delle entità di PowerMILL
    Public Function GetListOf(ByVal pmEntity As enumEntityType) As List(Of String)
        ' Collects the Name of each item in the matching project collection, in collection order.
        ' Group always throws, and a value outside the enum gives an empty list.
        Dim ListOf As New List(Of String)

        Select Case pmEntity
            Case enumEntityType.MachineTool
                For Each Machine As PowerMill.MachineTool In oPServices.Project.MachineTools
                    ListOf.Add(Machine.Name)
                Next
            Case enumEntityType.NcProgram
                For Each NcProgram As PowerMill.NCProgram In oPServices.Project.NCPrograms
                    ListOf.Add(NcProgram.Name)
                Next
            Case enumEntityType.Toolpath
                For Each Toolpath As PowerMill.Toolpath In oPServices.Project.Toolpaths
                    ListOf.Add(Toolpath.Name)
                Next
            Case enumEntityType.Tool
                For Each Tool As PowerMill.Tool In oPServices.Project.Tools
                    ListOf.Add(Tool.Name)
                Next
            Case enumEntityType.Boundary
                For Each Boundary As PowerMill.Boundary In oPServices.Project.Boundaries
                    ListOf.Add(Boundary.Name)
                Next
            Case enumEntityType.Pattern
                For Each Pattern As PowerMill.Pattern In oPServices.Project.Patterns
                    ListOf.Add(Pattern.Name)
                Next
            Case enumEntityType.FeatureSet
                For Each FeatureSet As PowerMill.FeatureSet In oPServices.Project.FeatureSets
                    ListOf.Add(FeatureSet.Name)
                Next
            Case enumEntityType.Workplane
                For Each Workplane As PowerMill.Workplane In oPServices.Project.Workplanes
                    ListOf.Add(Workplane.Name)
                Next
            Case enumEntityType.Level
                For Each Level As PowerMill.Level In oPServices.Project.Levels
                    ListOf.Add(Level.Name)
                Next
            Case enumEntityType.Model
                For Each Model As PowerMill.Model In oPServices.Project.Models
                    ListOf.Add(Model.Name)
                Next
            Case enumEntityType.StockModel
                For Each StockModel As PowerMill.StockModel In oPServices.Project.StockModels
                    ListOf.Add(StockModel.Name)
                Next
            Case enumEntityType.Group
                Throw New Exception("API_GetListOf -> Groups are not available through API")
        End Select

        Return ListOf
    End Function

    Public Function GetToolGaugeLength(ByVal ToolName As String) As Double
        Return GetToolGaugeLengthByParameter(ToolName)
    End Function

    ''' <summary>
    ''' Makes the named tool active and then reads the active tool's gauge length, so the active
    ''' tool stays changed afterward. A comma in the reply becomes a dot before parsing, for example
    ''' "120,5" becomes "120.5".
    ''' </summary>
    Private Function GetToolGaugeLengthByParameter(ByVal ToolName As String) As Double
        Pmill.Execute("Activate tool '" & ToolName & "'")

        Return Convert.ToDouble(Pmill.GetParameterValueTerse("gauge_length(Tool)").Replace(",", "."), _nfi)

    End Function

    ' Restituisce il numero ufficiale dell'utensile selezionato
    Public Function GetToolNumber(ByVal ToolName As String) As Double
        ' The number is read only when Number.UserDefined is 1. Otherwise -1 is returned. CInt
        ' throws if the reply is not numeric.
        If CInt(Pmill.GetEntityParameterValueTerse(enumEntityType.Tool, ToolName, "Number.UserDefined")) = 1 Then
            Return Convert.ToDouble(Pmill.GetEntityParameterValueTerse(enumEntityType.Tool, ToolName, "Number.Value").Replace(",", "."), _nfi)
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Returns the first name in List2 that is absent from List1. For example, with List1 {"A","B"}
    ''' and List2 {"A","C"} the result is "C". If every name is present, the last name in List2 is
    ''' returned, and an empty List2 gives "".
    ''' </summary>
    Public Function GetNewEntityName(ByVal List1 As List(Of String), ByVal List2 As List(Of String)) As String
        Dim NewName As String = ""

        For i As Integer = 0 To List2.Count - 1
            NewName = List2.Item(i).ToString
            Dim IsPresent As Boolean = False

            For j As Integer = 0 To List1.Count - 1
                If List2.Item(i).ToString = List1.Item(j).ToString Then
                    IsPresent = True
                End If
            Next

            If IsPresent = False Then
                Return List2.Item(i).ToString
            End If
        Next

        Return NewName
    End Function

    ' Restituisce un nome valido ma anche nuovo (non ancora utilizzato)
    Public Function GetNewEntityName(ByVal pmEntity As enumEntityType) As String
        ' PowerMill's new_entity_name function gives an unused name for the entity type written as
        ' the enum member name.
        Return GetParameterValueTerse("new_entity_name('" & pmEntity.ToString & "')")
    End Function

    Public Function GetActiveEntityOf(ByVal pmEntity As enumEntityType) As String
        ' The empty name addresses the entity selected by the empty-name form. The reply string is
        ' converted implicitly to Boolean, so "1" gives True and "0" gives False.
        If GetParameterValueTerse("entity_exists(entity('" & pmEntity.ToString & "',''))") Then
            Return GetEntityParameterValueTerse(pmEntity, "", "Name")
        End If

        ' Nothing, not an empty string, signals that there is no such entity.
        Return Nothing
    End Function

    ' Ricerca un nome valido in quanto mai utilizzato
    Public Function GetValidEntityName(ByVal pmEntity As enumEntityType, Optional ByVal EntityName As String = "1") As String
        ' Blank or whitespace input falls back to "1". "_1" is then appended until the name is
        ' free. For example, if "1" and "1_1" both exist, the result is "1_1_1".
        If EntityName.Trim = "" Then EntityName = "1"

        Do While EntityExists(pmEntity, EntityName)
            EntityName &= "_1"
        Loop

        Return EntityName
    End Function

    ''' <summary>
    ''' With the defaults only message dialogs are turned off. Error dialogs are turned off only
    ''' when ErrorOff is True.
    ''' </summary>
    Public Sub DialogsAndMessagesOFF(Optional ByVal DialogsOff As Boolean = True, Optional ByVal ErrorOff As Boolean = False)
        If DialogsOff Then Execute("DIALOGS MESSAGE OFF")
        If ErrorOff Then Execute("DIALOGS ERROR OFF")
    End Sub

    Public Sub DialogsAndMessagesON(Optional ByVal DialogsOn As Boolean = True, Optional ByVal ErrorOn As Boolean = False)
        If DialogsOn Then Execute("DIALOGS MESSAGE ON")
        If ErrorOn Then Execute("DIALOGS ERROR ON")
    End Sub

    ''' <summary>
    ''' Unlike the ON and OFF helpers, always sends both commands, so both states are set
    ''' explicitly.
    ''' </summary>
    Public Sub DialogMessageAndError(ByVal MessageState As Boolean, ByVal ErrorState As Boolean)
        If MessageState Then
            Execute("DIALOGS MESSAGE ON")
        Else
            Execute("DIALOGS MESSAGE OFF")
        End If

        If ErrorState Then
            Execute("DIALOGS ERROR ON")
        Else
            Execute("DIALOGS ERROR OFF")
        End If

    End Sub

    Public Sub DialogMessageOFF()
        ' Saves the current message-dialog state, converted from the reply string, before changing
        ' it. The command is sent only if the dialogs were on.
        DialogMessageState = Pmill.GetParameterValueTerse("powermill.Status.Dialog.Message")

        If DialogMessageState = True Then
            Execute("DIALOGS MESSAGE OFF")
        End If
    End Sub

    Public Sub DialogErrorOFF()
        ' Same as DialogMessageOFF, but for error dialogs and DialogErrorState.
        DialogErrorState = Pmill.GetParameterValueTerse("powermill.Status.Dialog.Error")

        If DialogErrorState = True Then
            Execute("DIALOGS ERROR OFF")
        End If
    End Sub

    ''' <summary>
    ''' Compares the saved states with PowerMill's current ones and sends a command only for a state
    ''' that differs, so an unchanged state produces no command.
    ''' </summary>
    Public Sub DialogMessageAndErrorRestore()
        Dim oMessageState As Boolean = Pmill.GetParameterValueTerse("powermill.Status.Dialog.Message")
        Dim oErrorState As Boolean = Pmill.GetParameterValueTerse("powermill.Status.Dialog.Error")

        If DialogMessageState <> oMessageState Then
            If DialogMessageState Then
                Execute("DIALOGS MESSAGE ON")
            Else
                Execute("DIALOGS MESSAGE OFF")
            End If
        End If

        If DialogErrorState <> oErrorState Then
            If DialogErrorState Then
                Execute("DIALOGS ERROR ON")
            Else
                Execute("DIALOGS ERROR OFF")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The plain and Terse readers differ only in the PluginServices call they make. Both return
    ''' the raw reply and log it when the debug form is open.
    ''' </summary>
    Public Function GetParameterValue(ByVal Parameter As String) As String
        Dim ReturnString As String = oPServices.GetParameterValue(oToken, Parameter)

        If IsDebugFormOpen Then
            oDEBUG.AddMessage("API_GetParameterValue(" & Parameter & "): " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
        End If

        Return ReturnString
    End Function

    Public Function GetParameterValueTerse(ByVal Parameter As String) As String
        Dim ReturnString As String = oPServices.GetParameterValueTerse(oToken, Parameter)

        If IsDebugFormOpen Then
            oDEBUG.AddMessage("API_GetParameterValueTerse(" & Parameter & "): " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
        End If

        Return ReturnString
    End Function

    Public Function GetEntityParameterValueTerse(ByVal EntityType As enumEntityType, ByVal EntityName As String, ByVal Parameter As String) As String

        ' Builds an expression such as entity('tool';'D10').Number.Value from the lower-cased enum
        ' name. The debug log shows only Parameter, not the whole expression.
        Dim Entity As String = EntityType.ToString.ToLower
        Dim EntityParameter As String = "entity('" & Entity & "';'" & EntityName & "')." & Parameter
        Dim ReturnString As String = oPServices.GetParameterValueTerse(oToken, EntityParameter)

        If IsDebugFormOpen Then
            oDEBUG.AddMessage("API_GetParameterValueTerse(" & Parameter & "): " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
        End If

        Return ReturnString
    End Function

    Public Function GetMachineAxisParameter(ByVal AxisAddress As String, ByVal Parameter As String) As String

        ' The axis address is quoted inside machine_axis(...), so the parameter is read from that
        ' axis of the machine tool.
        Dim EntityParameter As String = "machine_axis('" & AxisAddress & "')." & Parameter
        Dim ReturnString As String = oPServices.GetParameterValueTerse(oToken, EntityParameter)

        If IsDebugFormOpen Then
            oDEBUG.AddMessage("GetMachineAxisParameter(" & Parameter & "): " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
        End If

        Return ReturnString
    End Function

    Public Function GetMachineAxisParentParameter(ByVal AxisAddress As String, ByVal Parameter As String) As String

        ' Same as GetMachineAxisParameter, but reads the parameter from the axis's parent in the
        ' kinematic tree.
        Dim EntityParameter As String = "parent(machine_axis('" & AxisAddress & "'))." & Parameter
        Dim ReturnString As String = oPServices.GetParameterValueTerse(oToken, EntityParameter)

        If IsDebugFormOpen Then
            oDEBUG.AddMessage("GetMachineAxisParameter(" & Parameter & "): " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
        End If

        Return ReturnString
    End Function

    Public Function Evaluate(ByVal Expression As String) As String
        ' Blank input is returned unchanged, including its whitespace, with no call to PowerMill.
        If Expression.Trim = "" Then Return Expression

        Return GetParameterValueTerse("evaluate('" & Expression & "')")
    End Function

    Public Function RequestInformation(ByVal Info As enumRequestInformation) As String
        Dim ReturnString As String = oPServices.RequestInformation(Info.ToString())

        If IsDebugFormOpen Then
            oDEBUG.AddMessage("API_RequestInformation(" & Info.ToString() & "): " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
        End If

        Return ReturnString
    End Function

    ' EDIT PAR LoadToolpathSettings
    Public Sub EditParameter(ByVal Parameter As String, ByVal Value As String)
        Execute("EDIT PAR '" & Parameter & "' '" & Value & "'")
    End Sub

    Public Sub EditParameter(ByVal Parameter As String, ByVal Value As Double)
        ' The value is written unquoted with invariant culture, so it keeps a dot decimal, for
        ' example 2.5 gives EDIT PAR 'Tolerance' 2.5.
        Execute("EDIT PAR '" & Parameter & "' " & Value.ToString(GlobalVariables._InvariantCulture))
    End Sub

    ' EDIT PAR LoadToolpathSettings
    Public Sub EditParameter(ByVal EntityType As enumEntityType, ByVal Parameter As String, ByVal Value As String)
        ' The empty entity name is passed on to the four-argument form, which writes
        ' entity('tool','') into the command.
        EditParameter(EntityType, "", Parameter, Value)
    End Sub

    Public Sub EditParameter(ByVal EntityType As enumEntityType, ByVal Parameter As String, ByVal Value As Double)
        EditParameter(EntityType, "", Parameter, Value)
    End Sub

    Public Sub EditParameter(ByVal EntityType As enumEntityType, ByVal EntityName As String, ByVal Parameter As String, ByVal Value As Double)
        ' Formats with the current culture and then turns any comma into a dot, so 0,25 becomes
        ' 0.25 before the string overload quotes it.
        Dim ValString As String = Value.ToString.Replace(",", ".")
        EditParameter(EntityType, EntityName, Parameter, ValString)
    End Sub

    Public Sub EditParameter(ByVal EntityType As enumEntityType, ByVal EntityName As String, ByVal Parameter As String, ByVal Value As String)
        ' Wraps the entity expression in double quotes and the value in single quotes. This form
        ' uses a comma between type and name, while the reader uses a semicolon.
        Execute("EDIT PAR  """ & "entity('" & EntityType.ToString.ToLower & "','" & EntityName & "')." & Parameter & """ '" & Value & "'")
    End Sub

    Public Sub EditMachineAxisParameter(ByVal AxisAddress As String, ByVal Parameter As String, ByVal Value As String)
        Execute("EDIT PAR """ & "machine_axis('" & AxisAddress & "')." & Parameter & """ '" & Value & "'")
    End Sub

    Public Sub EditMachineAxisParentParameter(ByVal AxisAddress As String, ByVal Parameter As String, ByVal Value As String)
        Execute("EDIT PAR ""parent(machine_axis('" & AxisAddress & "'))." & Parameter & """ '" & Value & "'")
    End Sub

    Public Sub EditMachineAxisParameter(ByVal AxisAddress As String, ByVal Parameter As String, ByVal Value As Double)
        ' The Double overloads of both axis editors format with invariant culture and then defer
        ' to the string forms.
        EditMachineAxisParameter(AxisAddress, Parameter, Value.ToString(GlobalVariables._InvariantCulture))
    End Sub

    Public Sub EditMachineAxisParentParameter(ByVal AxisAddress As String, ByVal Parameter As String, ByVal Value As Double)
        EditMachineAxisParentParameter(AxisAddress, Parameter, Value.ToString(GlobalVariables._InvariantCulture))
    End Sub

    ''' <summary>
    ''' Returns the text between the first ")" and the first "[". For example, "(a) 10 [mm]" gives
    ''' ")" at 2 and "[" at 7, so Substring(3, 4) trimmed is "10". Without "[" everything after ")"
    ''' is returned. When both indices are 0 the input comes back unchanged.
    ''' </summary>
    Private Function GetValueFromPrintString(ByVal StringReturn As String) As String
        Dim Index1 As Integer = StringReturn.IndexOf(")")
        Dim Index2 As Integer = StringReturn.IndexOf("[")

        If Index1 = 0 AndAlso Index2 = 0 Then
            Return StringReturn
        ElseIf Index2 = 0 OrElse Index2 = -1 Then
            Return StringReturn.Substring(Index1 + 1).Trim
        Else
            Return StringReturn.Substring(Index1 + 1, Index2 - Index1 - 1).Trim
        End If
    End Function

    ''' <summary>
    ''' True raises the toolbar and False lowers it, using the enum member name as the toolbar
    ''' keyword.
    ''' </summary>
    Public Sub DisplayToolbar(ByVal TheToolBar As enumToolbar, Optional ByVal Show As Boolean = True)
        Select Case Show
            Case True
                Execute("TOOLBAR " & TheToolBar.ToString & " RAISE")
            Case False
                Execute("TOOLBAR " & TheToolBar.ToString & " LOWER")
        End Select
    End Sub

    Public Function Version() As Double
        Try
            ' Removes the product prefix, dots and commas, so the dotted parts run together into
            ' one number, for example "4.5" becomes 45. Any conversion failure returns -1.
            Dim ReturnDouble As Double = Convert.ToDouble(GetParameterValueTerse("version").ToUpper.Replace("POWERMILL", "").Replace(".", "").Replace(",", "").Trim, _nfi)

            If IsDebugFormOpen Then
                oDEBUG.AddMessage("Version: " & ReturnDouble.ToString(), frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
            End If

            Return ReturnDouble
        Catch
            If IsDebugFormOpen Then
                oDEBUG.AddMessage("ERROR Version: -1 (" & GetParameterValueTerse("version").ToUpper.Replace("POWERMILL", "").Replace(".", "").Replace(",", "").Trim & ")", frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
            End If

            Return -1
        End Try
    End Function

    Public Function VersionStr() As String
        Try
            ' Keeps the dotted text and removes only the prefix and surrounding spaces. On failure
            ' the string "-1" is returned.
            Dim ReturnString As String = GetParameterValueTerse("version").ToUpper.Replace("POWERMILL", "").Trim

            If IsDebugFormOpen Then
                oDEBUG.AddMessage("Version: " & ReturnString, frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
            End If

            Return ReturnString
        Catch
            If IsDebugFormOpen Then
                oDEBUG.AddMessage("ERROR Version: -1 (" & GetParameterValueTerse("version").ToUpper.Replace("POWERMILL", "").Replace(".", "").Replace(",", "").Trim & ")", frmDEBUG.EnumDebugType.IsCommandEx, Nothing)
            End If

            Return "-1"
        End Try
    End Function

    Public Function Codebase() As Integer
        Try
            ' The reply converts implicitly to Integer. Non-numeric text raises an exception,
            ' which is turned into -1.
            Return GetParameterValueTerse("codebase")
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function Codebase7() As Integer
        Try
            Dim ReturnInteger As Integer = GetParameterValueTerse("codebase")

            ' Pads a five-digit codebase to seven digits so both lengths compare on one scale, for
            ' example 12345 becomes 1234500.
            If ReturnInteger.ToString.Length = 5 Then
                ReturnInteger *= 100
            End If

            Return ReturnInteger
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function GetPowerMILLProjectPath() As String
        ' Trims the path and turns forward slashes into backslashes. GetPowerMILLProjectName
        ' returns its reply untrimmed.
        Return GetParameterValueTerse("project_pathname(0)").Trim.Replace("/", "\")
    End Function

    Public Function GetPowerMILLProjectName() As String
        Return GetParameterValueTerse("project_pathname(1)")
    End Function

    Public Function IsToolpathCalculated(ByVal ToolpathName As String) As Boolean
        ' se non esiste il computed non esiste, ma serve un controllo prima!
        If EntityExists(enumEntityType.Toolpath, ToolpathName) Then
            ' The unqualified computed parameter is read only after the named toolpath is
            ' confirmed to exist. CInt throws on a non-numeric reply.
            If CInt(GetParameterValueTerse("computed")) = 1 Then Return True
            Return False
        End If

        Return False
    End Function

    Public Function GetEntityNameFromID(ByVal ID As String) As String
        ' Returns "" when no entity has this ID, so the name is read only for an ID that exists.
        If EntityIDExist(ID) Then
            Return GetParameterValueTerse("entity('" & ID & "').Name")
        End If

        Return ""
    End Function

    Public Function EntityExists(ByVal pmEntity As enumEntityType, ByVal EntityName As String) As Boolean
        ' The enum name is sent without lower-casing, and only a trimmed reply of exactly "1"
        ' counts as existing.
        If Pmill.GetParameterValueTerse("entity_exists('" & pmEntity.ToString() & "','" & EntityName & "')").Trim = "1" Then
            Return True
        End If

        Return False
    End Function

    Public Function EntityIDExist(ByVal ID As String) As Boolean
        If GetParameterValueTerse("entity_exists(entity('" & ID & "'))").Trim = "1" Then
            Return True
        End If

        Return False
    End Function

    Public Function IsErrorID(ByVal ID As String) As Boolean
        ' Only a trimmed "0" means no error. Any other reply, including an empty one, is treated
        ' as an error.
        If GetParameterValueTerse("error(entity('" & ID & "'))").Trim = "0" Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Wraps any PowerMill expression in error(...). A reply of "0" means the expression can be
    ''' evaluated.
    ''' </summary>
    Public Function IsErrorParameter(ByVal ParameterExpression As String) As Boolean
        If GetParameterValueTerse("error(" & ParameterExpression & ")").Trim = "0" Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function Units() As enumUnit
        ' The reply is upper-cased with invariant culture, so any casing of "imperial" matches.
        ' The result is assigned to the function name rather than returned with Return.
        If Pmill.GetParameterValueTerse("Units").ToUpper(GlobalVariables._InvariantCulture) = "IMPERIAL" Then
            Units = enumUnit.Imperial
        Else
            Units = enumUnit.Metric
        End If
    End Function

End Class
