/*
 * Records a plugin test failure by appending the reason to "testlog" only if that file already
 * exists. It then throws when connected to PowerMILL, or shows a message otherwise.
 */
using System.IO;
using System.Windows;

namespace MachineDna
{
	class TestUtils
	{
		static private string s_plugin_testlog = "testlog";

		public static void fail_test(string reason)
		{
			if (File.Exists(s_plugin_testlog))
			{
				using (var sw = new StreamWriter(s_plugin_testlog, true))
				{
					sw.Write("Plugin test failure:- " + reason + "\n");
				}
			}

			if (CommunicationUtils.PluginCommunications.ConnectedToPowerMILL)
				throw new System.Exception("Plugin test failure:- " + reason);
			else
				Utils.ShowMessage(reason);
		}
	}
}
