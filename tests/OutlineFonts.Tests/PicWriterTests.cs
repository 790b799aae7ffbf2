/*
 * Tests PicWriter without its geometry-reading constructor: an instance is made uninitialised, and
 * its private instruction list and m_coinc_tol are set by reflection. One test writes a pattern
 * file from a straight line and a Bezier and checks its header and point lines. The other calls
 * the private duplicate stripping and lists what remains. Both depend on private field and method
 * names, so renaming them in PicWriter breaks these tests at run time rather than at compile time.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows;
using OutlineFonts.Pic;
using Xunit;

namespace OutlineFonts.Tests
{
    /// <summary>
    /// PicWriter's constructor reads a WPF Geometry, which Mono cannot load; these tests give the
    /// writer the instructions that the constructor would have made from a text's geometry, then
    /// run its own duplicate stripping and file writing.
    /// </summary>
    public class PicWriterTests
    {
        private static PicWriter writer_with(params PicInstruction[] instructions)
        {
            // GetUninitializedObject runs no constructor, so every field not set below keeps its
            // default value.
            PicWriter writer = (PicWriter)FormatterServices.GetUninitializedObject(typeof(PicWriter));
            typeof(PicWriter).GetField("m_instructions", BindingFlags.NonPublic | BindingFlags.Instance)
                .SetValue(writer, new List<PicInstruction>(instructions));
            // Set here because no constructor runs to give it a value.
            typeof(PicWriter).GetField("m_coinc_tol", BindingFlags.NonPublic | BindingFlags.Instance)
                .SetValue(writer, 0.00001);
            return writer;
        }

        /// <summary>
        /// Reads the private list back, so a test sees what the writer left after its own
        /// processing.
        /// </summary>
        private static List<PicInstruction> instructions_of(PicWriter writer)
        {
            return (List<PicInstruction>)typeof(PicWriter)
                .GetField("m_instructions", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(writer);
        }

        private static PicInstruction line(double x1, double y1, double x2, double y2)
        {
            // A Line instruction holds its two end points in order.
            return new PicInstruction(PicInstruction.CurveType.Line, new List<Point> { new Point(x1, y1), new Point(x2, y2) });
        }

        private static PicInstruction bezier()
        {
            // Start point, two control points and end point; two calls give equal curves for the
            // duplicate test.
            return new PicInstruction(PicInstruction.CurveType.Bezier,
                new List<Point> { new Point(0, 0), new Point(1, 1), new Point(2, 1), new Point(3, 0) });
        }

        [Fact]
        public void WritesThePatternFileFromTheInstructions()
        {
            string folder = Path.Combine(Path.GetTempPath(), "OutlineFontsTests_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            try
            {
                string file = Path.Combine(folder, "text.pic");
                PicInstruction bez = new PicInstruction(PicInstruction.CurveType.Bezier,
                    new List<Point> { new Point(1, 2), new Point(2, 4), new Point(4, 4), new Point(5, 2) });
                // Export writes y upwards for the host: scale_y -1.
                writer_with(line(1, 2, 11, 2), bez).write_file(file, 1, -1);

                // The scale of -1 negates every y: the line's y of 2 is written as -2.000000E+000.
                string[] lines = File.ReadAllLines(file);
                // The header names the file after PICTURE FILE with a leading slash; StartsWith
                // leaves whatever follows the name unchecked.
                Assert.StartsWith("   DuctPicture PICTURE FILE  /text.pic", lines[0]);
                Assert.Equal("PART:", lines[1]);
                Assert.Equal(" * ", lines[2]);
                Assert.Equal("      4     3    -1     2     6     0     2     0     0     0", lines[3]);
                Assert.Equal(string.Concat(Enumerable.Repeat("    0.0000", 7)), lines[4]);
                Assert.Equal("        2048      2", lines[5]);
                Assert.Equal("        3072      4", lines[6]);
                // Each point line holds x, y and z in exponent form with three-digit exponents; z
                // is 0 for these flat points.
                Assert.Equal("  1.000000E+000  -2.000000E+000  0.000000E+000", lines[7]);
                Assert.Equal("  1.100000E+001  -2.000000E+000  0.000000E+000", lines[8]);
                // lines[11] is the Bezier's third point (4,4), written with y as -4.
                Assert.Equal("  4.000000E+000  -4.000000E+000  0.000000E+000", lines[11]);
                // Thirteen lines in all: five header lines, the two lines at indexes 5 and 6, and
                // six point lines, two for the line and four for the Bezier.
                Assert.Equal(13, lines.Length);
            }
            finally
            {
                Directory.Delete(folder, true);
            }
        }

        [Fact]
        public void StripsRepeatedAndCoveredSegments()
        {
            // The input covers each stripping case: an exact reverse, a segment lying on another,
            // a segment touching at one point, a repeated curve, and a shorter segment given
            // before the longer one that covers it.
            PicWriter writer = writer_with(
                line(0, 0, 4, 0),
                line(4, 0, 0, 0),    // the same line reversed
                line(1, 0, 3, 0),    // lies on the first line
                line(0, 0, 0, 4),    // shares a point only
                bezier(),
                bezier(),            // the same curve
                line(10, 0, 12, 0),  // covered by the next line
                line(9, 0, 13, 0));
            // Invoked by reflection because the method is private; null passes no arguments.
            typeof(PicWriter).GetMethod("strip_duplicate_instructions", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(writer, null);

            List<string> left = instructions_of(writer)
                .Select(i => i.InstructionType + ":" + string.Join(" ", i.CurvePoints.Select(p => p.X + "," + p.Y)))
                .ToList();
            // The reverse, the inner segment and the second Bezier go, the touching segment stays,
            // and the covered segment goes even though it came first; the survivors keep their
            // input order.
            Assert.Equal(new[] { "Line:0,0 4,0", "Line:0,0 0,4", "Bezier:0,0 1,1 2,1 3,0", "Line:9,0 13,0" }, left);
        }
    }
}
