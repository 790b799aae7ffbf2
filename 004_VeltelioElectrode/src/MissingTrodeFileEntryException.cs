/*
 * Internal exception type that only forwards its message to Exception.
 */
using System;

namespace Veltelio.Electrode
{
    class MissingTrodeFileEntryException : Exception
    {
        public MissingTrodeFileEntryException(String message) : base(message)
        {

        }
    }
}
