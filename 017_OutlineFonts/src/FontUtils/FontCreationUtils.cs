using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows;
using System.Windows.Media;
using System.Xml;
using OutlineFonts.GlyphUtils;

namespace OutlineFonts.FontUtils
{
    /// <summary>
    /// Builds the geometry of a text from the font settings, in millimetres, with the first
    /// baseline at y = 0 and y growing downwards (WPF's sense). The out value is the height of the
    /// first line above its baseline, the shift that brings the text into view in the preview.
    /// Each glyph is one PathGeometry child of the returned GeometryGroup, the shape PicWriter reads.
    /// </summary>
    public class FontCreationUtils
    {
        /// <summary>
        /// The slant of italic engraving text, in degrees.
        /// </summary>
        private const double ItalicSkewAngle = 15.0;

        public EngravingFontUtils EngravingFontUtils { get; private set; }

        public FontCreationUtils(EngravingFontUtils engraving_font_utils)
        {
            this.EngravingFontUtils = engraving_font_utils;
        }

        /// <summary>
        /// The text's geometry in the engraving font when the settings engrave, else in the outline
        /// font.
        /// </summary>
        public Geometry BuildGeometry(string text, FontSettings settings, out double baseline_offset)
        {
            return settings.Engrave ? BuildEngravingGeometry(text, settings, out baseline_offset) : BuildOutlineGeometry(text, settings, out baseline_offset);
        }

        /// <summary>
        /// Outline text in a TrueType font: each character is laid out on its own, so the
        /// horizontal factor scales the advance from one character to the next, and the vertical
        /// factor the distance between baselines. Size is the em size. Null when there is nothing
        /// to draw.
        /// </summary>
        public Geometry BuildOutlineGeometry(string text, FontSettings settings, out double baseline_offset)
        {
            baseline_offset = 0;
            if (String.IsNullOrEmpty(text) || settings.Font == null || settings.Size <= 0)
            {
                return null;
            }
            Typeface typeface = new Typeface(settings.Font, settings.Style, settings.Weight, FontStretches.Normal);
            double line_spacing = settings.Font.LineSpacing * settings.Size * settings.VertSpacingFactor;

            GeometryGroup result = new GeometryGroup();
            string[] lines = split_lines(text);
            for (int i = 0; i < lines.Length; i++)
            {
                double pen = 0;
                double baseline = i * line_spacing;
                foreach (char c in lines[i])
                {
                    FormattedText ft = new FormattedText(c.ToString(), CultureInfo.CurrentUICulture,
                        FlowDirection.LeftToRight, typeface, settings.Size, Brushes.Black);
                    Geometry g = ft.BuildGeometry(new Point(pen, baseline - ft.Baseline));
                    if (!g.IsEmpty())
                    {
                        result.Children.Add(PathGeometry.CreateFromGeometry(g));
                    }
                    pen += ft.WidthIncludingTrailingWhitespace * settings.HorizSpacingFactor;
                }
            }
            baseline_offset = settings.Font.Baseline * settings.Size;
            return result;
        }

        /// <summary>
        /// Centre-line text in an engraving font (EngravingFonts/*.eft): the root's CapHeight and
        /// LineSpacing and each Glyph's Advance are in font units, y up from the baseline; a
        /// Glyph's Path is read by StringToPathGeometry. Size is the capital height. A character
        /// the font lacks is looked up in upper case, else it leaves a gap of one space. Null when
        /// the font is unknown or there is nothing to draw.
        /// </summary>
        public Geometry BuildEngravingGeometry(string text, FontSettings settings, out double baseline_offset)
        {
            baseline_offset = 0;
            XmlDocument font;
            if (String.IsNullOrEmpty(text) || settings.EngravingFontName == null || settings.Size <= 0 ||
                !EngravingFontUtils.EngravingFonts.TryGetValue(settings.EngravingFontName, out font))
            {
                return null;
            }
            XmlElement root = font.DocumentElement;
            double cap_height = read_number(root, "CapHeight", 1);
            double line_spacing = read_number(root, "LineSpacing", 1.5 * cap_height) * settings.VertSpacingFactor;
            Dictionary<string, XmlElement> glyphs = new Dictionary<string, XmlElement>();
            foreach (XmlElement e in root.GetElementsByTagName("Glyph"))
            {
                glyphs[e.GetAttribute("Char")] = e;
            }
            XmlElement space;
            glyphs.TryGetValue(" ", out space);
            double space_advance = space != null ? read_number(space, "Advance", cap_height) : cap_height;

            double scale = settings.Size / cap_height;
            double skew = settings.Italic ? ItalicSkewAngle : 0;
            GeometryGroup result = new GeometryGroup();
            string[] lines = split_lines(text);
            for (int i = 0; i < lines.Length; i++)
            {
                double pen = 0;
                double line_y = -i * line_spacing;
                foreach (char c in lines[i])
                {
                    XmlElement glyph;
                    if (!glyphs.TryGetValue(c.ToString(), out glyph))
                    {
                        glyphs.TryGetValue(Char.ToUpperInvariant(c).ToString(), out glyph);
                    }
                    double advance = space_advance;
                    if (glyph != null)
                    {
                        string path = glyph.GetAttribute("Path");
                        if (path.Length > 0)
                        {
                            StringToPathGeometry converter = new StringToPathGeometry(pen, line_y, scale, -scale, skew);
                            result.Children.Add(converter.convert(path));
                        }
                        advance = read_number(glyph, "Advance", space_advance);
                    }
                    pen += advance * settings.HorizSpacingFactor;
                }
            }
            baseline_offset = settings.Size;
            return result;
        }

        private static string[] split_lines(string text)
        {
            return text.Replace("\r\n", "\n").Replace('\r', '\n').Split('\n');
        }

        private static double read_number(XmlElement e, string name, double default_value)
        {
            double value;
            if (Double.TryParse(e.GetAttribute(name), NumberStyles.Float, CultureInfo.InvariantCulture, out value))
            {
                return value;
            }
            return default_value;
        }
    }
}
