/*
 * Reads and writes the MachineDNA section of a machine tool description (.mtd) XML file, and
 * reports it in a flow document. PopulateDocWithInfo, GetCurrentValue and GetCurrentValueValid
 * load the file at the configured MtdPath and read each gene through GetMachineDNA. ExportValidDNA
 * either loads that file or builds a minimal machine document. For each gene it merges a value
 * from configuration, from the existing file or from a default, writes it through SetMachineDNA
 * and CreateAndSetDNA, and saves the result. When the result goes to a different path than the
 * loaded file, files referenced by path elements are copied into a directory named after the new
 * file, and their FILE attributes are rewritten. The name properties are shared by the reading and
 * writing code, so a gene is read back from the same element and attribute it was written to.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace MachineDna
{
  using Veltelio.Plugins.Localisation;
  using System.IO;
  using System.Windows;
  using System.Windows.Documents;
  using System.Xml;
  using System.Windows.Forms;

  /// <summary>
  /// Stateless helper: every member is static, and each public call loads, builds or saves its own
  /// XmlDocument.
  /// </summary>
  class MtdFileIO
  {
    #region Node names

    /// <summary>
    /// These element and attribute names define where GetMachineDNA looks and where SetMachineDNA
    /// and CreateAndSetDNA write. Renaming one changes both sides, and files written with the old
    /// name would then read as having no MachineDNA.
    /// </summary>
    private static string MachineDNANodeName
    {
      get
      {
        return "MachineDNA";
      }
    }

    private static string ModeNodeName
    {
      get
      {
        return "Mode";
      }
    }

    private static string MaximumAccelerationNodeName
    {
      get
      {
        return "MaximumAcceleration";
      }
    }

    private static string MaximumJerkNodeName
    {
      get
      {
        return "MaximumJerk";
      }
    }

    private static string MinimumTimePerPointNodeName
    {
      get
      {
        return "MinimumTimePerPoint";
      }
    }

    private static string MinimumTestedRadiusNodeName
    {
      get
      {
        return "MinimumTestedRadius";
      }
    }

    private static string MachineArcsNodeName
    {
      get
      {
        return "MachineArcs";
      }
    }

    private static string SmallCircleStableNodeName
    {
      get
      {
        return "SmallCircleStable";
      }
    }

    private static string XYNodeName
    {
      get
      {
        return "XY";
      }
    }

    private static string YZNodeName
    {
      get
      {
        return "YZ";
      }
    }

    private static string ZXNodeName
    {
      get
      {
        return "ZX";
      }
    }

    private static string ValueAttributeName
    {
      get
      {
        return "Value";
      }
    }

    private static string ValidAttributeName
    {
      get
      {
        return "Valid";
      }
    }

    private static string MachineDnaVersionAttributeName
    {
      get
      {
        return "Version";
      }
    }

    private static string TemplateIdentifierAttributeName
    {
      get
      {
        return "TemplateIdentifier";
      }
    }

    /// <summary>
    /// Compared case-insensitively in CopyDataAndFixupPathsForNode, so "Path" or "PATH" elements
    /// are also treated as file references.
    /// </summary>
    private static string PathNodeName
    {
      get
      {
        return "path";
      }
    }

    private static string MachinePartNodeName
    {
      get
      {
        return "machine_part";
      }
    }

    /// <summary>
    /// MachineDNA is inserted after the first root child whose name matches this
    /// case-insensitively.
    /// </summary>
    private static string HeadAttachNodeName
    {
      get
      {
        return "head_attach_point";
      }
    }

    private static string AxisNodeName
    {
      get
      {
        return "axis";
      }
    }

    private static string ControlInfoNodeName
    {
      get
      {
        return "control_info";
      }
    }

    private static string AxisAddressAttributeName
    {
      get
      {
        return "ADDRESS";
      }
    }

    private static string AxisMinAttributeName
    {
      get
      {
        return "MIN";
      }
    }

    private static string AxisMaxAttributeName
    {
      get
      {
        return "MAX";
      }
    }

    /// <summary>
    /// Holds a file path that CopyDataAndFixupPathsForNode resolves against the directory of the
    /// loaded .mtd file.
    /// </summary>
    private static string FileAttributeName
    {
      get
      {
        return "FILE";
      }
    }
    #endregion

    /// <summary>
    /// Writes useful information about the mtd file into the passed in 
    /// flow document.
    /// </summary>
    /// <param name="flow_doc">
    /// The MS Windows text flow document for writing information to.
    /// </param>
    public static void PopulateDocWithInfo(FlowDocument flow_doc)
    {
      // Writes a title and then either a single explanatory paragraph or a three-column table with
      // one row per gene. The file is read fresh from MtdPath on every call.
      TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

      FlowDocUtils.AddTitle(flow_doc, tm.Translate(".mtd file"));

      // Information about the .mtd file
      if (MachineConfigurationUtils.IsMtdValid == false)
      {
        // Returning here means no file access is attempted when the configuration already marks
        // the .mtd file as invalid.
        FlowDocUtils.AddParagraph(flow_doc, tm.Translate("A valid .mtd file has not been specified."));
        return;
      }
      string mtd_path = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath);
      FlowDocUtils.AddParagraph(flow_doc, tm.Translate("The .mtd file path is:") + " " + MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath));
      FlowDocUtils.AddTitle(flow_doc, tm.Translate("Existing MachineDNA information in the .mtd file"));

      // Only read here, so whitespace handling does not matter, unlike the export path.
      XmlDocument xml_doc = new XmlDocument();
      // Any exception from loading or from formatting rows replaces the whole table with one error
      // paragraph. That includes the "Unknown gene type" throw and an unrecognised MachineArcs
      // value reaching InterpretXmlBool at the Bool case.
      try
      {
        xml_doc.Load(mtd_path);
        // Load existing MachineDNA
        XmlNode root_node = xml_doc.DocumentElement;
        XmlNode dna_node = XmlNodeUtils.GetChildXmlNode(root_node, MachineDNANodeName);

        if (dna_node != null)
        {
          // Insert MachineDNA into table
          List<string> column_names = new List<string>(new string[] {
                tm.Translate("MachineDNA parameter"),
                tm.Translate("Parameter value"),
                tm.Translate("Parameter valid") });
          List<double> column_widths = new List<double>(new double[] { 200, 150, 150 });
          List<List<string>> table_data = new List<List<string>>();

          // One row per gene, in the order Enum.GetValues returns them.
          foreach (MachineDnaGene gene in Enum.GetValues(typeof(MachineDnaGene)))
          {
            string gene_name = GeneName(gene);
            string val = GetMachineDNA(dna_node, gene, MachineDnaData.Value);
            // For TemplateIdentifier and MachineDNAVersion, GetMachineDNA ignores the Valid
            // request and returns the value attribute again. A template identifier of "Unknown"
            // therefore reaches the validity parse below as "Unknown", and its valid column shows
            // "No".
            string val_valid = GetMachineDNA(dna_node, gene, MachineDnaData.Valid);

            // GetMachineDNA returns "" when the gene's element is missing, so a gene without an
            // element falls through to the "No MachineDNA value" row.
            if (string.IsNullOrEmpty(val) == false && string.IsNullOrEmpty(val_valid) == false)
            {
              MachineDnaGeneType gene_type = GeneType(gene);
              string val_formatted = "";

              switch (gene_type)
              {
                case MachineDnaGeneType.Time:
                  val_formatted = GuiUtils.FormatDouble(val) + " " + tm.Translate("s");
                  break;
                case MachineDnaGeneType.Bool:
                  val_formatted = InterpretXmlBool(val) ? tm.Translate("Yes") : tm.Translate("No");
                  break;
                case MachineDnaGeneType.Acceleration:
                  // Acceleration and jerk share the length conversion and differ only in the
                  // appended exponent, giving for example "<length>/s²" and "<length>/s³".
                  val_formatted = GuiUtils.FormattedConvertFromMM(val) + "/" + tm.Translate("s") + "²";
                  break;
                case MachineDnaGeneType.Jerk:
                  val_formatted = GuiUtils.FormattedConvertFromMM(val) + "/" + tm.Translate("s") + "³";
                  break;
                case MachineDnaGeneType.Length:
                  val_formatted = GuiUtils.FormattedConvertFromMM(val);
                  break;
                case MachineDnaGeneType.String:
                  val_formatted = val;
                  break;
                default:
                  throw new Exception("Unknown gene type");
              }

              string val_valid_formatted = tm.Translate("n/a");
              // A validity string other than 0/1/true/false/yes/no makes InterpretXmlBool throw,
              // and the row then shows "No" rather than aborting the whole table.
              try
              {
                if (InterpretXmlBool(val_valid)) val_valid_formatted = tm.Translate("Yes");
                else val_valid_formatted = tm.Translate("No");
              }
              catch (Exception)
              {
                val_valid_formatted = tm.Translate("No");
              }

              table_data.Add(new List<string>(new string[] {
                gene_name,
                val_formatted,
                val_valid_formatted }));
            }
            else
            {
              // The value column is left as a translated placeholder and the row is still added,
              // so the table always has one row per gene.
              table_data.Add(new List<string>(new string[] {
                gene_name,
                tm.Translate("No MachineDNA value"),
                tm.Translate("No") }));
            }
          }

          FlowDocUtils.AddParagraph(flow_doc, tm.Translate("The .mtd file currently contains the following information, which will be replaced if the results are exported to a new .mtd file:"));
          FlowDocUtils.AddTable(flow_doc, column_names, column_widths, table_data, true);
        }
        else
        {
          FlowDocUtils.AddParagraph(flow_doc, tm.Translate("The .mtd file does not currently contain any MachineDNA."));
        }
      }
      catch (Exception)
      {
        FlowDocUtils.AddParagraph(flow_doc, tm.Translate("An error occured when attempting to read the .mtd file."));
        return;
      }
    }

    /// <summary>
    /// Returns null when there is no MachineDNA node, "" when the gene's element is missing, and
    /// otherwise whatever XmlNodeUtils.GetXmlNodeAttributeText returns for the chosen attribute.
    /// Throws on a gene or data type it does not list.
    /// </summary>
    private static string GetMachineDNA(XmlNode mdna_node, MachineDnaGene gene, MachineDnaData data_type)
    {
      if (mdna_node == null) return null;

      string node_name = "";
      string attrib_name = "";

      // Only flagged genes choose between the Value and Valid attributes. For the two unflagged
      // genes the gene switch below sets the attribute, so data_type has no effect on them.
      if (RequiresValidFlag(gene))
      {
        switch (data_type)
        {
          case MachineDnaData.Value:
            attrib_name = ValueAttributeName;
            break;
          case MachineDnaData.Valid:
            attrib_name = ValidAttributeName;
            break;
          default:
            throw new Exception("Unknown DNA data type enum");
        }
      }

      // Most genes live under the Mode child. Version and template identifier are attributes on
      // the MachineDNA element itself, as SetMachineDNA writes them, so they skip the descent into
      // Mode.
      bool root_is_mode_node = true;

      switch (gene)
      {
        case MachineDnaGene.MachineDNAVersion:
          attrib_name = MachineDnaVersionAttributeName;
          root_is_mode_node = false;
          break;
        case MachineDnaGene.TemplateIdentifier:
          attrib_name = TemplateIdentifierAttributeName;
          root_is_mode_node = false;
          break;
        case MachineDnaGene.MinimumTimePerPoint:
          node_name = MinimumTimePerPointNodeName;
          break;
        case MachineDnaGene.MinimumTestedRadius:
          node_name = MinimumTestedRadiusNodeName;
          break;
        case MachineDnaGene.MachineArcs:
          node_name = MachineArcsNodeName;
          break;
        case MachineDnaGene.MaximumAccelerationXY:
          // Nested genes are passed as a dotted path, for example "MaximumAcceleration.XY",
          // mirroring the container and child that SetMachineDNA creates.
          node_name = MaximumAccelerationNodeName + "." + XYNodeName;
          break;
        case MachineDnaGene.MaximumAccelerationYZ:
          node_name = MaximumAccelerationNodeName + "." + YZNodeName;
          break;
        case MachineDnaGene.MaximumAccelerationZX:
          node_name = MaximumAccelerationNodeName + "." + ZXNodeName;
          break;
        case MachineDnaGene.MaximumJerkXY:
          node_name = MaximumJerkNodeName + "." + XYNodeName;
          break;
        case MachineDnaGene.MaximumJerkYZ:
          node_name = MaximumJerkNodeName + "." + YZNodeName;
          break;
        case MachineDnaGene.MaximumJerkZX:
          node_name = MaximumJerkNodeName + "." + ZXNodeName;
          break;
        default:
          throw new Exception("Unknown DNA gene enum");
      }

      // Reassigns the parameter, so the following lookup is relative to Mode rather than to
      // MachineDNA.
      if (root_is_mode_node) mdna_node = XmlNodeUtils.GetChildXmlNode(mdna_node, ModeNodeName);

      XmlNode data_node = XmlNodeUtils.GetChildXmlNode(mdna_node, node_name);

      if (data_node == null) return "";
      return XmlNodeUtils.GetXmlNodeAttributeText(data_node, attrib_name);
    }

    /// <summary>
    /// Builds the MachineDNA, Mode, MaximumAcceleration and MaximumJerk skeleton on demand, then
    /// writes one gene. Every new element is created in the root's namespace URI. Without that, an
    /// element under a root with a default xmlns would be saved with its own empty xmlns.
    /// </summary>
    private static void SetMachineDNA(XmlDocument mtd_doc, MachineDnaGene gene, string value, bool valid)
    {
      XmlNode root_node = mtd_doc.DocumentElement;
      string ns = root_node.NamespaceURI;
      XmlNode mdna_node = XmlNodeUtils.GetChildXmlNode(root_node, MachineDNANodeName);
      // Remembered so the closing whitespace before </MachineDNA> is added only when the element
      // was created in this call.
      bool mdna_added = false;

      if (mdna_node == null)
      {
        mdna_node = mtd_doc.CreateElement(MachineDNANodeName, ns);
        mdna_added = true;

        // Try and find head attachment node, so that we can add MachineDNA after it
        XmlNode head_attach_node = null;
        // If no head attachment point exists, head_attach_node stays null, and XmlNode.InsertAfter
        // with a null reference inserts at the start of the root's children.
        foreach (XmlNode node in root_node.ChildNodes)
        {
          if (node.Name.ToLower() == HeadAttachNodeName.ToLower())
          {
            head_attach_node = node;
            break;
          }
        }

        // Create a few empty lines and comment before the MachineDNA node
        XmlWhitespace new_whitespace3 = mtd_doc.CreateWhitespace("\n\n  ");
        // Each node is inserted after the one before it, producing "\n\n  <!-- The MachineDNA
        // -->\n  <MachineDNA>" as a block after the head attachment point.
        root_node.InsertAfter(new_whitespace3, head_attach_node);
        XmlComment new_comment = mtd_doc.CreateComment(" The MachineDNA ");
        root_node.InsertAfter(new_comment, new_whitespace3);
        XmlWhitespace new_whitespace = mtd_doc.CreateWhitespace("\n  ");
        root_node.InsertAfter(new_whitespace, new_comment);
        root_node.InsertAfter(mdna_node, new_whitespace);
      }

      XmlNode mode_node = XmlNodeUtils.GetChildXmlNode(mdna_node, ModeNodeName);
      {
        bool mode_node_added = false;
        if (mode_node == null)
        {
          mode_node = mtd_doc.CreateElement(ModeNodeName, ns);
          // Whitespace is appended before the element so it starts on its own line, indented four
          // spaces under MachineDNA.
          mdna_node.AppendChild(mtd_doc.CreateWhitespace("\n    "));
          mdna_node.AppendChild(mode_node);
          mode_node_added = true;
        }

        // Both containers are ensured on every call, whatever the gene, so the skeleton is
        // complete after the first call and later calls find the existing nodes.
        XmlNode max_accel_node = XmlNodeUtils.GetChildXmlNode(mode_node, MaximumAccelerationNodeName);
        if (max_accel_node == null)
        {
          max_accel_node = mtd_doc.CreateElement(MaximumAccelerationNodeName, ns);
          mode_node.AppendChild(mtd_doc.CreateWhitespace("\n      "));
          mode_node.AppendChild(max_accel_node);
          // This trailing whitespace inside the empty container is what CreateAndSetDNA later
          // finds as the first whitespace node and inserts children in front of, so
          // </MaximumAcceleration> stays on its own indented line.
          max_accel_node.AppendChild(mtd_doc.CreateWhitespace("\n      "));
        }
        XmlNode max_jerk_node = XmlNodeUtils.GetChildXmlNode(mode_node, MaximumJerkNodeName);
        if (max_jerk_node == null)
        {
          max_jerk_node = mtd_doc.CreateElement(MaximumJerkNodeName, ns);
          mode_node.AppendChild(mtd_doc.CreateWhitespace("\n      "));
          mode_node.AppendChild(max_jerk_node);
          max_jerk_node.AppendChild(mtd_doc.CreateWhitespace("\n      "));
        }
        // Closing whitespace goes in only for containers created in this call, after their
        // children. On later calls the existing closing whitespace is reused, and appending more
        // would accumulate blank lines.
        if (mode_node_added) mode_node.AppendChild(mtd_doc.CreateWhitespace("\n    "));
        if (mdna_added) mdna_node.AppendChild(mtd_doc.CreateWhitespace("\n  "));

        switch (gene)
        {
          case MachineDnaGene.MachineDNAVersion:
            // Written as plain attributes on MachineDNA with no Valid attribute, so the valid
            // argument is ignored for these two genes.
            XmlNodeUtils.SetXmlNodeAttributeText(mdna_node, mtd_doc, MachineDnaVersionAttributeName, value);
            break;
          case MachineDnaGene.TemplateIdentifier:
            XmlNodeUtils.SetXmlNodeAttributeText(mdna_node, mtd_doc, TemplateIdentifierAttributeName, value);
            break;
          case MachineDnaGene.MinimumTimePerPoint:
            // The indent is 6 spaces for direct children of Mode and 8 for children of the
            // acceleration and jerk containers, matching their nesting depth.
            CreateAndSetDNA(mode_node, mtd_doc, MinimumTimePerPointNodeName, 6, value, valid);
            break;
          case MachineDnaGene.MinimumTestedRadius:
            CreateAndSetDNA(mode_node, mtd_doc, MinimumTestedRadiusNodeName, 6, value, valid);
            break;
          case MachineDnaGene.MachineArcs:
            // Deal with returned boolean types
            value = value.ToLower().Trim();
            if (value == "true")
              value = "1";
            else if (value == "false")
              value = "0";
            CreateAndSetDNA(mode_node, mtd_doc, MachineArcsNodeName, 6, value, valid);
            break;
          case MachineDnaGene.MaximumAccelerationXY:
            CreateAndSetDNA(max_accel_node, mtd_doc, XYNodeName, 8, value, valid);
            break;
          case MachineDnaGene.MaximumAccelerationYZ:
            CreateAndSetDNA(max_accel_node, mtd_doc, YZNodeName, 8, value, valid);
            break;
          case MachineDnaGene.MaximumAccelerationZX:
            CreateAndSetDNA(max_accel_node, mtd_doc, ZXNodeName, 8, value, valid);
            break;
          case MachineDnaGene.MaximumJerkXY:
            CreateAndSetDNA(max_jerk_node, mtd_doc, XYNodeName, 8, value, valid);
            break;
          case MachineDnaGene.MaximumJerkYZ:
            CreateAndSetDNA(max_jerk_node, mtd_doc, YZNodeName, 8, value, valid);
            break;
          case MachineDnaGene.MaximumJerkZX:
            CreateAndSetDNA(max_jerk_node, mtd_doc, ZXNodeName, 8, value, valid);
            break;
          default:
            throw new Exception("Unknown DNA gene enum");
        }
      }
    }

    /// <summary>
    /// Finds or creates the named child and then overwrites its Value and Valid attributes. An
    /// existing child keeps its position and its other attributes.
    /// </summary>
    private static void CreateAndSetDNA(XmlNode parent_node, XmlDocument mtd_doc, string node_name, int num_spaces, string value, bool valid)
    {
      XmlNode dna_node = XmlNodeUtils.GetChildXmlNode(parent_node, node_name);

      if (dna_node == null)
      {
        XmlNode root_node = mtd_doc.DocumentElement;
        string ns = root_node.NamespaceURI;
        dna_node = mtd_doc.CreateElement(node_name, ns);

        XmlNode last_real_node = null;
        XmlNode first_whitespace_node = null;
        // Collects the last child that is not XmlWhitespace (comments count as real nodes) and the
        // first whitespace child. Together these decide where a new element goes.
        foreach (XmlNode node in parent_node)
        {
          if ((node is XmlWhitespace) == false)
          {
            last_real_node = node;
          }
          else if (first_whitespace_node == null)
          {
            first_whitespace_node = node;
          }
        }

        // For num_spaces 8 this gives "\n" followed by eight spaces.
        string spaces = "\n" + "".PadLeft(num_spaces);
        XmlNode new_whitespace = mtd_doc.CreateWhitespace(spaces);
        // In a container holding only "\n      " before its closing tag, the new whitespace and
        // element go in front of it, giving "\n        <XY .../>\n      ". Otherwise they follow
        // the last real child, which keeps existing closing whitespace last.
        if (last_real_node == null)
        {
          if (first_whitespace_node == null)
            parent_node.AppendChild(new_whitespace);
          else
            parent_node.InsertBefore(new_whitespace, first_whitespace_node);
        }
        else
        {
          parent_node.InsertAfter(new_whitespace, last_real_node);
        }
        parent_node.InsertAfter(dna_node, new_whitespace);
      }
      XmlNodeUtils.SetXmlNodeAttributeText(dna_node, mtd_doc, ValueAttributeName, value);
      // Stored as "1"/"0", which both InterpretXmlBool and the exact "1" check in
      // GetCurrentValueValid accept.
      XmlNodeUtils.SetXmlNodeAttributeText(dna_node, mtd_doc, ValidAttributeName, valid ? "1" : "0");
    }

    /// <summary>
    /// Translated label for the first table column. A gene not listed here throws, which
    /// PopulateDocWithInfo turns into its error paragraph.
    /// </summary>
    private static string GeneName(MachineDnaGene gene)
    {
      TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

      switch (gene)
      {
        case MachineDnaGene.MinimumTimePerPoint:
          return tm.Translate("Minimum time per point");
        case MachineDnaGene.MinimumTestedRadius:
          return tm.Translate("Minimum tested radius");
        case MachineDnaGene.MachineArcs:
          return tm.Translate("Machine arcs");
        case MachineDnaGene.MaximumAccelerationXY:
          return tm.Translate("Maximum acceleration XY");
        case MachineDnaGene.MaximumAccelerationYZ:
          return tm.Translate("Maximum acceleration YZ");
        case MachineDnaGene.MaximumAccelerationZX:
          return tm.Translate("Maximum acceleration ZX");
        case MachineDnaGene.MaximumJerkXY:
          return tm.Translate("Maximum jerk XY");
        case MachineDnaGene.MaximumJerkYZ:
          return tm.Translate("Maximum jerk YZ");
        case MachineDnaGene.MaximumJerkZX:
          return tm.Translate("Maximum jerk ZX");
        case MachineDnaGene.MachineDNAVersion:
          return tm.Translate("MachineDNA version");
        case MachineDnaGene.TemplateIdentifier:
          return tm.Translate("Template identifier");
        default:
          throw new Exception("Unknown DNA gene enum");
      }
    }

    /// <summary>
    /// Chooses the formatting branch in PopulateDocWithInfo. The two identifier-like genes are
    /// shown as raw strings.
    /// </summary>
    private static MachineDnaGeneType GeneType(MachineDnaGene gene)
    {
      switch (gene)
      {
        case MachineDnaGene.MinimumTimePerPoint:
          return MachineDnaGeneType.Time;
        case MachineDnaGene.MinimumTestedRadius:
          return MachineDnaGeneType.Length;
        case MachineDnaGene.MachineArcs:
          return MachineDnaGeneType.Bool;
        case MachineDnaGene.MaximumAccelerationXY:
        case MachineDnaGene.MaximumAccelerationYZ:
        case MachineDnaGene.MaximumAccelerationZX:
          return MachineDnaGeneType.Acceleration;
        case MachineDnaGene.MaximumJerkXY:
        case MachineDnaGene.MaximumJerkYZ:
        case MachineDnaGene.MaximumJerkZX:
          return MachineDnaGeneType.Jerk;
        case MachineDnaGene.TemplateIdentifier:
        case MachineDnaGene.MachineDNAVersion:
          return MachineDnaGeneType.String;
        default:
          throw new Exception("Unknown DNA gene enum");
      }
    }

    /// <summary>
    /// Accepts six spellings after trimming and lowercasing, so " YES " returns true. Anything
    /// else, and null through Trim, throws. Three of the four calls in this class catch that
    /// locally and treat it as false or "No".
    /// </summary>
    private static bool InterpretXmlBool(string xml)
    {
      xml = xml.Trim().ToLower();
      switch (xml)
      {
        case "0":
        case "false":
        case "no":
          return false;
        case "1":
        case "true":
        case "yes":
          return true;
        default:
          throw new Exception("Failed to interpret XML boolean value");
      }
    }

    /// <summary>
    /// Maps a gene to the configuration key holding its measured value; MachineArcs maps to
    /// UseArcs. MachineDNAVersion has no case and throws, so ExportValidDNA takes the version from
    /// MachineDnaVersion.Version instead of calling this.
    /// </summary>
    private static MachineConfigParameter MachineDnaGeneToConfigParameter(MachineDnaGene gene)
    {
      switch (gene)
      {
        case MachineDnaGene.MaximumAccelerationXY:
          return MachineConfigParameter.MaximumAccelerationXY;
        case MachineDnaGene.MaximumAccelerationYZ:
          return MachineConfigParameter.MaximumAccelerationYZ;
        case MachineDnaGene.MaximumAccelerationZX:
          return MachineConfigParameter.MaximumAccelerationZX;
        case MachineDnaGene.MaximumJerkXY:
          return MachineConfigParameter.MaximumJerkXY;
        case MachineDnaGene.MaximumJerkYZ:
          return MachineConfigParameter.MaximumJerkYZ;
        case MachineDnaGene.MaximumJerkZX:
          return MachineConfigParameter.MaximumJerkZX;
        case MachineDnaGene.MinimumTimePerPoint:
          return MachineConfigParameter.MinimumTimePerPoint;
        case MachineDnaGene.MinimumTestedRadius:
          return MachineConfigParameter.MinimumTestedRadius;
        case MachineDnaGene.MachineArcs:
          return MachineConfigParameter.UseArcs;
        case MachineDnaGene.TemplateIdentifier:
          return MachineConfigParameter.TemplateIdentifier;
        default:
          throw new Exception("machine dna enum doesn't correspond to machine config param enum");
      }
    }

    /// <summary>
    /// Exports to a new mtd file or the included mtd file.
    /// </summary>
    /// <param name="new_mtd_filename">
    /// Set to the MTD filename for the .mtd file to save it to.
    /// </param>
    public static void ExportValidDNA(string new_mtd_filename)
    {
      // Any failure below is reported through a single message at the end, and the save is skipped
      // when the failure happens before it.
      TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

      XmlDocument mtd_doc = new XmlDocument();
      // Keeps the loaded file's whitespace nodes. SetMachineDNA and CreateAndSetDNA depend on
      // these to place new elements and keep the saved file's indentation.
      mtd_doc.PreserveWhitespace = true;
      try
      {
        // See if we should and in fact want to create a new MTD file
        bool? create_new_mtd_file = XmlNodeUtils.InterpretXmlBool(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile));
        string old_mtd_path = null;
        if (create_new_mtd_file.HasValue == false || create_new_mtd_file.Value == false)
        {
          old_mtd_path = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath);
          mtd_doc.Load(old_mtd_path);
        }
        else
        {
          // A minimal machine document with a default namespace and a head attachment point, so
          // MachineDNA is inserted after that point. old_mtd_path stays null on this branch, which
          // later skips data copying.
          string xml_string =
            "<?xml version=\"1.0\" ?> " +
            "\n<machine xmlns=\"x-schema:PowermillMachineTool\" POST=\"wsmodel.*\"> " +
              "\n  <table_attach_point PART=\"table\" X=\"0\" Y=\"0\" Z=\"0\" />" +
              "\n  <head_attach_point PART=\"head\" X=\"0\" Y=\"0\" Z=\"100\" I=\"0\" J=\"0\" K=\"1\" />" +
              "\n  <machine_part NAME=\"table\" />" +
              "\n  <machine_part NAME=\"head\" />" +
            "\n</machine>\n";

          mtd_doc.LoadXml(xml_string);
        }

        XmlNode root_node = mtd_doc.DocumentElement;
        // Despite its name, this is the MachineDNA element. It is null for the generated document,
        // and GetMachineDNA then returns null, which counts as no existing value.
        XmlNode mdna_mode_node = XmlNodeUtils.GetChildXmlNode(root_node, MachineDNANodeName);

        // Only warn about new MachineDNA if we aren't creating a new file
        if (mdna_mode_node != null)
        {
          string old_dna_version_str = GetMachineDNA(mdna_mode_node, MachineDnaGene.MachineDNAVersion, MachineDnaData.Value);
          if (!string.IsNullOrEmpty(old_dna_version_str))
          {
            // Only "major.minor.patch" strings with exactly three parts are checked, and only
            // major and minor are compared. A file at 2.1.0 against a current 2.0.x prompts,
            // because 2 equals 2 and 1 exceeds 0. Unparsable parts are ignored and the export goes
            // ahead.
            string[] split = old_dna_version_str.Split(new char[] { '.' });
            if (split.Count() == 3)
            {
              try
              {
                int old_major_ver = int.Parse(split[0]);
                int old_minor_ver = int.Parse(split[1]);

                if (old_major_ver > MachineDnaVersion.Major || (old_major_ver == MachineDnaVersion.Major && old_minor_ver > MachineDnaVersion.Minor))
                {
                  System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show("The .mtd file contains MachineDNA written by a newer version of the MachineDNA profiler.  Are you sure you want to overwrite it?", tm.Translate("Overwrite newer MachineDNA?"), System.Windows.Forms.MessageBoxButtons.YesNo);
                  if (result == System.Windows.Forms.DialogResult.No)
                  {
                    // Returning here leaves the document unsaved and unchanged on disk.
                    return;
                  }
                }
              }
              catch(Exception)
              {
              }
            }
          }
        }

        // Per gene: use the configured value if it is non-empty and, for flagged genes, its
        // configured valid flag reads true. Otherwise fall back to the file's value. If neither
        // qualifies, write the default with Valid="0".
        foreach (MachineDnaGene gene in Enum.GetValues(typeof(MachineDnaGene)))
        {
          string value;
          if (gene == MachineDnaGene.MachineDNAVersion)
          {
            value = MachineDnaVersion.Version;
          }
          else
          {
            value = MachineConfigurationUtils.GetConfigurationInfo(MachineDnaGeneToConfigParameter(gene)).Trim();
          }

          // MachineDNAVersion always has a non-empty value here as long as
          // MachineDnaVersion.Version is non-empty. It needs no flag, so it is always rewritten to
          // the current version.
          bool valid = !string.IsNullOrEmpty(value);

          if (valid && RequiresValidFlag(gene))
          {
            string valid_str = null;
            valid_str = MachineConfigurationUtils.GetConfigurationValidInfo(MachineDnaGeneToConfigParameter(gene)).Trim();
            try
            {
              valid = InterpretXmlBool(valid_str);
            }
            catch
            {
              valid = false;
            }
          }

          if (valid == false)
          {
            // For a flagged gene whose file value exists but whose Valid reads "0", valid ends
            // false. The stored value is then replaced by the default, for example "0.0" with
            // Valid="0".
            value = GetMachineDNA(mdna_mode_node, gene, MachineDnaData.Value);
            valid = !string.IsNullOrEmpty(value);
            if (valid && RequiresValidFlag(gene))
            {
              string valid_str = GetMachineDNA(mdna_mode_node, gene, MachineDnaData.Valid);
              try
              {
                valid = InterpretXmlBool(valid_str);
              }
              catch
              {
                valid = false;
              }

              // A flagged gene already stored as valid is left untouched in the file and
              // SetMachineDNA is skipped. An unflagged gene with a non-empty file value continues
              // to SetMachineDNA and is rewritten with that same value.
              if (valid) continue;
            }
          }

          if (valid == false)
          {
            // Reached only when neither the configuration nor the file gives a usable value.
            value = GetDefaultValue(gene);
          }

          SetMachineDNA(mtd_doc, gene, value, valid);
        }

        // An empty filename, from the caller or from a cancelled dialog, means the document is
        // built but never saved.
        if (string.IsNullOrEmpty(new_mtd_filename))
        {
          // Get a new MTD filename using a save file dialog
          SaveFileDialog save_file_dialog = new SaveFileDialog();
          save_file_dialog.Filter = tm.Translate("MTD files|*.mtd");
          save_file_dialog.Title = tm.Translate("Save an .mtd file");
          save_file_dialog.ShowDialog();

          // If the user cancels, FileName will return "".
          new_mtd_filename = save_file_dialog.FileName;
        }


        if (string.IsNullOrEmpty(new_mtd_filename) == false)
        {
          // Strips the extension to name the data directory, so "C:\m\lathe.mtd" uses
          // "C:\m\lathe". The new .mtd therefore sits beside its data directory.
          string extless_new_mtd_filename = new_mtd_filename.Replace(Path.GetExtension(new_mtd_filename), "");
          // Copying happens only when an existing file was loaded and the target differs from it,
          // ignoring case and surrounding spaces. It runs before Save so that the saved FILE
          // attributes point to the copies.
          if (old_mtd_path != null && old_mtd_path.ToLower().Trim() != new_mtd_filename.ToLower().Trim())
          {
            CopyDataAndFixupPaths(mtd_doc, extless_new_mtd_filename, old_mtd_path);
          }

          // Save the .mtd file
          mtd_doc.Save(new_mtd_filename);
        }
      }
      catch (Exception)
      {
        Utils.ShowMessage(tm.Translate("An error occured whilst writing the .mtd file."));
      }
    }

    /// <summary>
    /// If the user declines to replace an existing data directory, this returns without copying.
    /// ExportValidDNA still saves, and the FILE attributes remain relative to the old location.
    /// </summary>
    private static void CopyDataAndFixupPaths(XmlDocument mtd_doc, string new_data_path, string old_mtd_path)
    {
      TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

      if (Directory.Exists(new_data_path))
      {
        DialogResult result = System.Windows.Forms.MessageBox.Show("The .mtd data directory already exists.  Do you want to replace it?", tm.Translate("Replace .mtd data directory"), System.Windows.Forms.MessageBoxButtons.YesNo);
        if (result == DialogResult.No)
        {
          return;
        }

        // Recursive delete: every file in the existing directory is removed before the copies are
        // made.
        Directory.Delete(new_data_path, true);
      }

      Directory.CreateDirectory(new_data_path);

      // Relative FILE paths in the loaded file are resolved against the directory containing it.
      FileInfo fileinfo = new FileInfo(old_mtd_path);
      DirectoryInfo old_dir_info = fileinfo.Directory;

      // Copy data and fixup file paths recursively
      CopyDataAndFixupPathsForNode(mtd_doc.DocumentElement, new_data_path, old_dir_info.FullName);
    }

    /// <summary>
    /// Walks every child depth-first. Path elements are handled and not descended into, and all
    /// other nodes are recursed into. The new_data_path directory must already exist.
    /// </summary>
    private static void CopyDataAndFixupPathsForNode(XmlNode node, string new_data_path, string root_path)
    {
      DirectoryInfo di = new DirectoryInfo(new_data_path);
      // The last path segment, for example "lathe" for "C:\m\lathe", is used to build paths
      // relative to the saved .mtd file.
      string new_data_dir_name = di.Name;

      foreach (XmlNode mach_child in node)
      {
        if (mach_child.Name.ToLower() == PathNodeName.ToLower())
        {
          XmlAttribute attrib = XmlNodeUtils.GetXmlNodeAttribute(mach_child, FileAttributeName);
          if (attrib != null)
          {
            // Get full path of file in original location
            string old_file_path = Path.Combine(root_path, attrib.InnerText);

            // Only the file name is kept, so files from different source folders all land directly
            // in the one data directory.
            string file_name = Path.GetFileName(old_file_path);

            // Construct new file path
            string new_file_path = Path.Combine(new_data_path, file_name);

            // Copy file from original to new file path
            if (File.Exists(old_file_path))
            {
              int name_index = 1;
              // Avoids overwriting an earlier copy by numbering: if "part.stl" is taken, it tries
              // "part_1.stl", then "part_2.stl", and so on.
              while (File.Exists(new_file_path))
              {
                file_name = Path.GetFileNameWithoutExtension(old_file_path) + "_" + name_index++ + Path.GetExtension(old_file_path);
                new_file_path = Path.Combine(new_data_path, file_name);
              }
              // File.Copy without the overwrite flag. The loop above makes sure the target name is
              // free.
              File.Copy(old_file_path, new_file_path);

              // Make attribute text to point to the new file
              attrib.InnerText = new_data_dir_name + @"/" + file_name;
            }
          }
        }
        else
        {
          CopyDataAndFixupPathsForNode(mach_child, new_data_path, root_path);
        }
      }
    }

    /// <summary>
    /// Fallback values used by ExportValidDNA, always written with Valid="0". Numeric genes get
    /// "0.0", MachineArcs gets "1" (read as true), and the template identifier gets "Unknown". The
    /// version has no default and throws.
    /// </summary>
    public static string GetDefaultValue(MachineDnaGene gene)
    {
      switch (gene)
      {
        case MachineDnaGene.MachineArcs:
          return "1";
        case MachineDnaGene.MachineDNAVersion:
          throw new Exception("Shouldn't have a default value for the DNA version");
        case MachineDnaGene.TemplateIdentifier:
          return "Unknown";
        case MachineDnaGene.MaximumAccelerationXY:
        case MachineDnaGene.MaximumAccelerationYZ:
        case MachineDnaGene.MaximumAccelerationZX:
        case MachineDnaGene.MaximumJerkXY:
        case MachineDnaGene.MaximumJerkYZ:
        case MachineDnaGene.MaximumJerkZX:
        case MachineDnaGene.MinimumTimePerPoint:
        case MachineDnaGene.MinimumTestedRadius:
          return "0.0";
        default:
          throw new Exception("Unknown DNA gene enum");
      }
    }

    /// <summary>
    /// Loads the file on every call. Returns "" on any load or parse failure, null if the file has
    /// no MachineDNA element, and otherwise the gene's Value attribute (or "" when its element is
    /// missing).
    /// </summary>
    public static string GetCurrentValue(MachineDnaGene gene)
    {
      string ret_value = "";

      string mtd_path = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath);

      XmlDocument xml_doc = new XmlDocument();
      try
      {
        xml_doc.Load(mtd_path);
        // Load existing MachineDNA
        XmlNode root_node = xml_doc.DocumentElement;
        XmlNode dna_node = XmlNodeUtils.GetChildXmlNode(root_node, MachineDNANodeName);

        ret_value = GetMachineDNA(dna_node, gene, MachineDnaData.Value);
      }
      catch(Exception)
      {
      }

      return ret_value;
    }

    /// <summary>
    /// Only the exact string "1" counts as valid, unlike InterpretXmlBool, so "true" or "yes"
    /// return false. For the two unflagged genes this reads the value attribute instead, so it is
    /// true only if that value is literally "1".
    /// </summary>
    public static bool GetCurrentValueValid(MachineDnaGene gene)
    {
      bool ret_value = false;

      string mtd_path = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath);

      XmlDocument xml_doc = new XmlDocument();
      try
      {
        xml_doc.Load(mtd_path);
        // Load existing MachineDNA
        XmlNode root_node = xml_doc.DocumentElement;
        XmlNode dna_node = XmlNodeUtils.GetChildXmlNode(root_node, MachineDNANodeName);

        string str_value = GetMachineDNA(dna_node, gene, MachineDnaData.Valid);
        ret_value = str_value == "1" ? true : false;
      }
      catch(Exception)
      {
      }

      return ret_value;
    }

    /// <summary>
    /// These two genes are stored as attributes on the MachineDNA element without a Valid
    /// attribute. This test drives attribute selection in GetMachineDNA and skips the valid-flag
    /// checks in ExportValidDNA.
    /// </summary>
    private static bool RequiresValidFlag(MachineDnaGene gene)
    {
      // Version is known at code compile time so doesn't require valid flag
      return gene != MachineDnaGene.TemplateIdentifier && gene != MachineDnaGene.MachineDNAVersion;
    }
  }
}
