/*
 * Declares the host work the additive windows can request, in groups: toolpath parameters and
 * graphics locking, the additive simulation, point parameter methods and toolpath templates, then
 * commands that take no arguments.
 */
using PowerMILLInterface.PowerMILLTypes;
using System.Collections.Generic;

namespace PowerMILLInterface
{
    /// <summary>
    /// The host work the additive plug-in asks for; each member sends the host its commands.
    /// </summary>
    public interface IPowerMILLFunctions
    {
        void SetToolpathPar(string parameter, string value);
        void LockGraphics(bool locked);
        void AddInitialStep();

        void InitializeAdditiveSimulation();
        /// <summary>
        /// The simulated entity is given as an ISimulatable with its SimulatableType; starting a
        /// simulation also names the tool.
        /// </summary>
        void AttachToStartSimulation(SimulatableType simulatableType, ISimulatable simulatable, Tool tool);
        void PlaySimulation();
        void ResetSimulation();
        void SaveSimulation();
        void ExitAdditiveSimulation();
        void ActivatePowerMILLSimulatable(ISimulatable simulatable, SimulatableType simulatableType);

        /// <summary>
        /// The only member that returns a value; every other member returns void.
        /// </summary>
        IList<Toolpath> FilterFeatureConstructionImportedToolpaths(IList<Toolpath> toolpaths);
        void CopyPointParameterMethodsIntoActiveToolpath(string toolpathName);
        void ApplyToolpathExtentSinglePointParameterMethod(int index, string name, string id, string value);
        void CreatePowerMillToolpathFromTemplate(string templateFile);

        void ShowHelp();
        void ShowPointParameterWindow();
        void SplitLayers();
        void CombineLayers();
        void ViewLayers();
        void ImportNetfabb();
        void ConvertToAdditive();
        void LaunchCurveEditor();
        void LaunchMedialAxis();
        void EditLayering();
        void ReverseLayers();
        void PlanarSection();
    }
}
