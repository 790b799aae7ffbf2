/*
 * Backs the additive strategy window: it wraps the parameters of the library's selected build
 * style, picks the stepover, slicing tolerance, stepdown and vector control out of them, and
 * rebuilds all of these whenever the selection changes. A run goes through CreateTempFolders, then
 * ExportLevel into that folder, then GenerateAndImportPathToPowerMILL, which reads model.stl from
 * the same folder. SlicingValidity works only on the values passed to it, with no state of the
 * model. Host work is done by sending command strings with the plug-in's token.
 */
using AdditiveTypes.Parameter;
using PathGeneration.BRAVIRIXPathGeneration;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using PowerMILLInterface;
using PowerMILLInterface.PowerMILLTypes;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;

namespace PathGeneration
{
    /// <summary>
    /// The path generation model behind the additive strategy window. It shows the selected build
    /// style's exposure and layer control groups as parameters (the layer control group ordered by
    /// ID: the slicing tolerance first, the layer step last), slices the level exported from the
    /// host at the slicing tolerance and has the host import the path file.
    /// </summary>
    public class PathGenerationModel : NotifyPropertyChanged, IPathGenerationModel
    {
        public const string ExposureGroupID = "exposure";
        public const string LayerControlGroupID = "layer_control";
        public const string StepoverID = "nf_stepover";
        public const string ModelFileName = "model.stl";
        /// <summary>
        /// All seven IDs must be present for the vector control to get any parameters; see
        /// ReadSelectedBuildStyle.
        /// </summary>
        private static readonly string[] VectorControlIDs = { "nf_vector_type", "nf_ToolVec_i", "nf_ToolVec_j", "nf_ToolVec_k", "nf_OrientVec_u", "nf_OrientVec_v", "nf_OrientVec_w" };

        private readonly IPathGenerationFactory _Factory;
        private readonly IPowerMILLServices _PowerMILLServices;
        private IParameter _StepoverParameter;
        private IParameter _StepdownParameter;
        private IParameter _LayerTolerance;
        private bool _IsFirstLayerHeightsCustom;
        private IList<IParameter> _ExposureParameters = new List<IParameter>();
        private IList<IParameter> _LayerControlParameters = new List<IParameter>();
        private IVectorControl _VectorControl;
        /// <summary>
        /// The wrappers of the style now shown, kept so they can be detached when the selection
        /// changes.
        /// </summary>
        private List<ViewableBuildStyleParameter> _Viewable = new List<ViewableBuildStyleParameter>();

        public PathGenerationModel(IPathGenerationFactory factory, string buildStyleFolder, IPowerMILLServices powerMILLServices)
        {
            _Factory = factory;
            _PowerMILLServices = powerMILLServices;
            BuildStyleLibrary = factory.GetBuildStyleLibraryInstance(buildStyleFolder);
            // Subscribed before the first read so that later selections are picked up.
            BuildStyleLibrary.PropertyChanged += BuildStyleLibrary_PropertyChanged;
            ReadSelectedBuildStyle();
        }

        public IBuildStyleLibrary BuildStyleLibrary { get; }

        public IParameter StepoverParameter
        {
            get => _StepoverParameter;
            // Set raises PropertyChanged only for a different value; for an IParameter that means
            // a different wrapper, which each rebuild supplies.
            set => Set(ref _StepoverParameter, value);
        }

        public IParameter StepdownParameter
        {
            get => _StepdownParameter;
            set => Set(ref _StepdownParameter, value);
        }

        public IParameter LayerTolerance
        {
            get => _LayerTolerance;
            set => Set(ref _LayerTolerance, value);
        }

        public bool IsFirstLayerHeightsCustom
        {
            get => _IsFirstLayerHeightsCustom;
            set => Set(ref _IsFirstLayerHeightsCustom, value);
        }

        public IList<IParameter> ExposureParameters
        {
            get => _ExposureParameters;
            set => Set(ref _ExposureParameters, value);
        }

        public IList<IParameter> LayerControlParameters
        {
            get => _LayerControlParameters;
            set => Set(ref _LayerControlParameters, value);
        }

        public IVectorControl VectorControl
        {
            get => _VectorControl;
            set => Set(ref _VectorControl, value);
        }

        public string CreateTempFolders()
        {
            // The name goes down to the millisecond with invariant digits, so each run gets its
            // own folder; two calls in the same millisecond share one, as CreateDirectory does not
            // fail on an existing folder.
            string folder = Path.Combine(Path.GetTempPath(), "PowerMILLAdditive", DateTime.Now.ToString("yyyyMMdd_HHmmss_fff", CultureInfo.InvariantCulture));
            Directory.CreateDirectory(folder);
            return folder;
        }

        /// <summary>
        /// The host writes the level's models, in the workplane, to model.stl in the folder.
        /// </summary>
        public void ExportLevel(Level selectedLevel, Workplane selectedWorkplane, string TempTimeStampedDirectory)
        {
            if (selectedLevel == null)
            {
                throw new ApplicationException(Translate("No level is selected"));
            }
            // The workplane is activated first so the export is written in it; a null workplane
            // sends no activation command.
            ActivateWorkplane(selectedWorkplane);
            DoCommand($"EXPORT LEVEL \"{selectedLevel.Name}\" FILE \"{Path.Combine(TempTimeStampedDirectory, ModelFileName)}\"");
        }

