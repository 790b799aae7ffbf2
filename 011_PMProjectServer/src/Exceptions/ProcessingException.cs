/*
 * Exception subclass that only passes its message to the base Exception.
 */
using System;

namespace PMProjectServer.Exceptions
{
    class ProcessingException:Exception
    {
        public ProcessingException(string message)
            : base(message)
        {
        }
    }
}
