/*
 * Builds the selectable deposition processes by loading each given template path that exists as a
 * file, in the given order, and starts with the first of them selected.
 */
using PathGeneration;
using ProcessControl.Process.Implementation;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace ProcessControl
{
    /// <summary>
    /// Reads one process from each process template file that exists; the first is selected.
    /// </summary>
    public class ProcessControlModel : NotifyPropertyChanged, IProcessControlModel
    {
        private SimpleToolpathProcess _SelectedProcess;

        public ProcessControlModel(IEnumerable<string> processFiles)
        {
            Processes = processFiles.Where(File.Exists).Select(SimpleToolpathProcess.Load).ToList();
            // Null when no given path existed, so SelectedProcess starts empty.
            _SelectedProcess = Processes.FirstOrDefault();
        }

        public IList<SimpleToolpathProcess> Processes { get; }

        public SimpleToolpathProcess SelectedProcess
        {
            get => _SelectedProcess;
            // Assigned through the base class's Set, as ProcessParameter.Value is.
            set => Set(ref _SelectedProcess, value);
        }
    }
}
