using System;

namespace PowerMILLInterface
{
    /// <summary>
    /// Makes and holds the plug-in's view of the host.
    /// </summary>
    public interface IPowerMILLFactory : IDisposable
    {
        IPowerMILLServices PowerMILLServices { get; }
        IPowerMILLFunctions PowerMILLFunctions { get; }
        IPowerMILLState State { get; }
        IPowerMILLEntities Entities { get; }
    }
}
