namespace AdditiveTypes.Path
{
    /// <summary>
    /// A vector control type, named as the build style's nf_vector_type choice names it.
    /// </summary>
    public interface IVectorControlType
    {
        string Name { get; }
    }
}
