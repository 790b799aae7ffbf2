' Host API stand-in, additive plug-in's part: the plug-in interfaces that 014 AdditivePlugin
' implements and the host stand-in lacked. IPowerMILLPluginVersionable as 005's
' PowerMILL/PowerMILL_API.vb declares it; IPowerMILLPluginRibbonTab from its caller (the host asks
' a plug-in that has it for its ribbon after Initialise).
Imports System.Runtime.InteropServices

Namespace Global.PowerMILL

    <ComImport(), Guid("34E45BCB-E326-4913-AF9B-A2420151314F"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IPowerMILLPluginVersionable
        Function PowerMILLVersionSuitable(ByVal Major As Int32, ByVal Minor As Int32, ByVal Issue As Int32, ByVal Codebase As Int32, <Out(), MarshalAs(UnmanagedType.BStr)> ByRef pMessage As String) As Boolean
    End Interface

    ''' <summary>A plug-in that puts its own entries on the host's ribbon (StartRibbonEntry,
    ''' SetRibbonEntryResource, EndRibbonEntry of PluginServices).</summary>
    Public Interface IPowerMILLPluginRibbonTab
        Sub DefineTranslatedRibbon()
    End Interface

End Namespace
