/*
 * Reads and writes single configuration values in the shared document from MachineConfigurationIO,
 * always fetching it through Document so that a default document is created on first use. Each
 * value lives in a child of the root element named by GetNodeName, and its paired flag lives in an
 * element with the same name plus Valid. On top of these accessors sit a check that the
 * configuration can drive a performance test and path helpers that join the save path and the
 * machine tool directory. It also has a routine that reloads config.xml from a machine tool
 * directory and repairs a moved .mtd path by asking the user, and a random ID generator.
 */
using System;
using System.Linq;
using System.Text;
using System.IO;
using System.Xml;

using Veltelio.Plugins.Localisation;

namespace MachineDna
{
  internal static class MachineConfigurationUtils
  {
    /// <summary>
    /// This is the file that ReimportConfigFile looks for inside a machine tool directory.
    /// </summary>
    public static string ConfigFileName { get { return @"config.xml"; } }

    /// <summary>
    /// Translation
    /// </summary>
    /// <param name="param"></param>
    /// <returns></returns>
    private static string GetNodeName(MachineConfigParameter param)
    {
      // Each enum member maps to the element of the same name. An unmapped member throws rather
      // than returning a wrong name, and the Valid element names are built by appending to these.
      switch (param)
      {
        case MachineConfigParameter.CreateNewMtdFile: return "CreateNewMtdFile";
        case MachineConfigParameter.MtdPath: return "MtdPath";
        case MachineConfigParameter.Template: return "Template";
        case MachineConfigParameter.MaximumFeedrate: return "MaximumFeedrate";
        case MachineConfigParameter.MachineToolDirectory: return "MachineToolDirectory";
        case MachineConfigParameter.SavePath: return "SavePath";
        case MachineConfigParameter.MaximumAccelerationXY: return "MaximumAccelerationXY";
        case MachineConfigParameter.MaximumAccelerationYZ: return "MaximumAccelerationYZ";
        case MachineConfigParameter.MaximumAccelerationZX: return "MaximumAccelerationZX";
        case MachineConfigParameter.MaximumJerkXY: return "MaximumJerkXY";
        case MachineConfigParameter.MaximumJerkYZ: return "MaximumJerkYZ";
        case MachineConfigParameter.MaximumJerkZX: return "MaximumJerkZX";
        case MachineConfigParameter.MinimumTimePerPoint: return "MinimumTimePerPoint";
        case MachineConfigParameter.MinimumTestedRadius: return "MinimumTestedRadius";
        case MachineConfigParameter.UseArcs: return "UseArcs";
        case MachineConfigParameter.TemplateIdentifier: return "TemplateIdentifier";
        case MachineConfigParameter.UniqueID: return "UniqueID";
        default: throw new Exception("Unknown machine config param enum");
      }
    }

    /// <summary>
    /// The XZ plane maps to the parameters spelled ZX, which match the element names.
    /// </summary>
    public static MachineConfigParameter AccelerationParameter(ExperimentPlane plane)
    {
      switch (plane)
      {
        case ExperimentPlane.XY: return MachineConfigParameter.MaximumAccelerationXY;
        case ExperimentPlane.YZ: return MachineConfigParameter.MaximumAccelerationYZ;
        case ExperimentPlane.XZ: return MachineConfigParameter.MaximumAccelerationZX;
        default: throw new Exception("Unknown plane enum");
      }
    }

    public static MachineConfigParameter JerkParameter(ExperimentPlane plane)
    {
      switch (plane)
      {
        case ExperimentPlane.XY: return MachineConfigParameter.MaximumJerkXY;
        case ExperimentPlane.YZ: return MachineConfigParameter.MaximumJerkYZ;
        case ExperimentPlane.XZ: return MachineConfigParameter.MaximumJerkZX;
        default: throw new Exception("Unknown plane enum");
      }
    }

    public static bool IsValidForPerformanceTest
    {
      get
      {
        // Checks run in order and the first failure returns false: an existing .mtd when none is
        // to be created, an existing template file, a non-empty machine tool directory, an
        // existing save directory, and a feed rate that Utils.ValidateInputBox accepts.
        XmlDocument xdoc = MachineConfigurationIO.Document;

        XmlNode node = xdoc.DocumentElement;

        // Check that we can create an mtd file...
        string create_path_str = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.CreateNewMtdFile));
        // A flag that is empty or false in any case means an existing .mtd is needed; true or any
        // other text skips this check.
        if (string.IsNullOrEmpty(create_path_str) || create_path_str.ToLower() == "false")
        {
          string mtd_path_str = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.MtdPath));

