/*
 * Static slot holding the plugin communications object that other classes read.
 */
using Veltelio.Plugins.Framework;

namespace MachineDna
{
	public static class CommunicationUtils
	{
		public static IPluginCommunicationsInterface PluginCommunications { get; set; }
	}
}
