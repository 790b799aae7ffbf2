/*
 * Checks EngravingFontUtils, which finds engraving fonts from the plug-in's install path, using a
 * host connection that supplies that path and fixed answers for everything else. One test reads
 * the .eft file copied beside the test binaries and looks up one glyph through XPath. The other
 * points the reader at an empty folder and expects reading the font list to throw.
 */
using System;
using System.IO;
using OutlineFonts.FontUtils;
using PowerMILL;
using Veltelio.Plugins.Events;
using Veltelio.Plugins.Framework;
using Veltelio.Plugins.Localisation;
using Xunit;

namespace OutlineFonts.Tests
{
    /// <summary>
    /// The plug-in as the engraving font reader sees it: connected to the host and installed in a
    /// given folder.
    /// </summary>
    class InstalledPlugin : IPluginCommunicationsInterface
    {
        /// <summary>
        /// Only the install path varies between tests; the other members return fixed values or
        /// null.
        /// </summary>
        public InstalledPlugin(string install_path) { PluginInstallPath = install_path; }
        public bool ConnectedToPowerMILL { get { return true; } }
        public PluginServices Services { get { return null; } }
        public string Token { get { return "test"; } }
        public int ParentWindow { get { return 0; } }
        public EventUtils EventUtils { get { return null; } }
        public TranslationManager TranslationUtils { get { return null; } }
        public string PluginInstallPath { get; private set; }
        public void issue_command(string command) { }
        public string get_pmill_info(string info) { return "mm"; }
        public string get_string_par(string parameter) { return ""; }
    }

    public class EngravingFontTests
    {
        [Fact]
        public void ReadsTheShippedEngravingFont()
        {
            // The build copies EngravingFonts/*.eft beside the plug-in, as its installation does.
            EngravingFontUtils utils = new EngravingFontUtils(new InstalledPlugin(AppDomain.CurrentDomain.BaseDirectory));
            // The font name is the key into EngravingFonts, whose values are XML documents that
            // can be queried as below.
            Assert.Equal(new[] { "Simple Stroke" }, utils.EngravingFontNames);
            // Takes the Path attribute of the Glyph whose Char is A and compares it with the exact
            // string stored in the file.
            Assert.Equal("M0,0 L2,6 L4,0 M0.7,2 L3.3,2",
                utils.EngravingFonts["Simple Stroke"].SelectSingleNode("//Glyph[@Char='A']/@Path").Value);
        }

        [Fact]
        public void MissingFontFolderThrows()
        {
            // A fresh GUID-named folder keeps repeated runs apart; it is empty, so no engraving
            // font folder exists under it.
            string empty = Path.Combine(Path.GetTempPath(), "OutlineFontsTests_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(empty);
            try
            {
                EngravingFontUtils utils = new EngravingFontUtils(new InstalledPlugin(empty));
                // The constructor does not fail; the exception comes when the names are first
                // read.
                Assert.Throws<DirectoryNotFoundException>(() => utils.EngravingFontNames);
            }
            finally
            {
                // Removed recursively in finally, so the temp folder goes even when an assert
                // fails.
                Directory.Delete(empty, true);
            }
        }
    }
}
