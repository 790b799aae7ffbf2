using System;

namespace PathGeneration.BRAVIRIXPathGenerationInterface
{
    /// <summary>
    /// Event args for invalid parameter event occuring within buildstyles and buildstyle parameters.
    /// </summary>
    public interface IInvalidParameterSuppliedEventArgs
    {
        /// <summary>
        /// Gets the invalid buildstyle parameter
        /// </summary>
        IBuildStyleParameter InvalidBuildStyleParameter { get; }

        /// <summary>
        /// Gets the type of the parameter
        /// </summary>
        Type BuildStyleParameterType { get; }

        /// <summary>
        /// Gets the previous valid value  
        /// </summary>
        object PreviousBuildStyleParameterValue { get; }

    }
}
