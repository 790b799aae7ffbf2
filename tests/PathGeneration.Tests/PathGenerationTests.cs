/*
 * Runs the path generation model end to end on box-shaped meshes. Each test gets a factory and
 * model built over one PluginServices instance, writes model.stl into a temp folder the model
 * creates, and generates a toolpath XML. The tests then check that XML's layer heights, contour
 * areas and hatch positions. Generate also asserts the returned file name and the last logged
 * command before loading the XML. Every folder from NewFolder is remembered so Dispose can remove
 * it after disposing the factory.
 */
using AdditiveTypes.Parameter;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using PowerMILLInterface;
using PowerMILLInterface.PowerMILLTypes;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Xunit;

namespace PathGeneration.Tests
{
    /// <summary>
    /// The path generation jobs as the plug-in runs them: PathGenerationFactory and
    /// PathGenerationModel on the shipped build style, over the native stand-in.
    /// </summary>
    public class PathGenerationTests : IDisposable
    {
        /// <summary>
        /// One instance is shared by the factory and the PowerMILLServices wrapper, so commands
        /// sent during generation appear in this object's CommandLog, which Generate inspects.
        /// </summary>
        private readonly PowerMILL.PluginServices _Services = new PowerMILL.PluginServices(null);
        private readonly PathGenerationFactory _Factory;
        private readonly PathGenerationModel _Model;
        /// <summary>
        /// Every folder handed out by NewFolder, deleted with its contents in Dispose.
        /// </summary>
        private readonly List<string> _Folders = new List<string>();

        public PathGenerationTests()
        {
            _Factory = new PathGenerationFactory(_Services);
            // Build styles are read from a BuildStyles folder beside the test assembly; the first
            // test expects Ti64_DED_1mm to be the one selected on load.
            string styles = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BuildStyles");
            _Model = new PathGenerationModel(_Factory, styles, new PowerMILLServices(_Services, "TOKEN", IntPtr.Zero));
        }

        public void Dispose()
        {
            _Factory.Dispose();
            // Deletion is recursive, so generated files such as xmlToolpath.xml and model.stl go
            // with each folder.
            foreach (string folder in _Folders)
            {
                Directory.Delete(folder, true);
            }
        }

        // Boxes as (x0, y0, z0, x1, y1, z1), 12 triangles each.
        private static IEnumerable<double[]> Triangles(params double[][] boxes)
        {
            foreach (double[] b in boxes)
            {
                // Corner i takes x from b[0] or b[3] by bit 0, y from b[1] or b[4] by bit 1, and z
                // from b[2] or b[5] by bit 2; for example i = 5 (binary 101) gives (x1, y0, z1).
                double[][] c = Enumerable.Range(0, 8).Select(i => new[] { b[(i & 1) * 3], b[1 + ((i >> 1) & 1) * 3], b[2 + ((i >> 2) & 1) * 3] }).ToArray();
                // Faces in order are bottom, top, y0 side, y1 side, x0 side and x1 side, each
                // listed counter-clockwise as seen from outside the box, so the normals point
                // outward.
                int[][] faces = { new[] { 0, 2, 3, 1 }, new[] { 4, 5, 7, 6 }, new[] { 0, 1, 5, 4 }, new[] { 2, 6, 7, 3 }, new[] { 0, 4, 6, 2 }, new[] { 1, 3, 7, 5 } };
                foreach (int[] f in faces)
                {
                    // Each quad is split along its first-to-third-corner diagonal into two
                    // triangles, each flattened to nine numbers: x, y, z for three vertices.
                    yield return c[f[0]].Concat(c[f[1]]).Concat(c[f[2]]).ToArray();
                    yield return c[f[0]].Concat(c[f[2]]).Concat(c[f[3]]).ToArray();
                }
            }
        }

        private static void WriteAsciiStl(string file, params double[][] boxes)
        {
            using (StreamWriter w = new StreamWriter(file))
            {
                w.WriteLine("solid test");
                foreach (double[] t in Triangles(boxes))
                {
                    // Normals are written as zeros; the embedded newline puts "facet normal" and
                    // "outer loop" on separate lines.
                    w.WriteLine(" facet normal 0 0 0\n  outer loop");
                    for (int v = 0; v < 3; v++)
                    {
                        // Invariant culture keeps the decimal separator a dot whatever the
                        // machine's locale.
                        w.WriteLine(string.Format(CultureInfo.InvariantCulture, "   vertex {0} {1} {2}", t[3 * v], t[3 * v + 1], t[3 * v + 2]));
                    }
                    w.WriteLine("  endloop\n endfacet");
                }
                w.WriteLine("endsolid test");
            }
        }

