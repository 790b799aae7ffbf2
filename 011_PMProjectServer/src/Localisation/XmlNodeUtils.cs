using System.Windows.Controls;
using System.Xml;

namespace PMProjectServer.Localisation
{
	public static class XmlNodeUtils
	{
		/// <summary>
		/// Returns the first direct child whose name matches exactly, or null if none does; deeper
		/// descendants are not searched.
		/// </summary>
		public static XmlNode SubNode(this XmlNode node, string child_node_name)
		{
			//NB cannot use Xpath because node name could contain xpath expression characters
			foreach (XmlNode n in node.ChildNodes)
			{
				if (n.Name == child_node_name)
				{
					return n;
				}
			}
			return null;
		}
	}
}
