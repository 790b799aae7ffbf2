/*
 * Binds the export window to the host and to the process list. The toolpath list and selection
 * pass straight through to the entities object, so choosing a toolpath here activates it in the
 * host. The Export and Close buttons don't act at once: each queues a PLUGIN command carrying the
 * token and a command name for the host to run. Export first sends each general parameter of the
 * chosen process as an additive simulation parameter, then the export command, so the export uses
 * those values.
 */
using AdditivePlugin.ViewModel.Command;
using PathGeneration;
using PowerMILLInterface;
using PowerMILLInterface.PowerMILLTypes;
using ProcessControl;
using ProcessControl.Process.Implementation;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;

namespace AdditivePlugin.ViewModels
{
    /// <summary>
    /// View model of the simulation export window: the selected toolpath is exported for the
    /// additive simulation with a deposition process (one of the process templates) to an output
    /// file. The commands RaiseExportWindow, SetOutputFilename, SetDepositionProcess,
    /// ExportToNetfabbSim and CloseExportWindow reach it.
    /// </summary>
    public class SimulationExportViewModel : NotifyPropertyChanged
    {
        private readonly IPowerMILLEntities _PowerMILLEntities;
        private readonly IPowerMILLServices _PowerMILLServices;
        private readonly IProcessControlModel _ProcessControlModel;
        /// <summary>
        /// Starts empty, so Export refuses until a file has been given.
        /// </summary>
        private string _OutputFile = "";
        private SimpleToolpathProcess _DepositionProcess;
        private RelayCommand _ExportCommand;
        private RelayCommand _CloseCommand;

        public SimulationExportViewModel(IPowerMILLEntities powerMILLEntities, IPowerMILLServices powerMILLServices, IProcessControlModel processControlModel)
        {
            _PowerMILLEntities = powerMILLEntities;
            _PowerMILLServices = powerMILLServices;
            _ProcessControlModel = processControlModel;
            // With no processes this stays null, and Export shows its message instead of
            // exporting.
            _DepositionProcess = processControlModel.Processes.FirstOrDefault();
        }

        public event EventHandler OnRequestClose;

        public IList<Toolpath> Toolpaths => _PowerMILLEntities.Toolpaths;

        public Toolpath SelectedToolpath
        {
            get => _PowerMILLEntities.SelectedToolpath;
            set
            {
                // Toolpath doesn't override equality, so this compares references. Entities hands
                // back one object per name, so here that matches comparing names.
                if (_PowerMILLEntities.SelectedToolpath != value)
                {
                    _PowerMILLEntities.SelectedToolpath = value;
                    RaisePropertyChanged(nameof(SelectedToolpath));
                }
            }
        }

        public IList<SimpleToolpathProcess> DepositionProcesses => _ProcessControlModel.Processes;

        public SimpleToolpathProcess DepositionProcess
        {
            get => _DepositionProcess;
            set => Set(ref _DepositionProcess, value);
        }

        public string OutputFile
        {
            get => _OutputFile;
            set => Set(ref _OutputFile, value);
        }

        /// <summary>
        /// Made once, on first read; the lambda ignores its argument.
        /// </summary>
        public ICommand ExportCommand => _ExportCommand ?? (_ExportCommand = new RelayCommand(obj => QueueCommand("ExportToNetfabbSim")));

        public ICommand CloseCommand => _CloseCommand ?? (_CloseCommand = new RelayCommand(obj => QueueCommand("CloseExportWindow")));

        public string TitleString => Translate("Export for Netfabb Simulation");
        public string ToolpathString => Translate("Toolpath");
        public string DepositionProcessString => Translate("Deposition process");
        public string OutputFileString => Translate("Output file");
        public string ExportString => Translate("Export");
        public string CloseString => Translate("Close");

        /// <summary>
        /// Takes the process by its name; false when no process has that name.
        /// </summary>
        public bool TrySetDepositionProcess(string processName)
        {
            // Names are compared exactly, case included; when two processes share a name, the
            // first wins.
            SimpleToolpathProcess process = DepositionProcesses.FirstOrDefault(p => p.Name == processName);
            if (process == null)
            {
                return false;
            }
            DepositionProcess = process;
            return true;
        }

        /// <summary>
        /// Has the host export the selected toolpath with the deposition process's parameters.
        /// </summary>
        public void Export()
        {
            Toolpath toolpath = SelectedToolpath;
            // An output file of only whitespace counts as none.
            if (toolpath == null || string.IsNullOrWhiteSpace(OutputFile) || DepositionProcess == null)
            {
                System.Windows.Forms.MessageBox.Show(Translate("Select a toolpath, a deposition process and an output file to export"),
                    Translate("Simulation export"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
                return;
            }
            // Parameters are sent in list order, one host command each, with each value in its
            // string form.
            foreach (AdditiveTypes.Parameter.IParameter parameter in DepositionProcess.GeneralProcessParameters.Parameters)
            {
                DoCommand($"EDIT ADDITIVE SIMULATION PARAMETER \"{parameter.ID}\" \"{parameter.Value}\"");
            }
            DoCommand($"EXPORT ADDITIVE SIMULATION TOOLPATH \"{toolpath.Name}\" FILE \"{OutputFile}\"");
        }

        public void Close()
        {
            // The window subscribes to this and closes itself; with no subscriber nothing happens.
            OnRequestClose?.Invoke(this, new EventArgs());
        }

        private void QueueCommand(string command)
        {
            // For example, with token T and "CloseExportWindow", the host is handed "PLUGIN T
            // CloseExportWindow" through InsertCommand rather than DoCommand.
            _PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token, $"PLUGIN {_PowerMILLServices.Token} {command}");
        }

        private void DoCommand(string command)
        {
            _PowerMILLServices.PluginServices.DoCommand(_PowerMILLServices.Token, command);
        }

        private string Translate(string text)
        {
            return _PowerMILLServices.PluginServices.Translate(text);
        }
    }
}
