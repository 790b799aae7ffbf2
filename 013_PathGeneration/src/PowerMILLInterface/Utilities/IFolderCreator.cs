namespace PowerMILLInterface.Utilities
{
    /// <summary>
    /// Creates a folder for the plug-in, telling the user through the host's services when it
    /// can't.
    /// </summary>
    public interface IFolderCreator
    {
        void CreateFolder(string path, PowerMILL.PluginServices services);
    }
}
