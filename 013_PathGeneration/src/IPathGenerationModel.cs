using AdditiveTypes.Parameter;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using PowerMILLInterface.PowerMILLTypes;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace PathGeneration
{
    /// <summary>
    /// Provides the API interface for the view model of the PathGeneration UI.
    /// </summary>
    public interface IPathGenerationModel : INotifyPropertyChanged
    {

        /// <summary>
        /// Get the buildstyle library.
        /// </summary>
        IBuildStyleLibrary BuildStyleLibrary { get; }

        /// <summary>
        /// Stepover distance in mm.
        /// </summary>
        IParameter StepoverParameter { get; set; }

        /// <summary>
        /// Z-propagation distance in mm.
        /// </summary>
        IParameter StepdownParameter { get; set; }

        /// <summary>
        /// Layer tolerance - slice size in mm.
        /// </summary>
        IParameter LayerTolerance { get; set; }

        /// <summary>
        /// Flag stating if the FirstLayerHeights are to be set manually.
        /// </summary>
        bool IsFirstLayerHeightsCustom { get; set; }

        /// <summary>
        /// Gets a list of string representation of all exposure parameters of the build style.
        /// </summary>
        IList<IParameter> ExposureParameters { get; set; }

        /// <summary>
        /// Gets a list of string representation of all layer control parameters of the build style.
        /// </summary>
        IList<IParameter> LayerControlParameters { get; set; }

        /// <summary>
        /// Gets the current VectorControlType of the path gen model.
        /// </summary>
        IVectorControl VectorControl { get; set; }

        /// <summary>
        ///  Generates the path and imports it into PowerMILL 
        /// </summary>
        /// <param name="xmlFileName">Name of the xml file.</param>
        /// <param name="SelectedBuildStyle">the build style used to create the path</param>
        /// <param name="TempTimeStampedDirectory">The temporary time-stamped directory.</param>
        /// <param name="selectedWorkplane">The selected workplane</param> 
        string GenerateAndImportPathToPowerMILL(string xmlFileName, IBuildStyle SelectedBuildStyle, string TempTimeStampedDirectory, Workplane selectedWorkplane);

        /// <summary>
        /// Validates the slicing input parameters.
        /// </summary>
        /// <param name="passedLayerToleranceParameter">The slice_size (mm).</param>
        /// <param name="passedStepdownParameter">The Z-Propagation (Stepdown).</param>
        /// <param name="passedLayerControlParameters">Layer control parameters.</param>
        /// <returns>True if the passed input parameters are deemed valid.</returns>
        bool SlicingValidity(string passedLayerToleranceParameter, string passedStepdownParameter, IList<IParameter> passedLayerControlParameters);

        /// <summary>
        /// Initializes the temporary folder.
        /// </summary>
        /// <returns>The path of the temporary folder.</returns>
        string CreateTempFolders();

        /// <summary>
        /// Export the defined level to an .STL.
        /// </summary>
        /// <param name="selectedLevel">The selected level from PowerMILL.</param>
        /// <param name="selectedWorkplane">The selected workplane from PowerMILL.</param>
        /// <param name="TempTimeStampedDirectory">The path of the temporary time-stamped folder.</param>
        void ExportLevel(Level selectedLevel, Workplane selectedWorkplane, string TempTimeStampedDirectory);
    }
}
