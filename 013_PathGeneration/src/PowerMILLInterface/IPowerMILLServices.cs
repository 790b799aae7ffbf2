using System;

namespace PowerMILLInterface
{
    /// <summary>
    /// What the host handed the plug-in at initialisation: its services, the plug-in's token and
    /// the handle of the host window that owns the plug-in's windows.
    /// </summary>
    public interface IPowerMILLServices
    {
        PowerMILL.PluginServices PluginServices { get; }

        string Token { get; }

        IntPtr ParentWindow { get; }
    }
}
