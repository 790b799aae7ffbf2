/*
 * Turns each additive operation into a host command string and sends it through DoCommand with the
 * plug-in's token. Most methods map one to one onto a fixed command or a host form. Entity names
 * are put between double quotes, and EntityType supplies the type word. The toolpath filter is the
 * only member that returns anything, and it works on the list it is given without a host call.
 */
using PowerMILLInterface.PowerMILLTypes;
using System.Collections.Generic;
using System.Linq;

namespace PowerMILLInterface
{
    /// <summary>
    /// Sends the host the commands of the additive work, through the services the host handed the
    /// plug-in.
    /// </summary>
    public class PowerMILLFunctions : IPowerMILLFunctions
    {
        private readonly IPowerMILLServices _Services;

        public PowerMILLFunctions(IPowerMILLServices services)
        {
            _Services = services;
        }

        private void DoCommand(string command)
        {
            _Services.PluginServices.DoCommand(_Services.Token, command);
        }

        private static string EntityType(SimulatableType simulatableType)
        {
            // Any value other than NCProgram maps to TOOLPATH.
            return simulatableType == SimulatableType.NCProgram ? "NCPROGRAM" : "TOOLPATH";
        }

        /// <summary>
        /// The value goes in unquoted, so it must already be in the form the host command takes,
        /// e.g. a number in invariant text.
        /// </summary>
        public void SetToolpathPar(string parameter, string value) => DoCommand($"EDIT PAR \"{parameter}\" {value}");
        public void LockGraphics(bool locked) => DoCommand(locked ? "GRAPHICS LOCK" : "GRAPHICS UNLOCK");
        public void AddInitialStep() => DoCommand("EDIT LAYERING INITIALSTEPS ADD");

        public void InitializeAdditiveSimulation() => DoCommand("ADDITIVE SIMULATION INITIALISE");

        /// <summary>
        /// The tool is activated first so the simulation starts with it. A null tool leaves the
        /// host's active tool as it is, and a null simulatable gives an empty quoted name.
        /// </summary>
        public void AttachToStartSimulation(SimulatableType simulatableType, ISimulatable simulatable, Tool tool)
        {
            if (tool != null)
            {
                DoCommand($"ACTIVATE TOOL \"{tool.Name}\"");
            }
            DoCommand($"SIMULATE {EntityType(simulatableType)} \"{simulatable?.Name}\" START");
        }

        public void PlaySimulation() => DoCommand("SIMULATE PLAY");
        public void ResetSimulation() => DoCommand("ADDITIVE SIMULATION RESET");
        public void SaveSimulation() => DoCommand("ADDITIVE SIMULATION SAVE");
        public void ExitAdditiveSimulation() => DoCommand("ADDITIVE SIMULATION EXIT");

        /// <summary>
        /// Unlike AttachToStartSimulation, a null simulatable throws here.
        /// </summary>
        public void ActivatePowerMILLSimulatable(ISimulatable simulatable, SimulatableType simulatableType)
        {
            DoCommand($"ACTIVATE {EntityType(simulatableType)} \"{simulatable.Name}\"");
        }

        /// <summary>
        /// The toolpaths made by feature construction and imported are those that carry user
        /// parameters.
        /// </summary>
        public IList<Toolpath> FilterFeatureConstructionImportedToolpaths(IList<Toolpath> toolpaths)
        {
            // A toolpath whose UserParameters were never read counts as having none and is
            // dropped. The result is a new list, and the input is left as it was.
            return toolpaths.Where(toolpath => toolpath.UserParameters != null && toolpath.UserParameters.ParMap.Count > 0).ToList();
        }

        /// <summary>
        /// The command names only the source toolpath, so the target is whichever toolpath the host
        /// is editing.
        /// </summary>
        public void CopyPointParameterMethodsIntoActiveToolpath(string toolpathName) => DoCommand($"EDIT TOOLPATH ; POINTPARAMETERS COPY \"{toolpathName}\"");

        public void ApplyToolpathExtentSinglePointParameterMethod(int index, string name, string id, string value)
        {
            // The id goes before the name in the command, the reverse of the parameter order.
            DoCommand($"EDIT TOOLPATH ; POINTPARAMETER {index} SINGLE \"{id}\" \"{name}\" \"{value}\"");
        }

        public void CreatePowerMillToolpathFromTemplate(string templateFile) => DoCommand($"CREATE TOOLPATH FROM TEMPLATE \"{templateFile}\"");

        public void ShowHelp() => DoCommand("FORM ADDITIVEHELP");
        public void ShowPointParameterWindow() => DoCommand("FORM POINTPARAMETERS");
        public void SplitLayers() => DoCommand("FORM LAYERSPLITTER");
        public void CombineLayers() => DoCommand("FORM LAYERCOMBINER");
        public void ViewLayers() => DoCommand("FORM VIEWLAYERS");
        public void ImportNetfabb() => DoCommand("FORM IMPORTNETFABB");
        public void ConvertToAdditive() => DoCommand("FORM CONVERTTOADDITIVE");
        public void LaunchCurveEditor() => DoCommand("FORM CURVEEDITOR");
        public void LaunchMedialAxis() => DoCommand("FORM MEDIALAXIS");
        public void EditLayering() => DoCommand("FORM LAYERING");
        public void ReverseLayers() => DoCommand("EDIT TOOLPATH ; REVERSE LAYERS");
        public void PlanarSection() => DoCommand("FORM PLANARSECTION");
    }
}
