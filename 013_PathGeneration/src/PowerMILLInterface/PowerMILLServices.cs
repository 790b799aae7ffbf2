using System;

namespace PowerMILLInterface
{
    /// <summary>
    /// Holds what the host handed the plug-in at initialisation.
    /// </summary>
    public class PowerMILLServices : IPowerMILLServices
    {
        public PowerMILLServices(PowerMILL.PluginServices pluginServices, string token, IntPtr parentWindow)
        {
            PluginServices = pluginServices;
            Token = token;
            ParentWindow = parentWindow;
        }

        public PowerMILL.PluginServices PluginServices { get; }

        public string Token { get; }

        public IntPtr ParentWindow { get; }
    }
}
