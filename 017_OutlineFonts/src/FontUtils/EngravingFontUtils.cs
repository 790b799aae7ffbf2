/*
 * Loads engraving font definitions (.eft XML files) from an EngravingFonts folder under the plugin
 * install path and indexes them by font name. EngravingFonts does the loading lazily on its first
 * read and caches the dictionary, so later reads, including EngravingFontNames, reuse it without
 * touching the disk. The install path comes from the host connection when there is one, and
 * otherwise from a lookup by a fixed plugin id.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Xml;

using Veltelio.Plugins.Framework;

namespace OutlineFonts.FontUtils
{
    public class EngravingFontUtils
    {
        
        /// <summary>
        /// Null until EngravingFonts is first read; after that it holds one parsed document per
        /// font name.
        /// </summary>
        private Dictionary<string, XmlDocument> m_engraving_fonts;
        public IPluginCommunicationsInterface PluginCommunications { get; private set; }
        
        public EngravingFontUtils(IPluginCommunicationsInterface comms)
        {
            this.PluginCommunications = comms;
        }

        public List<string> EngravingFontNames
        {
            get
            {
                // Builds a new list on every call, so callers can change it without touching the
                // cached dictionary.
                return new List<string>(EngravingFonts.Keys.ToArray());
            }
        }

        public Dictionary<string, XmlDocument> EngravingFonts
        {
            get
            {
                if (m_engraving_fonts == null)
                {
                    m_engraving_fonts = new Dictionary<string, XmlDocument>();

                    string install_folder;
                    if (PluginCommunications.ConnectedToPowerMILL)
                    {
                        install_folder = PluginCommunications.PluginInstallPath;
                    }
                    else
                    {
                        // just hard code the GUID.
                        Guid plug_guid = new Guid("DB03D7F5-ACEC-4E4D-824B-094C7645975D");
                        install_folder = PluginFrameworkBase.plugin_install_path(plug_guid);
                    }

                    // this function checks to see if there are any engraving font files in the plugin folder
                    string eng_fonts_folder = install_folder + "/EngravingFonts";

                    // go through all the files in this folder looking for EFT files.
                    string[] eng_font_files = Directory.GetFiles(eng_fonts_folder, "*.eft");

                    foreach (string file in eng_font_files)
                    {
                        if (Path.GetExtension(file).ToLower() == ".eft")
                        {
                            XmlDocument doc = new XmlDocument();
                            // Clearing the resolver stops the load from fetching external DTDs or
                            // entities that the file refers to.
                            doc.XmlResolver = null;
                            doc.Load(file);
                            if (doc != null)
                            {
                                XmlNode n = doc.DocumentElement;
                                XmlNode a = n.Attributes.GetNamedItem("Name");
                                // Files whose root element has no Name attribute, or an empty one,
                                // are skipped; a second file with a name already in use makes
                                // Dictionary.Add throw.
                                if (a != null && a.InnerText.Length > 0)
                                {
                                    m_engraving_fonts.Add(a.InnerText, doc);
                                }
                            }
                        }
                    }
                }
                return m_engraving_fonts;
            }
        }
    }
}
