using System;
using System.Collections;
using System.Windows.Media;

namespace OutlineFonts.FontUtils
{
    /// <summary>
    /// Orders the font combo box alphabetically by family name, ignoring case.
    /// </summary>
    public class FontNameSorter : IComparer
    {
        public int Compare(object x, object y)
        {
            FontFamily fx = x as FontFamily;
            FontFamily fy = y as FontFamily;
            string nx = fx == null ? "" : fx.Source;
            string ny = fy == null ? "" : fy.Source;
            return String.Compare(nx, ny, StringComparison.OrdinalIgnoreCase);
        }
    }
}
