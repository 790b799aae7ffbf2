namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// Exception raised for weirdness in ("PowerMILL interrogates this plugin to see what commands it provides") exchange.
    /// </summary>
    internal class UnknownPluginCommand : ElectrodePluginException
    {
        /// <summary>
        /// Construct an instance of this exception with the given message
        /// </summary>
        /// <param name="message">The message to raise.</param>
        public UnknownPluginCommand(string message): base(message)
        {
        }
    }
}
