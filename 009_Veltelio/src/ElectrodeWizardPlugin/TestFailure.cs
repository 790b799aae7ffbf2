namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// Exception raised if some test fails.
    /// </summary>
    internal class TestFailure : ElectrodePluginException
    {
        /// <summary>
        /// Create exception instance with the given message
        /// </summary>
        /// <param name="message">The message to show.</param>
        public TestFailure(string message) : base(message)
        {
        }
    }
}
