using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Threading.Tasks;

namespace PathGeneration.BRAVIRIXPathGenerationInterface
{
    /// <summary>
    /// Both the library and each IBuildStyle are IDisposable. The Handle of a build style taken
    /// from BuildstyleList is what ISliceCreator.CreateSlice receives as buildstyle_handle.
    /// </summary>
    public interface IBuildStyleLibrary : INotifyPropertyChanged, IDisposable
    {
        /// <summary>
        /// Gets or sets the string path to the .sbs libraries.
        /// </summary>
        string LibraryPath { get; set; }

        /// <summary>
        /// Gets a list of BuildStyle objects found within the buildstyle libraries.
        /// </summary>
        IList<IBuildStyle> BuildstyleList { get; }

        /// <summary>
        /// Gets or sets the selected buildstyle of the BuildStyleLibrary.
        /// </summary>
        IBuildStyle SelectedBuildStyle { get; set; }

        /// <summary>
        /// Loads available build styles into the system
        /// </summary>
        /// <returns>Task</returns>
        Task LoadBuildStyles();
    }
}
