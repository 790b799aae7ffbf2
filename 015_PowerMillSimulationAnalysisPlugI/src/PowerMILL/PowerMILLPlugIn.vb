' Declares the COM interfaces and the bitmap-format enum that link a plug-in to its PowerMILL
' host. They are imported rather than defined here, so the GUID and member layout must match what
' the host expects. A plug-in class implements IPowerMILLPlugin for its lifecycle, identity,
' options, project data, events and commands, and may also implement IPowerMILLPluginLicensable
' and IPowerMILLPluginPane. Strings cross as BSTRs, and results with several values come back
' through Out parameters.
Imports PowerMillSimulationAnalysisPlugIn
Imports System.Runtime.InteropServices

Namespace Global.PowerMILL
''' <summary>
''' These interfaces are IUnknown-based, so calls bind by vtable slot; members must stay in exactly
''' this order, because inserting or reordering one shifts every later slot.
''' </summary>
<ComImport(), Guid("DE70B3B4-26A9-4BCD-B642-4084BFFC252A"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPlugin
    Sub PreInitialise(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal locale As String)
    Sub Initialise(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Token As String, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal pServices As PluginServices, <[In]()> ByVal ParentWindow As Integer)
    Sub Uninitialise()
    <DispId(1610678275)> ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
    Sub Version(<Out()> ByRef pMajor As Integer, <Out()> ByRef pMinor As Integer, <Out()> ByRef pIssue As Integer)
    Sub MinPowerMILLVersion(<Out()> ByRef pMajor As Integer, <Out()> ByRef pMinor As Integer, <Out()> ByRef pIssue As Integer)
    <DispId(1610678278)> ReadOnly Property Description() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(1610678279)> ReadOnly Property Author() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(1610678280)> ReadOnly Property HasOptions() As Boolean
    Sub DisplayOptions()
    ''' <summary>
    ''' Returns the icon as a format tag, a byte array of pixels and its width and height; the
    ''' format decides how the bytes are laid out per pixel.
    ''' </summary>
    Sub PluginIconBitmap(<Out()> ByRef pFormat As PluginBitmapFormat, <Out()> ByRef pPixelData() As Byte, <Out()> ByRef pWidth As Integer, <Out()> ByRef pHeight As Integer)
    Sub SerializeProjectData(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Path As String, <[In]()> ByVal Saving As Boolean)

    Sub ProcessEvent(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal EventData As String)
    Sub ProcessCommand(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Command As String)
End Interface

<ComImport(), Guid("73CFFD86-36E8-4600-BECD-389354EB0C35"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginLicensable
    Function RequiredLicenses() As <MarshalAs(UnmanagedType.BStr)> String
End Interface


<ComImport(), Guid("DC650379-59A8-495E-BD2E-7DC855C04FE7"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginPane
    Function NumberOfPanes() As Integer
    ''' <summary>
    ''' Each pane member takes a pane index, so one implementation can serve every pane counted by
    ''' NumberOfPanes.
    ''' </summary>
    Function PaneHeight(<[In]()> ByVal PaneIndex As Integer) As Integer
    Function MinimumPaneWidth(<[In]()> ByVal PaneIndex As Integer) As Integer
    Function PaneTitle(<[In]()> ByVal PaneIndex As Integer) As <MarshalAs(UnmanagedType.BStr)> String

    Sub InitialisePane(<[In]()> ByVal PaneIndex As Integer, <[In]()> ByVal ParentWindow As Integer, <[In]()> ByVal width As Integer, <[In]()> ByVal Height As Integer)
    Sub PaneResized(<[In]()> ByVal PaneIndex As Integer, <[In]()> ByVal width As Integer, <[In]()> ByVal Height As Integer)
    Sub PaneTitleBitmap(<[In]()> ByVal PaneIndex As Integer, <Out()> ByRef pFormat As PluginBitmapFormat, <Out()> ByRef pPixelData() As Byte, <Out()> ByRef pWidth As Integer, <Out()> ByRef pHeight As Integer)
End Interface

''' <summary>
''' The enum is backed by Integer so its values cross COM as 32-bit ints; the names give channel
''' order and bit depth, so BGRA32 means four bytes per pixel and BGR24 means three.
''' </summary>
Public Enum PluginBitmapFormat As Integer
    PMILL_BITMAP_FORMAT_BGRA32 = 0
    PMILL_BITMAP_FORMAT_BGR24 = 1
    PMILL_BITMAP_FORMAT_RGB24 = 2
    PMILL_BITMAP_FORMAT_FAIL = 3
End Enum

End Namespace
