using ProcessControl.Process.Implementation;
using System.Collections.Generic;
using System.ComponentModel;

namespace ProcessControl
{
    /// <summary>
    /// The deposition processes the user can apply to a new additive toolpath, and the chosen one.
    /// </summary>
    public interface IProcessControlModel : INotifyPropertyChanged
    {
        IList<SimpleToolpathProcess> Processes { get; }

        SimpleToolpathProcess SelectedProcess { get; set; }
    }
}
