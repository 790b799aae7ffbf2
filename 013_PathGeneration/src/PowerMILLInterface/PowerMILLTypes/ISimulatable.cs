namespace PowerMILLInterface.PowerMILLTypes
{
    /// <summary>
    /// Which kind of host entity an additive simulation runs on.
    /// </summary>
    public enum SimulatableType
    {
        Toolpath,
        NCProgram
    }

    /// <summary>
    /// A host entity that the additive simulation can run: a toolpath or an NC program.
    /// </summary>
    public interface ISimulatable
    {
        string Name { get; }
    }
}
