/*
 * Holds whether a calculation is running and notifies bound views when that changes.
 */
using PathGeneration;

namespace PowerMILLInterface
{
    public class PowerMILLState : NotifyPropertyChanged, IPowerMILLState
    {
        private bool _IsCalculating;

        public bool IsCalculating
        {
            get => _IsCalculating;
            set => Set(ref _IsCalculating, value);
        }
    }
}
