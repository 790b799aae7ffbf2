using System;
using System.Linq;
using System.Xml;


namespace MachineDna
{
  internal static class XmlNodeUtils
  {
    /// <summary>
    /// Gets a child node with name_of_node from a parent node, use this function if you don't care whether there are more than one node with
    /// same name underneath. Delimit name with periods to navigate architecture. For example "parent_name.child_name.grandchild_name"
    /// </summary>
    /// <param name="node">The parent node from which to search children</param>
    /// <param name="child_node_name">The node name of the node you're interested in, case insensitive</param>
    /// <returns>The node; null if none found</returns>
    public static XmlNode GetChildXmlNode(XmlNode node, string child_node_name)
    {
      if (node == null)
        return null;

      // Check for children
      if (child_node_name == "")
        return node;


      // If node_hierarchy has periods in it we will split it up into smaller chunks and then call the function again
      char[] delimiter = { '.' };
      string[] hierarchical_chunks = child_node_name.Split(delimiter);
      int count_chunks = hierarchical_chunks.Count();
      if (hierarchical_chunks.Count() > 1)
      {
        // Ok we have subsets
        XmlNode parent = GetChildXmlNode(node, hierarchical_chunks[0]);

        // Join back up until count-1
        string new_child_node_name = "";

        for (int i = 1; i < count_chunks; i++)
        {
          if (i != 1)
            new_child_node_name += ".";

          new_child_node_name += hierarchical_chunks[i];
        }

        return GetChildXmlNode(parent, new_child_node_name);
      }

      // No more subsets so just slug it out until we find something
      if (node.HasChildNodes)
      {
        XmlNodeList children = node.ChildNodes;
        int count_children = children.Count;
        for (int i = 0; i < count_children; i++)
        {
          XmlNode child = children.Item(i);
          // Name includes any prefix, so a prefixed element only matches when the prefix is
          // included in the name searched for.
          string child_node_name_compare = child.Name;

          // Check if this is the one we're looking for
          if (child_node_name.ToLower() == child_node_name_compare.ToLower())
          {
            return child;
          }
        }
      }

      return null;
    }

    /// <summary>
    /// Gets the text of the node.
    /// </summary>
    /// <param name="node">The node whose child to search for</param>
    /// <param name="child_node_name">Version without period support, therefore will return the *first* node that matches this name</param>
    /// <returns>The node's text; "" if not found or no text</returns>
    public static string GetChildXmlNodeText(XmlNode node, string child_node_name)
    {
      // Dotted names are followed here too, because the lookup goes through GetChildXmlNode.
      XmlNode child_node_found = XmlNodeUtils.GetChildXmlNode(node, child_node_name);

      if (child_node_found == null)
        return "";

      return child_node_found.InnerText;
    }

    /// <summary>
    /// Return the relevant attribute, if it is there.
    /// </summary>
    /// <param name="node"></param>
    /// <param name="attribute_name"></param>
    /// <returns></returns>
    public static XmlAttribute GetXmlNodeAttribute(XmlNode node, string attribute_name)
    {
      if (node == null)
        return null;

      XmlAttributeCollection atts = node.Attributes;
      foreach (XmlAttribute att in atts)
      {
        // Attribute names are matched ignoring case, like element names.
        if (att.Name.ToLower() == attribute_name.ToLower())
          return att;
      }

      return null;
    }

    /// <summary>
    /// Gets the text of the attribute. Returns null if the attribute is not found.
    /// </summary>
    /// <param name="node"></param>
    /// <param name="attribute_name"></param>
    /// <returns></returns>
    public static string GetXmlNodeAttributeText(XmlNode node, string attribute_name)
    {
      XmlAttribute attribute = GetXmlNodeAttribute(node, attribute_name);

      if (attribute != null)
        return attribute.InnerText;
      else
        return null;
    }

    /// <summary>
    /// Either sets or adds the attribute as necessary
    /// </summary>
    /// <param name="node"></param>
    /// <param name="doc"></param>
    /// <param name="attribute_name"></param>
    /// <param name="text"></param>
    public static void SetXmlNodeAttributeText(XmlNode node, XmlDocument doc, string attribute_name, string text)
    {
      if (node == null || doc == null)
      {
        return;
      }

      XmlAttribute attribute = GetXmlNodeAttribute(node, attribute_name);
      if (attribute == null)
      {
        attribute = doc.CreateAttribute(attribute_name);
        node.Attributes.Append(attribute);
      }
      attribute.InnerText = text;
    }

    /// <summary>
    /// Unlike the other lookups, the element name here is case-sensitive. A null attribute_value
    /// matches the first such child that lacks the attribute.
    /// </summary>
    public static XmlNode FindNodeWithAttributeValue(XmlNode parent, string child_node_name, string attribute_name, string attribute_value)
    {
      foreach (XmlNode child in parent)
      {
        if (child.Name == child_node_name)
        {
          string compare_text = XmlNodeUtils.GetXmlNodeAttributeText(child, attribute_name);
          if (compare_text == attribute_value)
            return child;
        }
      }

      return null;
    }

    public static void RemoveElement(XmlElement element)
    {
      // Does nothing for null or detached elements.
      if (element == null) return;

      XmlNode parent = element.ParentNode;
      if (parent != null)
      {
        parent.RemoveChild(element);
      }
    }

    /// <summary>
    /// Case-insensitive. Only "true" and "false" are recognised, so "1", "yes" or "" give null.
    /// </summary>
    public static bool? InterpretXmlBool(string xml)
    {
      if (string.IsNullOrEmpty(xml)) { return null; }
      string lcase_xml = xml.ToLower();
      if (lcase_xml == "false") { return false; }
      if (lcase_xml == "true") { return true; }
      return null;
    }
  }
}
