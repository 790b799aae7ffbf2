namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// Exception for 'undersize' field being empty/ non-numeric.
    /// </summary>
    internal class NoSuchUndersizeException : ElectrodePluginException
    {
        /// <summary>
        /// Construct an instance of this exception with the given message.
        /// </summary>
        /// <param name="message">Message to raise.</param>
        public NoSuchUndersizeException(string message): base(message)
        {
        }
    }
}
