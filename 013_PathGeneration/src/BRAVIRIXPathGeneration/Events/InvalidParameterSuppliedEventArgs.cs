/*
 * Carries the details of a rejected build-style parameter as event data: the parameter itself, its
 * Type, and the value it held before. The constructor stores all three, and the private setters
 * keep them from being changed afterwards.
 */
using System;

namespace PathGeneration.BRAVIRIXPathGeneration.Events
{
    internal class InvalidParameterSuppliedEventArgs : EventArgs, PathGeneration.BRAVIRIXPathGenerationInterface.IInvalidParameterSuppliedEventArgs
    {
        public InvalidParameterSuppliedEventArgs(BRAVIRIXPathGenerationInterface.IBuildStyleParameter InvalidBuildStyleParameter, Type BuildStyleParameterType, object PreviousBuildStyleParameter)
        {
            this.InvalidBuildStyleParameter = InvalidBuildStyleParameter;
            this.BuildStyleParameterType = BuildStyleParameterType;
            this.PreviousBuildStyleParameterValue = PreviousBuildStyleParameter;
        }

        public BRAVIRIXPathGenerationInterface.IBuildStyleParameter InvalidBuildStyleParameter { get; private set; }

        public Type BuildStyleParameterType { get; private set; }

        /// <summary>
        /// Typed as object so the earlier value can belong to any parameter type.
        /// </summary>
        public object PreviousBuildStyleParameterValue { get; private set; }
    }
}
