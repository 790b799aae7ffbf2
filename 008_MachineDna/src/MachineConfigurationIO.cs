/*
 * Holds one machine configuration XML document and its file name in static fields for the whole
 * plugin, and tells subscribers when that document is loaded, changed or saved. Every document
 * reaches s_xml_doc through the private LoadDocument overload. That overload first appends any
 * missing required elements, then raises the three load events in pre, update, post order, and
 * only then hooks the node-change events that raise the modified event. Loading a file starts from
 * a fresh default document, so a failed load leaves an empty, unnamed configuration. Saving writes
 * to the current file name, which SaveAs sets.
 */
using System;
using System.Xml;

namespace MachineDna
{
  public delegate void DocumentLoaded();
  public delegate void DocumentModified();
  public delegate void DocumentSaved();

  /// <summary>
  /// Has only static members; the private constructor below stops instances from being created.
  /// </summary>
  class MachineConfigurationIO
  {
    /// <summary>
    /// Events that fire when a document is loaded
    /// </summary>
    public static event DocumentLoaded XmlDocumentLoadedPreUpdateBindings;
    /// <summary>
    /// Raised second of the three load events, after the pre-update handlers and before the
    /// post-update handlers.
    /// </summary>
    public static event DocumentLoaded XmlDocumentLoadedUpdateBindings;
    public static event DocumentLoaded XmlDocumentLoadedPostUpdateBindings;
    public static event DocumentModified XmlDocumentContentModified;
    public static event DocumentSaved XmlDocumentSaved;

    /// <summary>
    /// The three events are raised strictly in pre, update, post order, so post-update handlers can
    /// rely on the update handlers having run. An event with no subscribers is null and is skipped.
    /// </summary>
    private static void NotifyLoaded()
    {
      // Pre update
      if (XmlDocumentLoadedPreUpdateBindings != null)
      {
        XmlDocumentLoadedPreUpdateBindings();
      }
      
      // Update
      if (XmlDocumentLoadedUpdateBindings != null)
      {
        XmlDocumentLoadedUpdateBindings();
      }
      
      // Post update  
      if (XmlDocumentLoadedPostUpdateBindings != null)
      {
        XmlDocumentLoadedPostUpdateBindings();
      }
    }

    private static void NotifyContentModified()
    {
      if (XmlDocumentContentModified != null)
      {
        XmlDocumentContentModified();
      }
    }

    private static void NotifySaved()
    {
      if (XmlDocumentSaved != null)
      {
        XmlDocumentSaved();
      }
    }

    /// <summary>
    /// Null until the first NewDocument or load; after that it is always a document that has passed
    /// EnsureDocHasRequiredNodes.
    /// </summary>
    private static XmlDocument s_xml_doc;

    /// <summary>
    /// An empty string means the document is unnamed. Save reads Length on it, so it must never be
    /// null.
    /// </summary>
    private static string s_current_file_name = "";

    public static string CurrentFileName { get { return s_current_file_name; } }

    public static XmlDocument Document
    {
      get 
      {
        // The first read builds the default document, which also raises the load events from
        // inside this getter.
        if (s_xml_doc == null)
        {
          NewDocument();
        }
        return s_xml_doc; 
      }
    }

    private static string xml_namespace = "http://www.veltelio.com/MachineDna";

    public static string Namespace { get { return xml_namespace; } }

    private MachineConfigurationIO() { } // Cannot instantiate

    /// <summary>
    /// Replaces the document with the default one and clears the name, so Save returns false until
    /// SaveAs gives it a path.
    /// </summary>
    public static void NewDocument()
    {
      XmlDocument xdoc = NewXmlDocument();
      LoadDocument(xdoc);

      s_current_file_name = "";
    }

    public static void LoadDocument(string file_name)
    {
      // Resetting first means that if Load throws, the earlier document is gone and the empty
      // default remains. On success the load events fire twice: once for the default document and
      // once for the file.
      NewDocument();

      /// Actual file content to use, default to empty
      XmlDocument xdoc = new XmlDocument();
      try
      {
        xdoc.Load(file_name);
        // The name is set only after Load succeeds, so a failed load keeps the empty name that
        // NewDocument set.
        s_current_file_name = file_name;

        LoadDocument(xdoc);
      }
      catch (Exception ex)
      {
        // The error is shown and not rethrown, so callers cannot tell from this method whether the
        // load worked.
        Utils.ShowMessage("Error loading file:\n\n" + ex.ToString());
      }
    }

    private static void LoadDocument(XmlDocument doc)
    {
      // Missing elements are added before the handlers below are attached, so filling them in does
      // not raise the modified event.
      EnsureDocHasRequiredNodes(doc);
      s_xml_doc = doc;
      NotifyLoaded();

      // These are attached after NotifyLoaded, so changes made by binding handlers during loading
      // are not reported. From here on, every insert, change or removal raises
      // XmlDocumentContentModified.
      s_xml_doc.NodeChanged += new XmlNodeChangedEventHandler(NodeChangedHandler);
      s_xml_doc.NodeInserted += new XmlNodeChangedEventHandler(NodeChangedHandler);
      s_xml_doc.NodeRemoved += new XmlNodeChangedEventHandler(NodeChangedHandler);
    }

