/*
 * Holds an immutable bundle of text settings, built by one of two constructors: one takes an
 * outline font as a WPF FontFamily, the other takes an engraving font by name. Engrave records
 * which constructor was used. Style and Weight turn the Italic and Bold flags into the WPF values
 * used when laying out text.
 */
using System.Windows.Media;
using System.Windows;

namespace OutlineFonts.FontUtils
{
    /// <summary>
    /// store all font settings
    /// </summary>
    public class FontSettings
    {
        public bool Engrave { get; private set; }
        public double Size { get; private set; }
        public string EngravingFontName { get; private set; }

        public bool Italic { get; private set; }
        public bool Bold { get; private set; }

        public Color? Colour { get; private set; }
        public enum FontMirror { None, Vertical, Horizontal };
        public FontMirror Mirror { get; private set; }

        public FontFamily Font { get; private set; }
        public enum FontUnits { MM, Inches };
        public FontUnits Units { get; private set; }

        /// <summary>
        /// Only Normal or Italic is ever produced; no oblique style is returned.
        /// </summary>
        public FontStyle Style
        {
            get
            {
                FontStyle style = FontStyles.Normal;
                if (Italic)
                {
                    style = FontStyles.Italic;
                }
                return style;
            }
        }
        /// <summary>
        /// Bold maps to FontWeights.Bold and anything else to Normal; engraving settings always
        /// give Normal because their constructor fixes Bold to false.
        /// </summary>
        public FontWeight Weight
        {
            get
            {
                FontWeight weight = FontWeights.Normal;
                if (Bold)
                {
                    weight = FontWeights.Bold; ;
                }
                return weight;
            }
        }

        /// <summary>
        /// Both spacing factors are stored exactly as given, with no range check, so zero or
        /// negative values pass straight through.
        /// </summary>
        public double HorizSpacingFactor { get; private set; }
        public double VertSpacingFactor { get; private set; }

        /// <summary>
        /// constructor for when we're using outline fonts.
        /// </summary>
        public FontSettings(double size, FontFamily outline_font, bool italic, bool bold, Color? colour, FontMirror mirror, FontUnits units, double horiz_spacing_factor, double vert_spacing_factor)
        {
            this.Engrave = false;
            this.Size = size;

            // Set to empty rather than null, so reading EngravingFontName on outline settings
            // still yields a string.
            this.EngravingFontName = "";

            this.Font = outline_font;
            this.Italic = italic;
            this.Bold = bold;

            this.Mirror = mirror;
            this.Units = units;
            this.Colour = colour;

            this.HorizSpacingFactor = horiz_spacing_factor;
            this.VertSpacingFactor = vert_spacing_factor;
        }

        /// <summary>
        /// constructor for when we are using engraving fonts
        /// </summary>
        public FontSettings(double size, string engraving_font_name, bool italic, Color? colour, FontMirror mirror, FontUnits units, double horiz_spacing_factor, double vert_spacing_factor)
        {
            this.Engrave = true;
            this.Size = size;

            this.EngravingFontName = engraving_font_name;

            // Font is null for engraving settings, so callers have to check Engrave before using
            // it.
            this.Font = null;
            this.Italic = italic;
            // Bold is forced to false, since this constructor takes no bold argument.
            this.Bold = false;

            this.Mirror = mirror;
            this.Units = units;
            this.Colour = colour;

            this.HorizSpacingFactor = horiz_spacing_factor;
            this.VertSpacingFactor = vert_spacing_factor;
        }
    }
}
