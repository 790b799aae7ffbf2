using System;
using System.ComponentModel;

namespace PathGeneration.BRAVIRIXPathGenerationInterface
{
    /// <summary>
    /// Values are held as strings. ParameterType names the type a value must parse to, and a value
    /// that does not fit is reported through IInvalidParameterSuppliedEventArgs with the previous
    /// value.
    /// </summary>
    public interface IBuildStyleParameter : INotifyPropertyChanged
    {
        /// <summary>
        /// Get or sets the group name of the BuildStyleParameter
        /// </summary>
        string GroupName { get; set; }

        /// <summary>
        /// Gets or sets the GroupID of the BuildStyleParameter
        /// </summary>
        string GroupID { get; set; }

        /// <summary>
        /// Gets or sets the parameter name of the BuildStyleParameter
        /// </summary>
        string ParameterName { get; set; }

        /// <summary>
        /// Gets or sets the parameter id of the BuildStyleParameter
        /// </summary>
        string ParameterID { get; set; }

        /// <summary>
        /// Gets or sets the value of this parameter
        /// </summary>
        string ParameterValue { get; set; }

        /// <summary>
        /// Gets the data type of the parameter as a System.Type.
        /// </summary>
        Type ParameterType { get; set; }

    }
}
