using System.ComponentModel;

namespace PowerMILLInterface
{
    /// <summary>
    /// State shared by the additive windows while the host works for them.
    /// </summary>
    public interface IPowerMILLState : INotifyPropertyChanged
    {
        bool IsCalculating { get; set; }
    }
}
