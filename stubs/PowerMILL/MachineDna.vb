' Stand-in for the host's plug-in API (not the real host): the member 008 MachineDna needs that
' the shared host API lacks. A plug-in whose texts the host may translate says so by
' implementing this marker interface.
Namespace Global.PowerMILL

Public Interface IPowerMILLPluginTranslatable
End Interface

End Namespace