          // File.Exists returns false for an empty path, so an empty MtdPath fails here.
          if (!File.Exists(mtd_path_str))
          {
            return false;
          }
        }

        string template_path = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.Template));
        if (!File.Exists(template_path))
        {
          return false;
        }

        string machine_path = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.MachineToolDirectory));
        // Only emptiness is checked for the directory name; whether the directory exists is not
        // checked here.
        if (string.IsNullOrEmpty(machine_path))
        {
          return false;
        }

        string save_path = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.SavePath));
        if (string.IsNullOrEmpty(save_path))
        {
          return false;
        }

        if (!Directory.Exists(save_path))
        {
          return false;
        }

        string max_feed_rate = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.MaximumFeedrate));
        if (!Utils.ValidateInputBox(max_feed_rate))
        {
          return false;
        }

        return true;
      }
    }

    /// <summary>
    /// True only when the trimmed MtdPath names an existing file.
    /// </summary>
    public static bool IsMtdValid
    { 
      get { return File.Exists(GetConfigurationInfo(MachineConfigParameter.MtdPath)); }
    }

    public static string GetConfigurationInfo(MachineConfigParameter param)
    {
      XmlDocument xdoc = MachineConfigurationIO.Document;

      XmlNode node = xdoc.DocumentElement;

      // A missing element gives an empty string from GetChildXmlNodeText, so this never returns
      // null. Surrounding whitespace is removed.
      return XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(param)).Trim();
    }

    public static string GetConfigurationValidInfo(MachineConfigParameter param)
    {
      XmlDocument xdoc = MachineConfigurationIO.Document;

      XmlNode node = xdoc.DocumentElement;

      // Valid tags will have the word Valid at the end...
      return XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(param) + "Valid").Trim();
    }

    public static void SetConfigurationInfo(MachineConfigParameter param, string value)
    {
      XmlDocument xdoc = MachineConfigurationIO.Document;

      XmlNode node = xdoc.DocumentElement;

      // If the element is missing it is created and appended to the end of the root, and then its
      // text is replaced. Because the document's change handlers are attached, this raises the
      // modified event.
      XmlNode child = XmlNodeUtils.GetChildXmlNode(node, GetNodeName(param));
      if (child == null)
      {
        child = xdoc.CreateElement(GetNodeName(param));
        node.AppendChild(child);
      }

      child.InnerText = value;
    }

    public static void SetConfigurationValidInfo(MachineConfigParameter param, bool valid)
    {
      XmlDocument xdoc = MachineConfigurationIO.Document;

      XmlNode node = xdoc.DocumentElement;

      XmlNode child = XmlNodeUtils.GetChildXmlNode(node, GetNodeName(param) + "Valid");
      if (child == null)
      {
        child = xdoc.CreateElement(GetNodeName(param) + "Valid");
        node.AppendChild(child);
      }

      // The flag is stored as 1 or 0, and GetConfigurationValidInfo returns that text unchanged.
      child.InnerText = valid ? "1" : "0";
    }

    public static string MachineToolDirPath
    {
      get
      {
        XmlDocument xdoc = MachineConfigurationIO.Document;

        XmlNode node = xdoc.DocumentElement;

        // Returns SavePath and MachineToolDirectory joined with a backslash, but only when both
        // are non-empty and the joined directory exists; otherwise it returns an empty string.
        // Example: Out and Mill1 give Out\Mill1 if that folder exists. The values are not trimmed
        // here.
        string machine_tool_dir = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.MachineToolDirectory));
        if (string.IsNullOrEmpty(machine_tool_dir))
        {
          return "";
        }

        string path = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.SavePath));
        if (string.IsNullOrEmpty(path))
        {
          return "";
        }

        path = path + @"\" + machine_tool_dir;
        if (Directory.Exists(path))
        {
          return path;
        }

        return "";
      }
    }

    public static string MTDPath
    {
      get
      {
        XmlDocument xdoc = MachineConfigurationIO.Document;

        XmlNode node = xdoc.DocumentElement;

        // The text is not trimmed, and any path that is not an existing file gives an empty
        // string.
        string mtd_path = XmlNodeUtils.GetChildXmlNodeText(node, GetNodeName(MachineConfigParameter.MtdPath));
        if (!File.Exists(mtd_path))
        {
          return "";
        }

        return mtd_path;
      }
    }

    public static void UpdateTemplatePath(string template_path)
    {
      XmlDocument xdoc = MachineConfigurationIO.Document;

      XmlNode node = xdoc.DocumentElement;

      // Template is a required node, so after any load through MachineConfigurationIO this element
      // exists and child is not null.
      XmlNode child = XmlNodeUtils.GetChildXmlNode(node, GetNodeName(MachineConfigParameter.Template));
      child.InnerText = template_path;
    }

    /// <summary>
    /// Path of machine tool dir
    /// </summary>
    public static string OutputPath
    {
      get
      {
        // Unlike MachineToolDirPath, this uses trimmed values and checks nothing, so two empty
        // values give just a backslash.
        string machine_tool_dir = GetConfigurationInfo(MachineConfigParameter.MachineToolDirectory);
        string path = GetConfigurationInfo(MachineConfigParameter.SavePath);

        string final_path = path + @"\" + machine_tool_dir;

        return final_path;
      }
    }

    /// <summary>
    /// Loads config.xml from the directory, then checks the template file and, unless a new .mtd is
    /// to be created, the .mtd file, asking the user for a new location if it has moved. It returns
    /// false with a translated message at the first failure. It can also return true with a
    /// non-null message when the relocated .mtd has a different file name.
    /// </summary>
    public static bool ReimportConfigFile(string machine_tool_dir, out string message)
    {
      TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

      message = null;

      // Deal with config file.
      string config_file = machine_tool_dir + @"\" + MachineConfigurationUtils.ConfigFileName;
      if (!File.Exists(config_file))
      {
        message = tm.Translate("Machine tool directory doesn't contain the configuration file.");
        // A missing config file resets the document to the default, so the previous configuration
        // does not stay loaded.
        MachineConfigurationIO.NewDocument();
        return false;
      }
      // Load errors are shown inside LoadDocument and are not seen here; after a failed load, the
      // checks below run against the default document.
      MachineConfigurationIO.LoadDocument(config_file);

      // Deal with non matching template
      string nm_template_file = machine_tool_dir + @"\" + ControllerTemplateUtils.TemplateFileName;
      if (!File.Exists(nm_template_file))
      {
        message = tm.Translate("The template file is missing from the machine tool directory.");
        return false;
      }
      if (!ControllerTemplateUtils.UpdateMatchingTemplate(nm_template_file))
      {
        message = tm.Translate("The template previously specified cannot be located.");
        return false;
      }

      // Deal with mtd file (or create info)
      bool? create_mtd = XmlNodeUtils.InterpretXmlBool(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile));
      // A missing or unrecognised flag is treated like false, so the .mtd file must then be found.
      if (create_mtd == null || create_mtd == false)
      {
        // This is to be used to get the perf data from     
        string mtd_file = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath);
        if (!File.Exists(mtd_file))
        {
          string new_path;
          bool? result = LocateMtd(out new_path);
          // A null or false result from the dialog ends the re-import with a failure message.
          if (result == null || result == false)
          {
            message = tm.Translate("The .mtd file previously specified cannot be located.");
            return false;
          }

          // Now readjust path
          MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.MtdPath, new_path);

          string old_file_name = Path.GetFileName(mtd_file);
          string new_file_name = Path.GetFileName(new_path);
          if (old_file_name != new_file_name)
          {
            // Just let the user know
            message = tm.Translate("The .mtd file previously specified does not have the same name as the new .mtd file.");
          }

          mtd_file = new_path;
        }

        // The path from the dialog is checked again before success is reported.
        if (!File.Exists(mtd_file))
        {
          message = tm.Translate("The .mtd file previously specified cannot be located.");
          return false;
        }
      }

      return true;
    }

    /// <summary>
    /// Asks the user where the .mtd file is now (a WPF window, in its own method so that the
    /// re-import runs where WPF cannot).
    /// </summary>
    private static bool? LocateMtd(out string new_path)
    {
      LocateMTDWindow locate_mtd = new LocateMTDWindow();
      bool? result = locate_mtd.ShowDialog();
      new_path = locate_mtd.NewMTDPath;
      return result;
    }

    public static void RegenerateUniqueID()
    {
      int length = 8;

      Random rand_generator = new Random();

      StringBuilder builder = new StringBuilder(length);

      for (int i = 0; i < length; i++)
      {
        // Next(0, 25) returns 0 to 24, so each of the 8 characters is from A (65) to Y (89). For
        // example, 7 gives H.
        int unique_number = rand_generator.Next(0, 25);

        char ascii_char = (char)(65 + unique_number);

        builder.Append(ascii_char);
      }

      // The ID is stored through SetConfigurationInfo, so it marks the document as modified.
      MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.UniqueID, builder.ToString());
    }
  }
}