        private static void WriteBinaryStl(string file, params double[][] boxes)
        {
            // The triangles are materialised first because the count must be written before any
            // triangle record.
            List<double[]> triangles = Triangles(boxes).ToList();
            using (BinaryWriter w = new BinaryWriter(File.Create(file)))
            {
                // Binary STL layout: an 80-byte blank header followed by a 32-bit unsigned
                // triangle count.
                w.Write(new byte[80]);
                w.Write((uint)triangles.Count);
                foreach (double[] t in triangles)
                {
                    // Each record is a zero normal (12 bytes), nine float vertex coordinates (36
                    // bytes) and a two-byte attribute count, 50 bytes in all.
                    w.Write(new byte[12]);
                    foreach (double d in t)
                    {
                        w.Write((float)d);
                    }
                    w.Write((ushort)0);
                }
            }
        }

        private string NewFolder()
        {
            string folder = _Model.CreateTempFolders();
            _Folders.Add(folder);
            return folder;
        }

        private XDocument Generate(string folder)
        {
            // Generates with the selected build style into the folder, where the test has already
            // written model.stl, on a workplane named Build.
            string file = _Model.GenerateAndImportPathToPowerMILL("1", _Model.BuildStyleLibrary.SelectedBuildStyle, folder, new Workplane("Build"));
            Assert.Equal(Path.Combine(folder, "xmlToolpath.xml"), file);
            // The last command sent must import the written file under the toolpath name "1", the
            // same name passed to the model.
            Assert.Equal($"IMPORT TOOLPATH FILE \"{file}\" NAME \"1\"", _Services.CommandLog.Last());
            return XDocument.Load(file);
        }

        private static double Area(XElement path)
        {
            // Shoelace sum over consecutive P points without joining the last point back to the
            // first, so it gives the area only for paths that repeat their start point. It is
            // positive for counter-clockwise paths and negative for clockwise ones. For example,
            // (0,0), (10,0), (10,10), (0,10), (0,0) sums to 200, giving 100.
            double[][] p = path.Elements("P").Select(e => new[] { (double)e.Attribute("x"), (double)e.Attribute("y") }).ToArray();
            double a = 0;
            for (int i = 0; i + 1 < p.Length; i++)
            {
                a += p[i][0] * p[i + 1][1] - p[i + 1][0] * p[i][1];
            }
            return a / 2;
        }

        private static IEnumerable<XElement> Paths(XElement layer, string type)
        {
            return layer.Elements("Path").Where(p => (string)p.Attribute("type") == type);
        }

        [Fact]
        public void LoadsTheBuildStyleAndSlicesACubeIntoDepositionLayers()
        {
            IBuildStyleLibrary library = _Model.BuildStyleLibrary;
            Assert.Equal("Ti64_DED_1mm", library.SelectedBuildStyle.Name);
            Assert.Contains("1 mm layers", library.SelectedBuildStyle.AboutInfo);
            Assert.Equal(9, _Model.ExposureParameters.Count);
            Assert.Equal("_lc_slicing_tolerance", _Model.LayerTolerance.ID);
            Assert.Equal("_lc_thickness_step", _Model.StepdownParameter.ID);
            Assert.Equal("None", _Model.VectorControl.SelectedVectorControlType.Name);

            // A 10 x 10 x 4 mm cube sliced every 0.5 mm, deposited in 1 mm layers: 4 layers, each
            // one square outline and 10 hatch lines 1 mm apart.
            string folder = NewFolder();
            WriteAsciiStl(Path.Combine(folder, "model.stl"), new double[] { 0, 0, 0, 10, 10, 4 });
            XDocument paths = Generate(folder);

            List<XElement> layers = paths.Root.Elements("Layer").ToList();
            // Each layer reports its top height, so 1 mm layers over a 4 mm cube sit at 1, 2, 3
            // and 4 rather than starting at 0.
            Assert.Equal(new[] { 1.0, 2.0, 3.0, 4.0 }, layers.Select(l => (double)l.Attribute("z")));
            foreach (XElement layer in layers)
            {
                XElement contour = Assert.Single(Paths(layer, "contour"));
                // A positive 100 means a single counter-clockwise 10 x 10 loop, compared to six
                // decimals.
                Assert.Equal(100, Area(contour), 6);
                // Only the extreme x values of the outline are compared, so extra points along its
                // edges do not matter.
                Assert.Equal(new[] { 0.0, 10.0 }, contour.Elements("P").Select(e => (double)e.Attribute("x")).Distinct().OrderBy(x => x).Where(x => x == 0 || x == 10));
                // Hatches 1 mm apart sit mid-strip: the first point of each runs 0.5, 1.5 … 9.5 in
                // y.
                Assert.Equal(Enumerable.Range(0, 10).Select(i => i + 0.5), Paths(layer, "hatch").Select(h => (double)h.Element("P").Attribute("y")));
            }
        }