    /// <summary>
    /// Any change will mark document as modified.
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    private static void NodeChangedHandler(object sender, XmlNodeChangedEventArgs e)
    {
      NotifyContentModified();
    }

    /// <summary>
    /// Save the document given path.
    /// </summary>
    /// <param name="path"></param>
    public static void SaveAs(string path)
    {
      s_current_file_name = path;
      Save();
    }

    /// <summary>
    /// Save the document. Return false if document not named yet.
    /// </summary>
    public static bool Save()
    {
      // An unnamed document is not written, and the caller gets false.
      if (s_current_file_name.Length == 0)
      {
        return false;
      }

      SaveDocument(s_current_file_name);
      return true;
    }

    private static void SaveDocument(string file_name)
    {
      // Output is indented, with each attribute on its own line. CloseOutput makes disposing the
      // writer close the file.
      XmlWriterSettings settings = new XmlWriterSettings();
      settings.CloseOutput = true;
      settings.Indent = true;
      settings.NewLineOnAttributes = true;

      // Save the changes to the XML document
      using (XmlWriter writer = XmlWriter.Create(file_name, settings))
      {
        s_xml_doc.Save(writer);
      }

      // Raised only after the writer is disposed, so the file is complete when subscribers run. An
      // exception from Create or Save skips it.
      NotifySaved();
    }

    private static XmlDocument NewXmlDocument()
    {
      // The root element is in Namespace, carries DocVersion 1 and has no children;
      // EnsureDocHasRequiredNodes adds them later.
      string default_doc = 
@"<?xml version=""1.0"" encoding=""utf-8""?>
<MachineDnaConfiguration xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""
  DocVersion=""1"" xmlns=""" + Namespace + @""">
</MachineDnaConfiguration>";

      XmlDocument xdoc = new XmlDocument();
      // Load the default file that has the XML declaration line
      xdoc.LoadXml(default_doc);

      return xdoc;
    }

    /// <summary>
    /// The name lookup is case-insensitive, so an existing element named mtdpath counts as MtdPath
    /// and no duplicate is added.
    /// </summary>
    public static void EnsureDocHasRequiredNodes(XmlDocument doc)
    {
      XmlNode node = doc.DocumentElement;

      string[] required_xml_nodes = new string[] {
        "CreateNewMtdFile",
        "MtdPath",
        "Template",
        "MachineToolDirectory",
        "SavePath",
        "MaximumFeedrate",
        "UniqueID",
        "TemplateIdentifier",
        "MaximumAccelerationXY",
        "MaximumAccelerationYZ",
        "MaximumAccelerationZX",
        "MaximumJerkXY",
        "MaximumJerkYZ",
        "MaximumJerkZX",
        "MinimumTimePerPoint",
        "MinimumTestedRadius",
        "UseArcs",
        "MaximumAccelerationXYValid",
        "MaximumAccelerationYZValid",
        "MaximumAccelerationZXValid",
        "MaximumJerkXYValid",
        "MaximumJerkYZValid",
        "MaximumJerkZXValid",
        "MinimumTimePerPointValid",
        "MinimumTestedRadiusValid",
        "UseArcsValid"
      };

      for (int i = 0; i < required_xml_nodes.Length; i++)
      {
        XmlNode child_node = XmlNodeUtils.GetChildXmlNode(node, required_xml_nodes[i]);

        // Require my node to exist.
        if (child_node == null)
        {
          // New elements are appended to the end of the root in list order; existing ones keep
          // their place.
          node.AppendChild(doc.CreateElement(required_xml_nodes[i], Namespace));
        }
      }

      // Without an mtd path a new MTD must be created; with one, only an explicit "false" is kept.
      string mtd_path = XmlNodeUtils.GetChildXmlNodeText(node, "MtdPath");
      // Example: if MtdPath is empty, CreateNewMtdFile becomes true even when it held false.
      if (string.IsNullOrEmpty(mtd_path))
      {
        XmlNode create_mtd = XmlNodeUtils.GetChildXmlNode(node, "CreateNewMtdFile");
        create_mtd.InnerText = "true";
      }
      else
      {
        XmlNode create_mtd = XmlNodeUtils.GetChildXmlNode(node, "CreateNewMtdFile");
        string create_mtd_str = XmlNodeUtils.GetChildXmlNodeText(node, "CreateNewMtdFile");
        if (!string.IsNullOrEmpty(create_mtd_str))
        {
          create_mtd_str = create_mtd_str.ToLower();
        }

        // After lower-casing, FALSE is kept as false, while empty, no or 0 all become true.
        if (create_mtd_str == "false")
        {
          create_mtd.InnerText = "false";
        }
        else
        {
          create_mtd.InnerText = "true";
        }
      }
    }
  }
}
