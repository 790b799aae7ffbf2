/*
 * Declares the contract for a sink that records a text message.
 */
namespace Veltelio.Electrode
{
    public interface ILogger
    {
        void WriteToLog(string message);
    }
}
