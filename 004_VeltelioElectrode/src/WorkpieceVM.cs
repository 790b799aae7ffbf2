/*
 * Workpiece view model that passes its construction arguments unchanged to MillableVM and treats
 * every NC file name as a match.
 */
using System.Collections.ObjectModel;
using System.Security.Cryptography;

using Veltelio.Plugins.Localisation;

namespace Veltelio.Electrode
{
    public class WorkpieceVM : MillableVM
    {
        public WorkpieceVM(TranslationManager translationManager,
                           ObservableCollection<string> ncProgramsList, MPPMachineMap machineMap)
            : base(translationManager, ncProgramsList, machineMap)
        {
        }
        /// <summary>
        /// Returns true without reading ncFileName, so null or empty names match too.
        /// </summary>
        public override bool MatchesNCFile(string ncFileName)
        {
            //Matches any!            
            return true;
        }
    }
}
