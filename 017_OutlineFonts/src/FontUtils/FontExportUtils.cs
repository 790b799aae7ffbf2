using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Windows.Media;
using OutlineFonts.Pic;
using Veltelio.Plugins.Framework;

namespace OutlineFonts.FontUtils
{
    /// <summary>
    /// Sends a text to the host: its geometry is written to a pattern (.pic) file, which the host
    /// reads into a new pattern; for a toolpath, the named tool then machines that pattern at the
    /// given depth and tolerance.
    /// </summary>
    public class FontExportUtils
    {
        private FontCreationUtils m_font_creation_utils;

        public FontExportUtils(FontCreationUtils font_creation_utils)
        {
            m_font_creation_utils = font_creation_utils;
        }

        public void Export(string text, FontSettings settings, bool toolpath, string tool_name, double depth, double tolerance)
        {
            double baseline_offset;
            Geometry geom = m_font_creation_utils.BuildGeometry(text, settings, out baseline_offset);
            if (geom == null)
            {
                return;
            }

            // The geometry is in millimetres with y downwards; the host wants y upwards, in its
            // own units. Mirroring flips the text about the baseline or the start of the lines.
            double scale = settings.Units == FontSettings.FontUnits.Inches ? 1 / 25.4 : 1.0;
            double scale_x = settings.Mirror == FontSettings.FontMirror.Horizontal ? -scale : scale;
            double scale_y = settings.Mirror == FontSettings.FontMirror.Vertical ? scale : -scale;

            string pic_file = Path.Combine(Path.GetTempPath(), Path.ChangeExtension(Path.GetRandomFileName(), ".pic"));
            PicWriter writer = new PicWriter(geom, true);
            writer.write_file(pic_file, scale_x, scale_y);

            IPluginCommunicationsInterface comms = m_font_creation_utils.EngravingFontUtils.PluginCommunications;
            foreach (string command in host_commands(pic_file, toolpath, tool_name, depth, tolerance))
            {
                comms.issue_command(command);
            }
        }

        /// <summary>
        /// The host commands: a new pattern, named after the file, reads the file; for a toolpath the
        /// tool is made active and a pattern-following toolpath of the same name is made and
        /// calculated, its tolerance and its axial offset (the depth, downwards) set.
        /// </summary>
        private static List<string> host_commands(string pic_file, bool toolpath, string tool_name, double depth, double tolerance)
        {
            string name = "Text_" + Path.GetFileNameWithoutExtension(pic_file);
            List<string> commands = new List<string>();
            commands.Add("CREATE PATTERN \"" + name + "\"");
            commands.Add("ACTIVATE PATTERN \"" + name + "\"");
            commands.Add("EDIT PATTERN \"" + name + "\" INSERT FILE \"" + pic_file + "\"");
            if (toolpath)
            {
                commands.Add("ACTIVATE TOOL \"" + tool_name + "\"");
                commands.Add("CREATE TOOLPATH \"" + name + "\" PATTERN");
                commands.Add("ACTIVATE TOOLPATH \"" + name + "\"");
                commands.Add("EDIT PAR 'Tolerance' \"" + tolerance.ToString(CultureInfo.InvariantCulture) + "\"");
                commands.Add("EDIT PAR 'AxialOffset' \"" + (-depth).ToString(CultureInfo.InvariantCulture) + "\"");
                commands.Add("EDIT TOOLPATH \"" + name + "\" CALCULATE");
            }
            return commands;
        }
    }
}
