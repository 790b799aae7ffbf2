/*
 * Internal exception type that only forwards its message to Exception.
 */
using System;

namespace Veltelio.Electrode
{
    class InvalidTrodeFileException : Exception
    {
        public InvalidTrodeFileException(String message) : base(message)
        {

        }
    }
}
