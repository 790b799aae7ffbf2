using ProcessControl.Process.Implementation;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;

namespace ProcessControl
{
    /// <summary>
    /// Reads one process from each process template file that exists; the first is selected.
    /// </summary>
    public class ProcessControlModel : IProcessControlModel
    {
        private SimpleToolpathProcess _SelectedProcess;

        public ProcessControlModel(IEnumerable<string> processFiles)
        {
            Processes = processFiles.Where(File.Exists).Select(SimpleToolpathProcess.Load).ToList();
            _SelectedProcess = Processes.FirstOrDefault();
        }

        public event PropertyChangedEventHandler PropertyChanged;

        public IList<SimpleToolpathProcess> Processes { get; }

        public SimpleToolpathProcess SelectedProcess
        {
            get => _SelectedProcess;
            set
            {
                if (_SelectedProcess != value)
                {
                    _SelectedProcess = value;
                    PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(SelectedProcess)));
                }
            }
        }
    }
}
