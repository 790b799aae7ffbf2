using AdditiveTypes.Parameter;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using System.ComponentModel;

namespace PathGeneration.BRAVIRIXPathGeneration
{
    /// <summary>
    /// Shows one build-style parameter as an IParameter. Value reads and writes the parameter's
    /// text, so an edit reaches the native build style through the parameter's own change event.
    /// </summary>
    public class ViewableBuildStyleParameter : NotifyPropertyChanged, IParameter
    {
        private readonly IBuildStyleParameter _Parameter;

        public ViewableBuildStyleParameter(IBuildStyleParameter parameter)
        {
            _Parameter = parameter;
            _Parameter.PropertyChanged += Parameter_PropertyChanged;
        }

        public string Name => _Parameter.ParameterName;

        public string ID => _Parameter.ParameterID;

        public string GroupID => _Parameter.GroupID;

        public string Value
        {
            get => _Parameter.ParameterValue;
            set => _Parameter.ParameterValue = value;
        }

        /// <summary>
        /// Stops following the parameter's changes (the wrapper is no longer shown).
        /// </summary>
        public void Detach()
        {
            _Parameter.PropertyChanged -= Parameter_PropertyChanged;
        }

        private void Parameter_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(IBuildStyleParameter.ParameterValue))
            {
                RaisePropertyChanged(nameof(Value));
            }
        }

        public override string ToString()
        {
            return Value;
        }
    }
}
