using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;

using Veltelio.Plugins.Framework;

namespace MachineDna
{
    public delegate void TemplatePathModifiedHandler(int index);

    /// <summary>
    /// The controller templates installed with the plug-in, and the writing of a template's
    /// performance test. Each template is a folder under Templates beside the plug-in: an XML file
    /// &lt;ControllerTemplate Name Identifier MainOutput Instructions&gt; describing it, and a Tape
    /// folder whose files (tape files and the instructions page) are written into the performance
    /// test folder with the TemplatePlaceholders filled in.
    /// </summary>
    static class ControllerTemplateUtils
    {
        public static string TemplateFolderName { get { return "Templates"; } }

        /// <summary>Folder of a template's files to copy, beside its XML file.</summary>
        public static string TapeFolderName { get { return "Tape"; } }

        /// <summary>Folder under the machine tool directory that receives the tape files and, later, the results.</summary>
        public static string PerformanceTestFolderName { get { return "PerformanceTest"; } }

        /// <summary>Name of the copy of the template XML kept in the machine tool directory.</summary>
        public static string TemplateFileName { get { return "template.xml"; } }

        public static event TemplatePathModifiedHandler TemplatePathModified;

        private static List<string> s_template_paths = new List<string>();
        private static List<string> s_template_names = new List<string>();

        /// <summary>
        /// Finds the templates (Templates/*/*.xml beside the plug-in), ordered by name.
        /// </summary>
        public static void BuildControllerTemplateList(IPluginCommunicationsInterface comms)
        {
            s_template_paths.Clear();
            s_template_names.Clear();

            string folder = Path.Combine(comms.PluginInstallPath, TemplateFolderName);
            if (!Directory.Exists(folder))
            {
                return;
            }

            SortedDictionary<string, string> found = new SortedDictionary<string, string>();
            foreach (string dir in Directory.GetDirectories(folder))
            {
                foreach (string file in Directory.GetFiles(dir, "*.xml"))
                {
                    string name = ReadTemplateAttribute(file, "Name");
                    if (!string.IsNullOrEmpty(name) && !found.ContainsKey(name))
                    {
                        found.Add(name, file);
                    }
                }
            }

            foreach (KeyValuePair<string, string> template in found)
            {
                s_template_names.Add(template.Key);
                s_template_paths.Add(template.Value);
            }
        }

        public static List<string> TemplateNames { get { return new List<string>(s_template_names); } }

        /// <summary>The XML file of template index, or null when there is no such template.</summary>
        public static string TemplatePath(int index)
        {
            if (index < 0 || index >= s_template_paths.Count)
            {
                return null;
            }
            return s_template_paths[index];
        }

        /// <summary>A value of the template chosen in the configuration; "" when none is chosen or it cannot be read.</summary>
        public static string GetTemplateInfo(ControllerTemplateInfo info)
        {
            string template = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.Template);
            switch (info)
            {
                case ControllerTemplateInfo.Identifier: return ReadTemplateAttribute(template, "Identifier");
                case ControllerTemplateInfo.MainOutput: return ReadTemplateAttribute(template, "MainOutput");
                default: throw new System.Exception("Unknown template info enum");
            }
        }

        /// <summary>
        /// The instructions page in the performance test folder (written with the tape files); ""
        /// while no template, output directory or machine tool directory is chosen.
        /// </summary>
        public static string InstructionHtmlPath()
        {
            string template = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.Template);
            string instructions = ReadTemplateAttribute(template, "Instructions");
            if (string.IsNullOrEmpty(instructions)
                || string.IsNullOrEmpty(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.SavePath))
                || string.IsNullOrEmpty(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MachineToolDirectory)))
            {
                return "";
            }
            return Path.Combine(MachineConfigurationUtils.OutputPath, PerformanceTestFolderName, instructions);
        }

        /// <summary>
        /// Writes the performance test of the chosen template into
        /// SavePath\MachineToolDirectory\PerformanceTest with a new unique ID, and keeps a copy of
        /// the template and the configuration (config.xml) in the machine tool directory for the
        /// analysis. A unique_id is added to the tape files' names, so that an earlier test is not
        /// overwritten. Returns false when the template cannot be read or the files cannot be written.
        /// </summary>
        public static bool WriteTapeFiles(string unique_id)
        {
            string template = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.Template);
            DirectoryInfo tape_dir = new DirectoryInfo(Path.Combine(Path.GetDirectoryName(template), TapeFolderName));
            string machine_dir = MachineConfigurationUtils.OutputPath;
            string test_dir = Path.Combine(machine_dir, PerformanceTestFolderName);
            string instructions = ReadTemplateAttribute(template, "Instructions");

            try
            {
                Directory.CreateDirectory(test_dir);

                MachineConfigurationUtils.RegenerateUniqueID();
                double feedrate = double.Parse(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MaximumFeedrate));

                foreach (FileInfo file in tape_dir.GetFiles())
                {
                    string text = File.ReadAllText(file.FullName);
                    text = text.Replace(TemplatePlaceholders.MaxFeedrate, feedrate.ToString(CultureInfo.InvariantCulture));
                    text = text.Replace(TemplatePlaceholders.FolderName, MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MachineToolDirectory));
                    text = text.Replace(TemplatePlaceholders.UniqueID, MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID));

                    string name = file.Name;
                    if (!string.IsNullOrEmpty(unique_id) && name != instructions)
                    {
                        name = Path.GetFileNameWithoutExtension(name) + "_" + unique_id + file.Extension;
                    }
                    File.WriteAllText(Path.Combine(test_dir, name), text);
                }

                File.Copy(template, Path.Combine(machine_dir, TemplateFileName), true);
                MachineConfigurationIO.SaveAs(Path.Combine(machine_dir, MachineConfigurationUtils.ConfigFileName));
            }
            catch (IOException)
            {
                return false;
            }
            catch (System.UnauthorizedAccessException)
            {
                return false;
            }
            catch (XmlException)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Points the configuration at the installed template whose identifier is the one of the
        /// copy kept in a machine tool directory. False when no installed template has it.
        /// </summary>
        public static bool UpdateMatchingTemplate(string template_copy_path)
        {
            string identifier = ReadTemplateAttribute(template_copy_path, "Identifier");
            if (string.IsNullOrEmpty(identifier))
            {
                return false;
            }

            for (int i = 0; i < s_template_paths.Count; i++)
            {
                if (ReadTemplateAttribute(s_template_paths[i], "Identifier") == identifier)
                {
                    MachineConfigurationUtils.UpdateTemplatePath(s_template_paths[i]);
                    if (TemplatePathModified != null)
                    {
                        TemplatePathModified(i);
                    }
                    return true;
                }
            }
            return false;
        }

        private static string ReadTemplateAttribute(string template_path, string attribute_name)
        {
            if (string.IsNullOrEmpty(template_path) || !File.Exists(template_path))
            {
                return "";
            }

            try
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(template_path);
                string value = XmlNodeUtils.GetXmlNodeAttributeText(doc.DocumentElement, attribute_name);
                return value ?? "";
            }
            catch (XmlException)
            {
                return "";
            }
        }
    }
}
