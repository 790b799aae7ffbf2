using System;

namespace Veltelio.Electrode
{
    // Thrown when a specified trode file is not of a supported type
    internal class UnsupportedTrodeFileException : Exception
    {
        /// <summary>
        /// The message is passed unchanged to Exception.Message for the caller to report.
        /// </summary>
        public UnsupportedTrodeFileException(string message) : base(message)
        {
        }
    }
}
