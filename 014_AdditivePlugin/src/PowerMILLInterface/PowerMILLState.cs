using System.ComponentModel;

namespace PowerMILLInterface
{
    public class PowerMILLState : IPowerMILLState
    {
        private bool _IsCalculating;

        public event PropertyChangedEventHandler PropertyChanged;

        public bool IsCalculating
        {
            get => _IsCalculating;
            set
            {
                if (_IsCalculating != value)
                {
                    _IsCalculating = value;
                    PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(IsCalculating)));
                }
            }
        }
    }
}
