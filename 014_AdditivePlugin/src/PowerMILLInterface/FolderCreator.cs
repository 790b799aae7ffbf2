using PowerMILLInterface.Utilities;
using System;
using System.IO;

namespace PowerMILLInterface
{
    /// <summary>
    /// Creates a folder; a failure comes back as an ApplicationException with a translated message.
    /// </summary>
    public class FolderCreator : IFolderCreator
    {
        public void CreateFolder(string path, PowerMILL.PluginServices services)
        {
            try
            {
                Directory.CreateDirectory(path);
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
            {
                throw new ApplicationException(string.Format(services.Translate("Unable to create the folder {0}: {1}"), path, ex.Message), ex);
            }
        }
    }
}