        /// <summary>
        /// Slices model.stl at the slicing tolerance with the build style, then has the host import
        /// the path file as a toolpath of the given name. Returns the path file.
        /// </summary>
        public string GenerateAndImportPathToPowerMILL(string xmlFileName, IBuildStyle SelectedBuildStyle, string TempTimeStampedDirectory, Workplane selectedWorkplane)
        {
            if (SelectedBuildStyle == null)
            {
                throw new ApplicationException(Translate("No build style is selected"));
            }
            // The slice thickness is the slicing tolerance's text read in the current culture; a
            // missing parameter or text that is not a number throws here, before any slicing.
            double thickness = double.Parse(LayerTolerance.Value, NumberFormatInfo.CurrentInfo);
            ReturnCode result = _Factory.GetSliceCreatorInstance().CreateSlice(Path.Combine(TempTimeStampedDirectory, ModelFileName), SelectedBuildStyle.Handle, thickness, TempTimeStampedDirectory, false);
            // Only this return code is reported by name; any other goes on to the file search,
            // which throws when no xmlToolpath file was written.
            if (result == ReturnCode.e_ModelLowerThanPlatform)
            {
                throw new ApplicationException(Translate("The model lies below the platform (z = 0)"));
            }
            // The output is found by name pattern in the run folder; if several files match, the
            // first one GetFiles returns is used.
            string pathFile = Directory.GetFiles(TempTimeStampedDirectory, "xmlToolpath.*").FirstOrDefault();
            if (pathFile == null)
            {
                throw new ApplicationException(Translate("No path was generated from the model"));
            }
            // Activated again before the import, so the toolpath is imported while the selected
            // workplane is active.
            ActivateWorkplane(selectedWorkplane);
            DoCommand($"IMPORT TOOLPATH FILE \"{pathFile}\" NAME \"{xmlFileName}\"");
            return pathFile;
        }

        /// <summary>
        /// Every layer thickness (the stepdown and each layer control value) must hold a whole
        /// number of slices, one at least, at the slicing tolerance.
        /// </summary>
        public bool SlicingValidity(string passedLayerToleranceParameter, string passedStepdownParameter, IList<IParameter> passedLayerControlParameters)
        {
            double tolerance;
            // A tolerance that does not parse, or is zero or negative, fails at once, so the
            // division below never divides by zero.
            if (!double.TryParse(passedLayerToleranceParameter, NumberStyles.Float, NumberFormatInfo.CurrentInfo, out tolerance) || tolerance <= 0)
            {
                return false;
            }
            // The stepdown is checked first, then each layer control value in list order; the
            // first failure ends the check.
            IEnumerable<string> thicknesses = new[] { passedStepdownParameter }.Concat(passedLayerControlParameters.Select(p => p.Value));
            foreach (string text in thicknesses)
            {
                double thickness;
                if (!double.TryParse(text, NumberStyles.Float, NumberFormatInfo.CurrentInfo, out thickness))
                {
                    return false;
                }
                // Example: tolerance 0.03 and thickness 0.09 give 3 slices up to rounding error,
                // within 1e-6, and pass; 0.1 gives 3.33 and fails; 0.01 gives 0.33, which rounds
                // to 0 and fails as less than one slice, as do zero and negative thicknesses.
                double slices = thickness / tolerance;
                if (Math.Round(slices) < 1 || Math.Abs(slices - Math.Round(slices)) > 1e-6)
                {
                    return false;
                }
            }
            return true;
        }

        private void BuildStyleLibrary_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(IBuildStyleLibrary.SelectedBuildStyle))
            {
                ReadSelectedBuildStyle();
            }
        }

        /// <summary>
        /// Wraps the selected build style's parameters; the wrappers of the style shown before stop
        /// listening to their parameters, which the library keeps.
        /// </summary>
        private void ReadSelectedBuildStyle()
        {
            // Old wrappers are detached first so edits to the previous style's parameters no
            // longer raise changes here.
            _Viewable.ForEach(p => p.Detach());
            // With no style selected every list is empty, so the stepover, tolerance and stepdown
            // become null.
            IList<IBuildStyleParameter> parameters = BuildStyleLibrary.SelectedBuildStyle?.Parameters ?? new List<IBuildStyleParameter>();
            _Viewable = parameters.Select(p => new ViewableBuildStyleParameter(p)).ToList();
            List<IParameter> exposure = _Viewable.Where(p => p.GroupID == ExposureGroupID).Cast<IParameter>().ToList();
            // Sorted by ID with the default string comparer, so the tolerance is the first ID and
            // the stepdown the last; with a single layer control parameter both point to it.
            List<IParameter> layerControl = _Viewable.Where(p => p.GroupID == LayerControlGroupID).OrderBy(p => p.ID).Cast<IParameter>().ToList();

            ExposureParameters = exposure;
            LayerControlParameters = layerControl;
            StepoverParameter = exposure.FirstOrDefault(p => p.ID == StepoverID);
            LayerTolerance = layerControl.FirstOrDefault();
            StepdownParameter = layerControl.LastOrDefault();

            // A repeated vector ID makes ToDictionary throw; a missing one empties the dictionary,
            // so the vector control gets either all seven parameters or none.
            Dictionary<string, IParameter> vector = _Viewable.Where(p => VectorControlIDs.Contains(p.ID)).ToDictionary(p => p.ID, p => (IParameter)p);
            if (vector.Count != VectorControlIDs.Length)
            {
                vector.Clear();
            }
            // A new vector control is built on every read, even when the dictionary is empty.
            VectorControl = new VectorControl(vector, _PowerMILLServices.PluginServices);
        }

        private void ActivateWorkplane(Workplane workplane)
        {
            // A null workplane sends no command, leaving the host's workplane as it was.
            if (workplane != null)
            {
                DoCommand($"ACTIVATE WORKPLANE \"{workplane.Name}\"");
            }
        }

        private void DoCommand(string command)
        {
            // Every command carries the token the host gave the plug-in.
            _PowerMILLServices.PluginServices.DoCommand(_PowerMILLServices.Token, command);
        }

        private string Translate(string text)
        {
            return _PowerMILLServices.PluginServices.Translate(text);
        }
    }
}