        [Fact]
        public void AChangedParameterReachesTheNativeBuildStyle()
        {
            _Model.StepoverParameter.Value = 2.5.ToString("F4");
            _Model.LayerControlParameters.Single(p => p.ID == "_lc_thickness_1").Value = 2.0.ToString("F4");

            string folder = NewFolder();
            WriteAsciiStl(Path.Combine(folder, "model.stl"), new double[] { 0, 0, 0, 10, 10, 4 });
            List<XElement> layers = Generate(folder).Root.Elements("Layer").ToList();

            // With a 2 mm first layer, the layers end at 2, 3 and 4: the first spans 0–2 and later
            // ones keep the 1 mm step.
            Assert.Equal(new[] { 2.0, 3.0, 4.0 }, layers.Select(l => (double)l.Attribute("z")));
            // A 2.5 mm stepover leaves 4 hatch lines across the 10 mm square instead of 10.
            Assert.Equal(4, Paths(layers[0], "hatch").Count());

            // Text that does not parse as the parameter's type is reported with the value the
            // build style still holds.
            IInvalidParameterSuppliedEventArgs invalid = null;
            // The handler is attached after generation, so it only captures the invalid assignment
            // that follows.
            _Model.BuildStyleLibrary.SelectedBuildStyle.InvalidParameterSupplied += (s, e) => invalid = e;
            _Model.ExposureParameters.Single(p => p.ID == "nf_contours").Value = "two";
            // nf_contours is an int parameter that still holds 1 after the text "two" is rejected.
            Assert.Equal(1, invalid.PreviousBuildStyleParameterValue);
            Assert.Equal(typeof(int), invalid.BuildStyleParameterType);
        }

        [Fact]
        public void ASteppedBlockFromABinaryStlGivesTwoOutlineSizes()
        {
            // 20 x 10 base up to z 2, a 10 x 10 block on it up to z 4.
            string folder = NewFolder();
            WriteBinaryStl(Path.Combine(folder, "model.stl"), new double[] { 0, 0, 0, 20, 10, 2 }, new double[] { 0, 0, 2, 10, 10, 4 });
            List<XElement> layers = Generate(folder).Root.Elements("Layer").ToList();

            // Layers 1 and 2 cut the 20 x 10 base (area 200) and layers 3 and 4 cut the 10 x 10
            // block (area 100). Single requires exactly one contour per layer, including at the
            // shared face at z 2.
            Assert.Equal(new[] { 200.0, 200.0, 100.0, 100.0 }, layers.Select(l => Math.Round(Area(Paths(l, "contour").Single()), 6)));
        }

        [Fact]
        public void AHoleIsAnIslandBoundaryTurnedTheOtherWay()
        {
            // A 10 x 10 x 1 plate with a 4 x 4 hole through it: the hole's walls are the inner box.
            string folder = NewFolder();
            WriteAsciiStl(Path.Combine(folder, "model.stl"), new double[] { 0, 0, 0, 10, 10, 1 }, new double[] { 3, 3, 0, 7, 7, 1 });
            XElement layer = Generate(folder).Root.Elements("Layer").Single();

            // The inner box's walls face into the hole, so its outline winds clockwise and gives
            // −16 for 4 x 4, alongside +100 for the plate.
            Assert.Equal(new[] { -16.0, 100.0 }, Paths(layer, "contour").Select(c => Math.Round(Area(c), 6)).OrderBy(a => a));
            // The hatch line at y 5.5 crosses the hole.
            List<XElement> across = Paths(layer, "hatch").Where(h => (double)h.Element("P").Attribute("y") == 5.5).ToList();
            // Taken in order across every hatch at that y, the points run 0, 3, 7, 10, so the
            // hatch stops at the hole's edges.
            Assert.Equal(new[] { 0.0, 3.0, 7.0, 10.0 }, across.SelectMany(h => h.Elements("P")).Select(e => Math.Round((double)e.Attribute("x"), 6)));
        }

        [Fact]
        public void AModelBelowThePlatformIsRefused()
        {
            string folder = NewFolder();
            WriteAsciiStl(Path.Combine(folder, "model.stl"), new double[] { 0, 0, -4, 10, 10, 0 });
            // A box from z −4 to 0 lies wholly below the Build workplane, and generation throws
            // instead of writing layers.
            Assert.Throws<ApplicationException>(() => Generate(folder));
        }

        [Fact]
        public void SlicingValidityWantsAWholeNumberOfSlicesInEveryLayer()
        {
            IList<IParameter> layerControl = _Model.LayerControlParameters;
            // The first argument is the slice thickness and the second the step. 0.5 holds five
            // 0.1 slices, while 0.25 would hold 2.5, so only the first call passes.
            Assert.True(_Model.SlicingValidity(0.1.ToString(), 0.5.ToString(), layerControl));
            Assert.False(_Model.SlicingValidity(0.1.ToString(), 0.25.ToString(), layerControl));
            // A layer thinner than one slice.
            Assert.False(_Model.SlicingValidity(0.5.ToString(), 0.25.ToString(), layerControl));
        }
    }
}
