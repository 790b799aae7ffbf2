/*
 * Base view model for an item that can be milled. It holds the NC program list, the chosen machine
 * group and machine name, and the groups from an MPPMachineMap to choose from. Setting
 * MachineGroup rebuilds AvailableMachineNames. Setting MachineName while no group is chosen picks
 * the first group that contains that machine and raises PropertyChanged for MachineGroup.
 * Subclasses decide which NC files belong to them, and may override the two details methods that
 * turn the selection into NCCodeDetails values.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using Veltelio.Plugins.Localisation;
using System.Collections.ObjectModel;

namespace Veltelio.Electrode
{
    public abstract class MillableVM : INotifyPropertyChanged
    {
        protected TranslationManager translationManager;
        private MPPMachineGroup machineGroup;
        private String machineName;
        private ObservableCollection<String> ncProgramsList;

        /// <summary>
        /// Decides from the file name alone whether an NC file belongs to this item.
        /// </summary>
        public abstract Boolean MatchesNCFile(String ncFileName);

        public MillableVM(TranslationManager translationManager, ObservableCollection<String> ncProgramsList, MPPMachineMap machineMap)
        {
            this.translationManager = translationManager;
            this.ncProgramsList = ncProgramsList;
            if (machineMap != null)
            {
                // The map's groups are copied into a new collection, so later changes to the map's
                // list are not seen here.
                AvailableMachineGroups = new ObservableCollection<MPPMachineGroup>(machineMap.Groups);
            }
            else
            {
                AvailableMachineGroups = new ObservableCollection<MPPMachineGroup>();
            }
            AvailableMachineNames = new ObservableCollection<String>();
            // Setting a blank group leaves no group selected and offers the machines of all groups
            // from the start.
            MachineGroup = "";
        }



        public String MachineGroup
        {
            get
            {
                // Returns an empty string rather than null when nothing is selected.
                if (machineGroup == null)
                {
                    return "";
                }
                return machineGroup.Name;
            }
            set
            {
                // Clearing first means each set starts the machine list from empty. For example,
                // group A with machines M1 and M2 gives exactly M1, M2.
                AvailableMachineNames.Clear();
                // Names are compared exactly and case-sensitively; the first group with that name
                // wins.
                machineGroup = AvailableMachineGroups.Where((x) => x.Name.Equals(value)).FirstOrDefault();
                if (machineGroup == null)
                {
                    if (!String.IsNullOrWhiteSpace(value))
                    {
                        // An unknown, non-blank name still becomes the selection, as a new group
                        // with no machines, so no machine names are offered.
                        machineGroup = new MPPMachineGroup(value);
                    }   
                    else
                    {
                        // A null or blank value offers every machine of every group; a machine
                        // listed in two groups appears twice.
                        foreach (var group in AvailableMachineGroups)
                        {
                            group.Machines.ForEach(AvailableMachineNames.Add);
                        }
                    }
                }
                else
                {
                    machineGroup.Machines.ForEach(AvailableMachineNames.Add);
                }
            }
        }

        public ObservableCollection<MPPMachineGroup> AvailableMachineGroups { get; set; }
        public virtual NCCodeDetailsMachineGroup MachineGroupDetails()
        {
            var familyMemberAttribute = new Dictionary<String, String>();
            // No attributes are passed, so when written this matches the first machine_group
            // element under the parent.
            return new NCCodeDetailsMachineGroup(MachineGroup, familyMemberAttribute);
        }

        public String MachineName
        {
            get
            {
                return machineName;
            }
            set
            {
                machineName = value;
                // The group is inferred only when none is selected. An existing group is kept even
                // if it doesn't contain the machine.
                if (machineGroup == null)
                {
                    foreach (var group in AvailableMachineGroups)
                    {
                        // With groups A{M1} and B{M1, M2}, setting M1 selects A, because groups
                        // are searched in list order.
                        if (group.Machines.Contains(machineName))
                        {
                            machineGroup = group;
                            // The handler is copied to a local so that an unsubscribe between the
                            // null check and the call can't cause a null call.
                            var handler = PropertyChanged;
                            if (handler != null)
                            {
                                handler(this, new PropertyChangedEventArgs("MachineGroup"));
                            }
                            break;
                        }
                    }
                }
            }
        }
        public ObservableCollection<String> AvailableMachineNames { get; set; }

        public virtual NCCodeDetailsMachineName MachineNameDetails()
        {
            var familyMemberAttribute = new Dictionary<String, String>();
            // This passes the field as it is, which is null until a machine name has been set.
            return new NCCodeDetailsMachineName(machineName, familyMemberAttribute);
        }

        public event PropertyChangedEventHandler PropertyChanged;




        public ObservableCollection<String> NCPrograms
        {
            get
            {
                return ncProgramsList;
            }
        }
        public string MachineGroupLabel
        {
            get
            {
                return translationManager.Translate("Machine Group");
            }
        }
        public string MachineNameLabel
        {
            get
            {
                return translationManager.Translate("Machine Name");
            }
        }
        public string NCProgramsLabel
        {
            get
            {
                return translationManager.Translate("NC Programs");
            }
        }
    }
}
