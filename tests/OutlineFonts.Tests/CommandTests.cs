/*
 * Drives OutlineFontsCommands.ProcessCommand with one command line at a time against a recording
 * pane, then checks the pane's properties and the order of its calls. Setting keywords write
 * properties, and action keywords append to Calls, so a test can check both what was set and the
 * order the actions ran in. The last test shows that a keyword with an unusable value is skipped
 * while the keywords after it still run, and that a null pane is accepted.
 */
using System.Collections.Generic;
using System.Windows.Media;
using OutlineFonts.FontUtils;
using Xunit;

namespace OutlineFonts.Tests
{
    /// <summary>
    /// The pane's side of OutlineFontsInterface, recording what the commands set and call.
    /// </summary>
    class RecordingPane : OutlineFontsInterface
    {
        /// <summary>
        /// Each action method appends one entry here, so a test can compare the whole sequence of
        /// actions that a command line triggered.
        /// </summary>
        public List<string> Calls = new List<string>();
        public bool UseEngravingFonts { get; set; }
        public string FontName { get; set; }
        public double FontHeight { get; set; }
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public Color? FontColour { get; set; }
        public FontSettings.FontMirror Mirror { get; set; }
        public double VerticalSpacingFactor { get; set; }
        public double HorizontalSpacingFactor { get; set; }
        public string Text { get; set; }
        public void CreatePattern() { Calls.Add("pattern"); }
        /// <summary>
        /// Joins the arguments with spaces, so the entry shows the tool name and what the command
        /// parsed for depth and tolerance.
        /// </summary>
        public void CreateToolpath(string tool_name, double depth, double tolerance) { Calls.Add("toolpath " + tool_name + " " + depth + " " + tolerance); }
        public void Reset() { Calls.Add("reset"); }
    }

    public class CommandTests
    {
        [Fact]
        public void SettingKeywordsSetThePane()
        {
            RecordingPane pane = new RecordingPane();
            // Quoted values keep their spaces ("Simple Stroke", "Hello world"), both ON and YES
            // turn a flag on, and COLOUR takes three numbers that become one colour.
            OutlineFontsCommands.ProcessCommand(pane,
                "ENGRAVING_FONTS FONT \"Simple Stroke\" FONT_HEIGHT 7.5 BOLD ON ITALIC YES COLOUR 255 128 0 " +
                "TEXT \"Hello world\" VERTICAL_SPACING 1.5 HORIZONTAL_SPACING 0.8 MIRROR VERTICAL");

            Assert.True(pane.UseEngravingFonts);
            Assert.Equal("Simple Stroke", pane.FontName);
            Assert.Equal(7.5, pane.FontHeight);
            Assert.True(pane.Bold);
            Assert.True(pane.Italic);
            Assert.Equal(Color.FromRgb(255, 128, 0), pane.FontColour);
            Assert.Equal("Hello world", pane.Text);
            Assert.Equal(1.5, pane.VerticalSpacingFactor);
            Assert.Equal(0.8, pane.HorizontalSpacingFactor);
            Assert.Equal(FontSettings.FontMirror.Vertical, pane.Mirror);

            // A second line on the same pane uses the opposite keywords: TRUETYPE_FONTS clears the
            // engraving flag and RESET_COLOUR sets the colour to null.
            OutlineFontsCommands.ProcessCommand(pane, "TRUETYPE_FONTS RESET_COLOUR BOLD OFF MIRROR HORIZONTAL");
            Assert.False(pane.UseEngravingFonts);
            Assert.Null(pane.FontColour);
            Assert.False(pane.Bold);
            Assert.Equal(FontSettings.FontMirror.Horizontal, pane.Mirror);
        }

        [Fact]
        public void ActionKeywordsCallThePaneInOrder()
        {
            RecordingPane pane = new RecordingPane();
            // TEXT is a setting, so it adds nothing to Calls; the tool name is quoted because it
            // contains a space.
            OutlineFontsCommands.ProcessCommand(pane, "TEXT \"AB\" CREATE_PATTERN CREATE_TOOLPATH \"Ball 6\" 0.5 0.02 RESET");
            Assert.Equal(new[] { "pattern", "toolpath Ball 6 0.5 0.02", "reset" }, pane.Calls);
        }

        [Fact]
        public void BadValuesLeaveTheSettingAndTheRestOfTheLineRuns()
        {
            RecordingPane pane = new RecordingPane();
            // Known starting values, so the asserts can show that the bad keywords left them
            // unchanged.
            pane.FontHeight = 5;
            pane.Text = "old";
            pane.Mirror = FontSettings.FontMirror.Vertical;
            pane.FontColour = Color.FromRgb(1, 2, 3);

            // The height is not a number, the text is unquoted, SIDEWAYS is no mirror, the depth
            // is not a number and 300 is outside the byte range; ITALIC ON at the end proves that
            // parsing went on past all of them.
            OutlineFontsCommands.ProcessCommand(pane,
                "FONT_HEIGHT big TEXT unquoted MIRROR SIDEWAYS CREATE_TOOLPATH \"T1\" deep 0.01 COLOUR 300 0 0 ITALIC ON");

            Assert.Equal(5, pane.FontHeight);
            Assert.Equal("old", pane.Text);
            Assert.Equal(FontSettings.FontMirror.Vertical, pane.Mirror);
            // The toolpath with the unusable depth is not created.
            Assert.Empty(pane.Calls);
            // Unlike the other settings, the colour does not keep its old value: an out-of-range
            // COLOUR leaves it null.
            Assert.Null(pane.FontColour);
            Assert.True(pane.Italic);

            // Before the pane is registered the plug-in hands on a null pane: nothing happens.
            OutlineFontsCommands.ProcessCommand(null, "RESET");
        }
    }
}
