' Declares the COM interfaces through which the host application and this plugin call each other,
' so that host objects can be cast to .NET types and the plugin's own methods can be invoked by
' the host. Every interface carries a fixed GUID that must match the host's registration. The
' interfaces based on IUnknown are bound by vtable slot, so their member order here must match the
' host's layout. String values cross the boundary as BSTRs. The small Name-only interfaces let
' host objects such as boundaries, feature sets and levels be read through their default Name
' property.
Imports PowerMillRobotPlugin
Imports System.IO
Imports System.Windows.Forms
Imports RobotSimulationLibrary
Imports System.Runtime.InteropServices
Imports System.Reflection


Namespace Global.PowerMILL

''' <summary>
''' DispId(0) together with DefaultMember("Name") makes Name the default property, so late-bound
''' access to the object itself yields its name. FeatureSet and Level below follow the same pattern.
''' </summary>
<ComImport(), Guid("D2E325DD-E0AD-454F-85DB-64BF5EFA00BF"), DefaultMember("Name")> _
Public Interface Boundary
    <DispId(0)> _
    Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), Guid("F5CB0E6A-51E5-4F1E-B570-EA9C394E05A5"), DefaultMember("Name")> _
Public Interface FeatureSet
    <DispId(0)> _
    Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

''' <summary>
''' Members are called by vtable position, not by name. Inserting, removing or reordering a member
''' here shifts every later slot, and the host would then invoke the wrong method.
''' </summary>
<ComImport(), Guid("DE70B3B4-26A9-4BCD-B642-4084BFFC252A"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPlugin
    Sub PreInitialise(<MarshalAs(UnmanagedType.BStr)> ByVal locale As String)
    ''' <summary>
    ''' pServices is marshalled as a COM interface pointer, while Token arrives as a BSTR and is
    ''' converted to a .NET string.
    ''' </summary>
    Sub Initialise(<MarshalAs(UnmanagedType.BStr)> ByVal Token As String, <MarshalAs(UnmanagedType.Interface)> ByVal pServices As PluginServices, ByVal ParentWindow As Int32)
    Sub Uninitialise()
    Sub DisplayOptions()
    Sub SerializeProjectData(<MarshalAs(UnmanagedType.BStr)> ByVal Path As String, ByVal Saving As Boolean)
    Sub ProcessEvent(<MarshalAs(UnmanagedType.BStr)> ByVal EventData As String)
    Sub ProcessCommand(<MarshalAs(UnmanagedType.BStr)> ByVal Command As String)
End Interface


<ComImport(), Guid("73CFFD86-36E8-4600-BECD-389354EB0C35"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginLicensable
    Function RequiredLicenses() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("DC650379-59A8-495E-BD2E-7DC855C04FE7")> _
Public Interface IPowerMILLPluginPane
    Function NumberOfPanes() As Int32
    Function PaneHeight(ByVal PaneIndex As Int32) As Int32
    Function MinimumPaneWidth(ByVal PaneIndex As Int32) As Int32
    Function PaneTitle(ByVal PaneIndex As Int32) As <MarshalAs(UnmanagedType.BStr)> String
    Sub InitialisePane(ByVal PaneIndex As Int32, ByVal ParentWindow As Int32, ByVal width As Int32, ByVal Height As Int32)
    Sub PaneResized(ByVal PaneIndex As Int32, ByVal width As Int32, ByVal Height As Int32)

End Interface

<ComImport(), Guid("0010A114-33AF-4FA3-A6C3-80432392784F"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginSpaceball

    Function SpaceballMotion(ByVal X As Int32, ByVal Y As Int32, ByVal Z As Int32, ByVal RX As Int32, ByVal RY As Int32, ByVal RZ As Int32) As Boolean
    Function SpaceballButtonDown(ByVal Button As Int32) As Boolean
    Function SpaceballButtonUp(ByVal Button As Int32) As Boolean

End Interface

<ComImport(), Guid("8A8A1383-1C65-4D59-AA15-D14DCC7A5276"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginTab
    Function NumberOfTabs() As Integer
    Function MinimumTabHeight(ByVal TabIndex As Integer) As Integer
    Function TabTitle(ByVal TabIndex As Integer) As <MarshalAs(UnmanagedType.BStr)> String
    Sub InitialiseTab(ByVal TabIndex As Integer, ByVal ParentWindow As Integer, ByVal width As Integer, ByVal Height As Integer)
    Sub TabResized(ByVal TabIndex As Integer, ByVal width As Integer, ByVal Height As Integer)
End Interface

<ComImport(), Guid("34E45BCB-E326-4913-AF9B-A2420151314F"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginVersionable
    ''' <summary>
    ''' pMessage is marshalled out only, so any value it held on entry is not passed in. The string
    ''' set by the implementation is returned to the host alongside the Boolean result.
    ''' </summary>
    Function PowerMILLVersionSuitable(ByVal Major As Int32, ByVal Minor As Int32, ByVal Issue As Int32, ByVal Codebase As Int32, <Out(), MarshalAs(UnmanagedType.BStr)> ByRef pMessage As String) As Boolean
End Interface

<ComImport(), Guid("1C7F6DA9-B4B9-4FF8-AAF6-8DDEFA0325D8"), DefaultMember("Name")> _
Public Interface Level
    <DispId(0)> _
    Property Name() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

End Namespace
