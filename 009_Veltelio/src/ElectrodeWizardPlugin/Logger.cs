namespace Veltelio.ElectrodeWizardPlugin
{
	/// <summary>
	/// Interface to logger
	/// </summary>
	internal interface Logger
	{
		/// <summary>
		/// Method for logging an event
		/// </summary>
		/// <param name="message">Message to log</param>
		void Log(string message);
	}
}
