using AdditiveTypes.Parameter;
using AdditiveTypes.Path;
using System.Collections.Generic;
using System.ComponentModel;

namespace PathGeneration.BRAVIRIXPathGenerationInterface
{
    /// <summary>
    /// Provides the API for vector controls.
    /// </summary>
     public interface IVectorControl : INotifyPropertyChanged
    {
        /// <summary>
        /// Gets a collection of available VectorControlType.
        /// </summary>
        IList<IVectorControlType> VectorControlTypes { get; }

        /// <summary>
        /// Gets or sets the selected vector control type.
        /// </summary>
        IVectorControlType SelectedVectorControlType { get; set; }

        /// <summary>
        /// Gets or sets the current I value of the vector control.
        /// </summary>
        IParameter I { get; set; }

        /// <summary>
        /// Gets or sets the current J value of the vector control.
        /// </summary>
        IParameter J { get; set; }

        /// <summary>
        /// Gets or sets the current K value of the vector control.
        /// </summary>
        IParameter K { get; set; }

        /// <summary>
        /// Gets or sets the current U value of the vector control.
        /// </summary>
        IParameter U { get; set; }

        /// <summary>
        /// Gets or sets the current V value of the vector control.
        /// </summary>
        IParameter V { get; set; }

        /// <summary>
        /// Gets or sets the current W value of the vector control.
        /// </summary>
        IParameter W { get; set; }

    }
}
