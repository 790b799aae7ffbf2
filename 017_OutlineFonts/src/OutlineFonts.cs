using OutlineFonts;
using PowerMILL;
using System.Windows;
using System.Windows.Media;
using System.Windows.Controls;
using Microsoft.Win32;


namespace OutlineFonts
{
    /// <summary>
    /// An interface which must be implemented by the manager classes, which act as the 'glue' between the
    /// datamodel and the Form or UserControl used to collect user input
    /// when running the outline fonts commands.
    /// </summary>
    public interface OutlineFontsInterface
    {
        /// <summary>
        /// When true, the engraving fonts are used instead of the font named by FontName.
        /// </summary>
        bool UseEngravingFonts { get; set; }
        string FontName { get; set; }
        double FontHeight { get; set; }
        bool Bold { get; set; }
        bool Italic { get; set; }
        /// <summary>
        /// Nullable, so a colour may be left unset; callers must handle null rather than assume a
        /// default.
        /// </summary>
        Color? FontColour { get; set; }
        /// <summary>
        /// Mirroring applies to the whole layout, and the spacing factors scale the gap between
        /// lines and between characters.
        /// </summary>
        FontUtils.FontSettings.FontMirror Mirror { get; set; }
        double VerticalSpacingFactor { get; set; }
        double HorizontalSpacingFactor { get; set; }
        string Text { get; set; }
        void CreatePattern();
        /// <summary>
        /// The tool is passed by name, so it must match an existing tool; depth and tolerance are
        /// in the host's units.
        /// </summary>
        void CreateToolpath(string tool_name, double depth, double tolerance);
        void Reset();
    }

    /// <summary>
    /// An interface implemented by the forms and controls which display
    /// a zoomed-in preview of some 2D schematic, and permit zooming
    /// in and out.
    /// </summary>
    interface ZoomPreviewInterface
    {
        /// <summary>
        /// The preview content is scaled by the slider value, and UpdateZoomedPreview redraws it
        /// after a zoom or text change.
        /// </summary>
        Grid ZoomedContent { get; }
        Slider ZoomControl { get; }
        void UpdateZoomedPreview();
    }
}
