using System.ComponentModel;

namespace AdditiveTypes.Parameter
{
    /// <summary>
    /// One named value shown and edited by the additive windows. Value is the text form; a change
    /// raises PropertyChanged with "Value".
    /// </summary>
    public interface IParameter : INotifyPropertyChanged
    {
        string Name { get; }

        string ID { get; }

        string Value { get; set; }
    }
}
