using System;

namespace PowerMILLInterface
{
    /// <summary>
    /// The plug-in's view of the host, made at initialisation from what the host handed over.
    /// </summary>
    public class PowerMILLFactory : IPowerMILLFactory
    {
        public PowerMILLFactory(PowerMILL.PluginServices pluginServices, string token, IntPtr parentWindow)
        {
            PowerMILLServices = new PowerMILLServices(pluginServices, token, parentWindow);
            PowerMILLFunctions = new PowerMILLFunctions(PowerMILLServices);
            State = new PowerMILLState();
            Entities = new PowerMILLEntities(PowerMILLServices);
        }

        public IPowerMILLServices PowerMILLServices { get; }

        public IPowerMILLFunctions PowerMILLFunctions { get; }

        public IPowerMILLState State { get; }

        public IPowerMILLEntities Entities { get; }

        public void Dispose()
        {
        }
    }
}
