/*
 * Exception type that only passes its message to the base Exception.
 */
using System;
namespace Veltelio.Electrode
{
    public class DuplicateNCFileException : Exception
    {
        public DuplicateNCFileException(String message) : base(message) {

        }
    }
}
