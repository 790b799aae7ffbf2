using System;

namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// Base of the plug-in's own exceptions; carries only a message.
    /// </summary>
    internal class ElectrodePluginException : Exception
    {
        public ElectrodePluginException(string message) : base(message)
        {
        }
    }
}
