/*
 * View model for one member of an electrode family. It builds on MillableVM for machine selection
 * and adds a display name, undersize, material and a family-member identifier. MatchesNCFile
 * claims an NC file for this member when the file name ends with the member's undersize in
 * brackets. The two details methods tag the chosen machine group and machine name with a
 * FamilyMember attribute. Because of that attribute, each member writes to its own elements
 * instead of sharing one.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Veltelio.Plugins.Localisation;
using System.Collections.ObjectModel;

namespace Veltelio.Electrode
{
    public class ElectrodeFamilyMemberVM : MillableVM, INotifyPropertyChanged
    {
        private String familyMemberIdentifier;
        private Double undersize;
        private String material;



        public ElectrodeFamilyMemberVM(TranslationManager translationManager,
            String name, Double undersize, String material,
            ObservableCollection<String> ncProgramList, String familyMemberIdentifier,
            MPPMachineMap machineMap)
            : base(translationManager, ncProgramList, machineMap)
        {
            MemberName = name;
            this.undersize = undersize;
            this.material = material;
            this.familyMemberIdentifier = familyMemberIdentifier;
        }

        override public Boolean MatchesNCFile(String ncFileName)
        {
            // For undersize 0.2 the suffix is "(0.2)". Double.ToString follows the current
            // culture, so the decimal separator depends on it.
            String undersizeAppendage = "(" + undersize.ToString() + ")";
            // Every underscore becomes a dot before the test, so "part(0_2)" is read as
            // "part(0.2)" and matches an undersize of 0.2.
            return ncFileName.Replace('_', '.').EndsWith(undersizeAppendage);
        }

        public String MemberName
        {
            get;
            private set;
        }

        public String Undersize
        {
            get
            {
                // The format string is translated before the value is put in, so the number only
                // appears if the translation keeps the {0} placeholder.
                return String.Format(translationManager.Translate("Undersize: {0}"), undersize);
            }
        }

        public String Material
        {
            get
            {
                return String.Format(translationManager.Translate("Material: {0}"), material);
            }
        }

        public override NCCodeDetailsMachineGroup MachineGroupDetails()
        {
            // NCCodeDetailsValue finds elements by name plus these attributes, so this keeps each
            // member's machine_group element apart from other members' under the same parent.
            var familyMemberAttribute = new Dictionary<String, String>();
            familyMemberAttribute.Add("FamilyMember", familyMemberIdentifier);

            // A null group from the base is written as an empty string, so the value handed on is
            // never null.
            String machineGroup = "";
            if (base.MachineGroup != null)
            {
                machineGroup = base.MachineGroup;
            }

            return new NCCodeDetailsMachineGroup(machineGroup, familyMemberAttribute);
        }

        public override NCCodeDetailsMachineName MachineNameDetails()
        {
            var familyMemberAttribute = new Dictionary<String, String>();
            familyMemberAttribute.Add("FamilyMember", familyMemberIdentifier);

            // The base MachineName is null until a machine is set; it is written as an empty
            // string here.
            String machineName = "";
            if (base.MachineName != null)
            {
                machineName = base.MachineName;
            }

            return new NCCodeDetailsMachineName(machineName, familyMemberAttribute);
        }
    }
}
