using System;
using System.Collections.Generic;

namespace PathGeneration.BRAVIRIXPathGenerationInterface
{
    /// <summary>
    /// Defines the public interface for a buildstyle.
    /// </summary>
    public interface IBuildStyle : IDisposable
    {
        /// <summary>
        /// Get native handle to Build Style.
        /// </summary>
        long Handle { get; }

        /// <summary>
        /// Gets the name of the BuildStyle
        /// </summary>
        string Name { get; }

        /// <summary>
        /// Gets the list of param children of this BuildStyle
        /// </summary>
        IList<IBuildStyleParameter> Parameters { get; }

        /// <summary>
        /// Gets a vendor defined string that represent information about this BuildStyle.
        /// </summary>
        string AboutInfo { get;}

        /// <summary>
        /// Returns the string representation of the BuildStyle
        /// </summary>
        string ToString();

        /// <summary>
        /// Invoked when an invalid parameter is supplied to a BuildStyle
        /// </summary>
        event EventHandler<IInvalidParameterSuppliedEventArgs> InvalidParameterSupplied;

        /// <summary>
        /// Reloads the BuildStyle
        /// </summary>
        void ReloadBuildStyle();
    }
}
