using PathGeneration.BRAVIRIXPathGenerationInterface;
using System;

namespace PathGeneration
{
    /// <summary>
    /// Defines the path generation library public interfaces. Factory for PathGeneration objects. 
    /// </summary>
    public interface IPathGenerationFactory : IDisposable
    {
        /// <summary>
        /// Returns the PathGeneration.ISliceCreator instance.
        /// </summary>
        ISliceCreator GetSliceCreatorInstance();

        /// <summary>
        /// Returns the PathGeneration.IBuildStyleLibrary instance.
        /// </summary>
        IBuildStyleLibrary GetBuildStyleLibraryInstance(string BuildStyleFolder);
    }
}
