Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Xml
Imports PowerMILL
Imports System.Configuration.Install
Imports System.Reflection
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Media.Imaging

''' <summary>
''' COM-visible plugin class. The Guid here must match MyGUID, and ClassInterfaceType.None exposes
''' only the implemented plugin interfaces to the host.
''' </summary>
<Guid("6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0"), _
ComVisible(True)> _
<ClassInterface(ClassInterfaceType.None)> _
Public Class PowerMILLPlugIn
    Implements IPowerMILLPlugin
    Implements IPowerMILLPluginPane
    Implements IPowerMILLPluginLicensable

#Region "Variables"

    ''' <summary>
    ''' Keep this identical to the Guid attribute on the class.
    ''' </summary>
    Public Const MyGUID As String = "6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0"

    Shared oToken As String
    Public Shared opServices As PluginServices

    ''' <summary>
    ''' Zero until Initialise runs, so DisplayOptions needs Initialise to have run first.
    ''' </summary>
    Dim oParentWindow As Integer
    Private Shared oPM As WindowWrapper

    Public Declare Auto Function SetParent Lib "user32.dll" _
        (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

#End Region
    Private Shared oCurrentLanguage As String = "en"

    Public Function RequiredLicenses() As String Implements IPowerMILLPluginLicensable.RequiredLicenses
        Return ""
    End Function

    Public Shared ReadOnly Property CurrentLanguage As String
        Get
            Return oCurrentLanguage
        End Get
    End Property

    ReadOnly Property Author() As String Implements PowerMILL.IPowerMILLPlugin.Author
        Get
            Return "Autodesk"
        End Get
    End Property

    ReadOnly Property Description() As String Implements PowerMILL.IPowerMILLPlugin.Description
        Get
            Return "PowerMill Simulation Analysis 2027  "
        End Get
    End Property

    ''' <summary>
    ''' Each call creates a new options form and replaces the shared oOptions reference. The form is
    ''' owned by the host window.
    ''' </summary>
    Sub DisplayOptions() Implements PowerMILL.IPowerMILLPlugin.DisplayOptions
        oPM = New WindowWrapper(New IntPtr(oParentWindow))
        oOptions = New frmOptions
        oOptions.Show(oPM)

    End Sub

    ReadOnly Property HasOptions() As Boolean Implements PowerMILL.IPowerMILLPlugin.HasOptions
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Order matters. opServices must be set before PowerMILLAutomation is built, because the
    ''' Services property returns it.
    ''' </summary>
    Sub Initialise(ByVal Token As String, ByVal pServices As PowerMILL.PluginServices, _
                   ByVal ParentWindow As Integer) Implements PowerMILL.IPowerMILLPlugin.Initialise

        'Keep important information for the rest of the plugin's use.
        oToken = Token
        ' Shared, so every instance and module reads the services from the latest Initialise call.
        opServices = pServices
        oParentWindow = ParentWindow
        oAppConfig = New clsApplication

        Pmill = New PowerMILLAutomation(Services, Token)

        If Pmill.Version >= 16017 AndAlso (Pmill.Codebase >= 11652) Then
            'Disable automatic PowerMILL DPI scaling if 2017.1 and above
            opServices.ScaleWithDPI(Token, False)
        End If

        'Subscribe to events - otherwise we won't be called!
        opServices.SubscribeToEvent(oToken, "EntityActivated")
        ' Only these six event types reach ProcessEvent. Any other case there never fires unless
        ' it is subscribed here too.
        opServices.SubscribeToEvent(oToken, "EntityDeactivated")
        opServices.SubscribeToEvent(oToken, "ProjectOpened")
        opServices.SubscribeToEvent(oToken, "ProjectSaved")
        opServices.SubscribeToEvent(oToken, "ProjectSavedAs")
        opServices.SubscribeToEvent(oToken, "ProjectClosed")

    End Sub

    Sub MinPowerMILLVersion(ByRef pMajor As Integer, ByRef pMinor As Integer, ByRef pIssue As Integer) _
        Implements PowerMILL.IPowerMILLPlugin.MinPowerMILLVersion

        pMajor = clsApplication._PowerMILL_MinVersion_Major
        pMinor = clsApplication._PowerMILL_MinVersion_Minor
        pIssue = clsApplication._PowerMILL_MinVersion_Issue

    End Sub

    ReadOnly Property Name() As String Implements PowerMILL.IPowerMILLPlugin.Name
        Get
            Return "Simulation Analysis"
        End Get
    End Property

    Sub PluginIconBitmap(ByRef pFormat As PowerMILL.PluginBitmapFormat, ByRef pPixelData() As Byte, ByRef pWidth As Integer, ByRef pHeight As Integer) Implements PowerMILL.IPowerMILLPlugin.PluginIconBitmap
        GetBitmap(My.Resources.Icons.Graph32_1, pFormat, pPixelData, pWidth, pHeight)
    End Sub

    Sub PreInitialise(ByVal locale As String) Implements PowerMILL.IPowerMILLPlugin.PreInitialise
        oCurrentLanguage = locale
    End Sub

    Sub ProcessCommand(ByVal Command As String) Implements PowerMILL.IPowerMILLPlugin.ProcessCommand
        'Add your own commands here. 
        '
        'Note that commands are passed from the macro language as simple strings,
        'without any interpretation by PowerMILL. This can be done by the Plugin.
        '

        If Command.Trim.ToUpper = "DEBUG" Then
            ' With no debugger attached, the .NET Framework offers to launch one rather than doing
            ' nothing.
            Debugger.Break()
        ElseIf Command.Trim.ToUpper = "PING" Then
            PRIPlugInCommunication.SendPong()

        ElseIf Command.Trim.ToUpper = "PING.GRAPH" Then
            ' Only answers while the graph form exists, so a missing pong means no graph is
            ' loaded.
            If oGraph Is Nothing = False Then
                PRIPlugInCommunication.SendPong()
            End If
        ElseIf Command.Trim.ToUpper.StartsWith("ROBSIM=") Then
            Dim sRobSimFilePath As String = Command.Substring("ROBSIM=".Length + 1)
            oMainPane.LoadRobSimFile(sRobSimFilePath, False)
        ElseIf Command.Trim.ToUpper.StartsWith("JOGPOSITION=") Then
            ' Set before the track value changes, so anything reacting to that change sees jogging
            ' enabled.
            ExecuteJogMove = True
            Dim si As String = Command.Substring("JOGPOSITION=".Length + 1)
            If oGraph Is Nothing = False Then
                ' CInt throws on a non-numeric position, and the exception leaves ProcessCommand.
                oGraph.GraphPane.TrackSimulation.Value = CInt(si)
            Else
                'If the graph is not loaded should be because the user switched to the main thread.
                'To force PowerMILL to jog we have to go to the same point.
                PowerMILLFun.GoToPowerMILLPoint(oMemory.Points(CInt(si)))
            End If
        ElseIf Command.Trim.ToUpper.StartsWith("GOTOPOSITION=") Then
            ' False only while the track value is set, then restored to True, so jogging stays the
            ' default for every other change.
            ExecuteJogMove = False
            Dim si As String = Command.Substring("GOTOPOSITION=".Length + 1)
            If oGraph Is Nothing = False Then
                'Avoid moving machine when using GOTOPOS command
                oGraph.GraphPane.TrackSimulation.Value = CInt(si)
            End If
            ExecuteJogMove = True
        Else
            ' Any unrecognised command opens a modal box that blocks until dismissed.
            MessageBox.Show("Unknown command: " & Command)
        End If

    End Sub

    Sub ProcessEvent(ByVal EventData As String) Implements PowerMILL.IPowerMILLPlugin.ProcessEvent
        'Only subscribe to events you actually need for  your plugin.  This reduces interprocess communication.
        'and keeps your plugin running efficiently.
        Dim sEventType As String = ""
        Dim Fields As New Dictionary(Of String, String)
        Dim MachineMovement As Integer = -1 '1: loginfo:current state writing; -1:nothing 0:loginfo:current state finished

        ' Fills sEventType and Fields from the raw event text. The Select below keys on that type
        ' string.
        PowerMILLEventUtils.HandleEvent(EventData, sEventType, Fields, MachineMovement)

        Select Case sEventType
            Case "EntityActivated"
                PowerMILLEventsHandling.EntityActivated(Fields)
            Case "EntityDeactivated"
                PowerMILLEventsHandling.EntityDeactivated(Fields)
            Case "ProjectOpened"
                ' Slashes are converted first so GetFileName splits on the Windows separator.
                ' Fields.Item throws if the event carries no "Path" key.
                PowerMILLProject.Name = System.IO.Path.GetFileName(Fields.Item("Path").Replace("/", "\"))
                PowerMILLProject.Path = Fields.Item("Path").Replace("/", "\")
            Case "ProjectSaved"
                PowerMILLProject.Name = System.IO.Path.GetFileName(Fields.Item("Path").Replace("/", "\"))
                PowerMILLProject.Path = Fields.Item("Path").Replace("/", "\")
            Case "ProjectSavedAs"
                PowerMILLProject.Name = System.IO.Path.GetFileName(Fields.Item("Path").Replace("/", "\"))
                PowerMILLProject.Path = Fields.Item("Path").Replace("/", "\")
                ' Simulation data is copied from PreviousPath into the new project only for host
                ' versions below 16000.
                If Pmill.Version < 16000 Then
                    Functions.CopySimulationFolderToNewProject(Fields.Item("PreviousPath").Replace("/", "\"), PowerMILLProject.Path)
                End If
            Case "ProjectClosed"
                ' Cleared on close so no stale project path survives into the next project.
                PowerMILLProject.Name = ""
                PowerMILLProject.Path = ""
            Case "MachineToolMovement"
        End Select

    End Sub

    Sub SerializeProjectData(ByVal Path As String, ByVal Saving As Boolean) _
        Implements PowerMILL.IPowerMILLPlugin.SerializeProjectData
        'Plugin data can be simply serialised into the project in an XML file.
        'When the project is saved, Saving will be True and Path will be the 
        'language-independant path to an XML file the PowerMILL will create. 
        'With this file you are free to do almost anything you want to it.
        '
        'When the project is later opened, and the file previously created by the plugin 
        'will be represented as a LongPathName, exactly as PowerMILL would with native project data.
        'You can convert from a LongPathName to a presentation name with ShortPathToName
        '
        'When a project is saved and serilalised, your plugin will be Unitialised.
        'When a project is subsequently closed and opened, your plugin will be Initialised again
        'after the corresponding call to SerializeProjectData 

    End Sub

    Sub Uninitialise() Implements PowerMILL.IPowerMILLPlugin.Uninitialise
        'Your plugin may be unloaded at any time. This is your chance to clean up any non-managed
        'resources, and unsubscribe from events. Note, that releasing COM objects can sometimes cause 
        'PowerMill to crash! Be very careful! Releasing .Net objects is usually OK, in my experience.
        For Each sf As String In oFileToDeleteWhenShutDown
            If File.Exists(sf) Then
                Try
                    File.Delete(sf)
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    Sub Version(ByRef pMajor As Integer, ByRef pMinor As Integer, ByRef pIssue As Integer) _
        Implements PowerMILL.IPowerMILLPlugin.Version
        'PowerMILL will use this to display the version of your plugin in the 
        'GUI and in any DPR project files you create

        pMajor = CInt(clsApplication.ApplicationVersionMajor)
        pMinor = CInt(clsApplication.ApplicationVersionMinor)
        pIssue = CInt(clsApplication.ApplicationVersionRevision)

    End Sub

    ''' <summary>
    ''' Nothing until DisplayOptions has run at least once.
    ''' </summary>
    Public Shared ReadOnly Property PowerMILLWrapper() As WindowWrapper
        Get
            Return oPM
        End Get
    End Property

    Public Shared ReadOnly Property Services() As PluginServices
        Get
            Return opServices
        End Get
    End Property

    Public Shared ReadOnly Property Token() As String
        Get
            Return oToken
        End Get
    End Property

    ''' <summary>
    ''' Plugin pane implementation
    ''' </summary>
    ''' <param name="PaneIndex"></param>
    ''' <param name="ParentWindow"></param>
    ''' <param name="Width"></param>
    ''' <param name="Height"></param>
    ''' <remarks></remarks>
    Sub InitialisePane(ByVal PaneIndex As Integer, ByVal ParentWindow As Integer, _
                       ByVal Width As Integer, ByVal Height As Integer) _
        Implements PowerMILL.IPowerMILLPluginPane.InitialisePane
        'Do GUI initialisation that may need access to the host.

        oMainPane = New usrMainPane()
        Select Case PaneIndex
            Case 0
                ' Only pane 0 is reparented into the host window. Other indexes create the control
                ' but never attach it.
                SetParent(oMainPane.Handle, New IntPtr(ParentWindow))
        End Select
        ' Applies the initial size straight away, since PaneResized may not be called until the
        ' host resizes.
        PaneResized(PaneIndex, Width, Height)

        'if a robot project is already opened (plugin activated after robot project opening) we must active the icons
        Startup.CheckIfAnExistingRobotProjectExistsAndInitialize()

    End Sub

    Function MinimumPaneWidth(ByVal PaneIndex As Integer) As Integer Implements PowerMILL.IPowerMILLPluginPane.MinimumPaneWidth
        Return 305
    End Function

    Function NumberOfPanes() As Integer Implements PowerMILL.IPowerMILLPluginPane.NumberOfPanes
        Return 1
    End Function

    Function PaneHeight(ByVal PaneIndex As Integer) As Integer Implements PowerMILL.IPowerMILLPluginPane.PaneHeight
        ' The host is told there is one pane, so only index 0 is expected. Any other index gets
        ' 250.
        Select Case PaneIndex
            Case 0
                Return 200
            Case Else
                Return 250
        End Select
    End Function

    Sub PaneResized(ByVal PaneIndex As Integer, ByVal Width As Integer, ByVal Height As Integer) _
        Implements PowerMILL.IPowerMILLPluginPane.PaneResized
        ' Needs oMainPane to exist. The first call comes from InitialisePane after it is created.
        Select Case PaneIndex
            Case 0
                With oMainPane
                    .Width = Width
                    .Height = Height
                    .Refresh()
                End With
        End Select
    End Sub

    Function PaneTitle(ByVal PaneIndex As Integer) As String Implements PowerMILL.IPowerMILLPluginPane.PaneTitle
        Select Case PaneIndex
            Case 0
                Return Translations.Translate("Simulation Analysis")
            Case Else
                Return "Not defined"
        End Select
    End Function

    Sub PaneTitleBitmap(ByVal PaneIndex As Integer, ByRef pFormat As PowerMILL.PluginBitmapFormat, ByRef pPixelData() As Byte, ByRef pWidth As Integer, ByRef pHeight As Integer) _
        Implements PowerMILL.IPowerMILLPluginPane.PaneTitleBitmap
        Select Case PaneIndex
            Case 0
                GetBitmap(My.Resources.Icons.Graph24_1, pFormat, pPixelData, pWidth, pHeight)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Converts an image into the raw pixel buffer the host expects. On an unsupported format or
    ''' any exception, outputs stay at FAIL, Nothing and 0×0.
    ''' </summary>
    Public Shared Sub GetBitmap(ByVal PngImage As Image, ByRef pFormat As PowerMILL.PluginBitmapFormat, ByRef pixels() As Byte, ByRef width As Integer, ByRef height As Integer)
        Dim bmpStr As BitmapImage
        'init message. Succeed or Fail.
        pFormat = PowerMILL.PluginBitmapFormat.PMILL_BITMAP_FORMAT_FAIL
        pixels = Nothing
        width = 0
        height = 0

        Try
            bmpStr = New BitmapImage()
            bmpStr.BeginInit()
            Dim imageStream As Stream

            Dim imageFilename As String = Assembly.GetExecutingAssembly().GetName().Name

            imageStream = New MemoryStream()

            ' Re-encoding as PNG lets the WPF decoder read any System.Drawing image from one
            ' stream.
            PngImage.Save(imageStream, System.Drawing.Imaging.ImageFormat.Png)

            bmpStr.StreamSource = imageStream
            bmpStr.EndInit()

            Select Case bmpStr.Format
                Case System.Windows.Media.PixelFormats.Bgr24
                    pFormat = PowerMILL.PluginBitmapFormat.PMILL_BITMAP_FORMAT_BGR24
                Case System.Windows.Media.PixelFormats.Bgra32
                    pFormat = PowerMILL.PluginBitmapFormat.PMILL_BITMAP_FORMAT_BGRA32
                Case System.Windows.Media.PixelFormats.Rgb24
                    pFormat = PowerMILL.PluginBitmapFormat.PMILL_BITMAP_FORMAT_RGB24
                Case Else
                    ' Leaves the FAIL defaults set above, so the host receives no pixels for other
                    ' formats.
                    Exit Sub
            End Select
            Select Case bmpStr.Format.BitsPerPixel
                Case 24, 32
                    Dim nBitsPerpixel As Integer = bmpStr.Format.BitsPerPixel
                    ' Rows are tightly packed. For example, a 32-pixel-wide Bgra32 image has a
                    ' stride of 32 × 4 = 128 bytes, and a 32×32 image needs 4096 bytes.
                    Dim stride As Integer = bmpStr.PixelWidth * (nBitsPerpixel \ 8)
                    ' memory allocation
                    width = bmpStr.PixelWidth
                    height = bmpStr.PixelHeight
                    ReDim pixels((width * height * (nBitsPerpixel \ 8)) - 1)
                    bmpStr.CopyPixels(pixels, stride, 0)

            End Select
        Catch ex As Exception
            ' Resets every output so a partly filled result is never returned alongside a failure.
            pFormat = PowerMILL.PluginBitmapFormat.PMILL_BITMAP_FORMAT_FAIL
            width = 0
            height = 0
            pixels = Nothing
        End Try
    End Sub

End Class
