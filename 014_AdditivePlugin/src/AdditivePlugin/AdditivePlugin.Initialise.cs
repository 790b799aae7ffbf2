using AdditivePlugin.View;
using AdditivePlugin.ViewModel;
using AdditivePlugin.ViewModels;
using PathGeneration;
using PowerMILLInterface;
using ProcessControl;
using System;
using System.IO;

namespace AdditivePlugin
{
    /// <summary>
    /// The plug-in's state: the host and path generation factories, the view models made when the
    /// host initialises the plug-in, and the windows made when they are first raised.
    /// </summary>
    public partial class AdditivePlugin
    {
        public const string SurfaceCoatingTemplateFileName = "SurfaceCoating.ptf";
        public const string FeatureConstructionTemplateFileName = "FeatureConstruction.ptf";
        public const string PowderProcessFileName = "Powder.process";
        public const string WAAMProcessFileName = "WAAM.process";

        private IPowerMILLFactory _powerMILLFactory;
        private IPathGenerationFactory _pathGenerationFactory;

        private AdditiveStrategyWindow _additiveStrategyWindow;
        private AdditiveSimulationWindow _additiveSimulationWindow;
        private SimulationExportWindow _simulationExportWindow;
        private AdditiveOptionsWindow _additiveOptionsWindow;

        private AdditiveStrategyWindowViewModel _additiveStrategyWindowViewModel;
        private AdditiveSimulationWindowViewModel _additiveSimulationWindowViewModel;
        private SimulationExportViewModel _simulationExportViewModel;
        private AdditiveOptionsWindowViewModel _additiveOptionsWindowViewModel;

        /// <summary>
        /// Runs in the host's Initialise, once the services and token are there. Build styles come
        /// from the BuildStyles folder beside the plug-in; templates and processes are seeded from
        /// Resources/Defaults into the user's PowerMillAdditive folder.
        /// </summary>
        protected override void register_panes()
        {
            _powerMILLFactory = new PowerMILLFactory(Services, Token, new IntPtr(ParentWindow));
            _pathGenerationFactory = new PathGenerationFactory(Services);

            IPowerMILLServices services = _powerMILLFactory.PowerMILLServices;
            IPathGenerationModel pathGenerationModel = new PathGenerationModel(_pathGenerationFactory, Path.Combine(PluginInstallPath, "BuildStyles"), services);

            string editableStorageLocation = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PowerMillAdditive");
            _additiveOptionsWindowViewModel = new AdditiveOptionsWindowViewModel(new FolderCreator(), editableStorageLocation, Path.Combine(PluginInstallPath, "Resources", "Defaults"),
                SurfaceCoatingTemplateFileName, FeatureConstructionTemplateFileName, PowderProcessFileName, WAAMProcessFileName, Services);
            IProcessControlModel processControlModel = new ProcessControlModel(new[] { _additiveOptionsWindowViewModel.PowderProcessFile, _additiveOptionsWindowViewModel.WAAMProcessFile });

            _additiveStrategyWindowViewModel = new AdditiveStrategyWindowViewModel(_powerMILLFactory.State, _powerMILLFactory.PowerMILLFunctions, _powerMILLFactory.Entities,
                services, pathGenerationModel, processControlModel);
            _additiveSimulationWindowViewModel = new AdditiveSimulationWindowViewModel(_powerMILLFactory.State, _powerMILLFactory.PowerMILLFunctions, _powerMILLFactory.Entities, services);
            _simulationExportViewModel = new SimulationExportViewModel(_powerMILLFactory.Entities, services, processControlModel);
        }
    }
}
