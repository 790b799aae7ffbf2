namespace AdditivePlugin.ViewModel.Enum
{
    /// <summary>
    /// Where the process parameters of a new additive toolpath come from.
    /// </summary>
    public enum ProcessParameterType
    {
        FromProcessTable,
        FromExistingToolpath
    }
}
