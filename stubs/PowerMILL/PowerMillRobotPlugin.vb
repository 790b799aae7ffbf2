' Stand-in for the host's plug-in API, the part the robot plug-in (005) needs beyond what the rest of
' this library declares: the tab and spaceball interfaces of a plug-in. They are the declarations of
' 005's PowerMILL/PowerMILL_API.vb (that file stays out of the build: its other interfaces repeat
' 015's, AdditivePlugin.vb's and Project.vb's), with the tab's title bitmap beside the pane's.
Imports System.Runtime.InteropServices

Namespace Global.PowerMILL

''' <summary>
''' Bound by vtable order in the host: keep the member order and signatures.
''' </summary>
<ComImport(), Guid("8A8A1383-1C65-4D59-AA15-D14DCC7A5276"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginTab
    Function NumberOfTabs() As Integer
    Function MinimumTabHeight(ByVal TabIndex As Integer) As Integer
    Function TabTitle(ByVal TabIndex As Integer) As <MarshalAs(UnmanagedType.BStr)> String
    Sub InitialiseTab(ByVal TabIndex As Integer, ByVal ParentWindow As Integer, ByVal width As Integer, ByVal Height As Integer)
    Sub TabResized(ByVal TabIndex As Integer, ByVal width As Integer, ByVal Height As Integer)
    Sub TabTitleBitmap(<[In]()> ByVal TabIndex As Integer, <Out()> ByRef pFormat As PluginBitmapFormat, <Out()> ByRef pPixelData() As Byte, <Out()> ByRef pWidth As Integer, <Out()> ByRef pHeight As Integer)
End Interface

<ComImport(), Guid("0010A114-33AF-4FA3-A6C3-80432392784F"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IPowerMILLPluginSpaceball
    Function SpaceballMotion(ByVal X As Int32, ByVal Y As Int32, ByVal Z As Int32, ByVal RX As Int32, ByVal RY As Int32, ByVal RZ As Int32) As Boolean
    Function SpaceballButtonDown(ByVal Button As Int32) As Boolean
    Function SpaceballButtonUp(ByVal Button As Int32) As Boolean
End Interface

End Namespace
