/*
 * Holds one machine group's name and its machine names. A group is either parsed from a
 * MachineGroup node of the MPP machine list or made from a name alone, with no machines. ToString
 * returns the name, so lists show the group by its name.
 */
using System;
using System.Collections.Generic;
using System.Xml;
namespace Veltelio.Electrode
{
    public class MPPMachineGroup
    {
        public MPPMachineGroup(XmlNode machineGroupNode)
        {
            var nameNode = machineGroupNode.SelectSingleNode("PGDescription");
            // A missing PGDescription fails the whole group. Machine entries with a missing or
            // empty MachineName are skipped without error.
            if (nameNode == null)
            {
                throw new MPPMachineMapException("Failed to parse machine group name");
            }
            Name = nameNode.InnerText;

            var machineList = machineGroupNode.SelectNodes("Machine");
            Machines = new List<String>();

            foreach (var machine in machineList)
            {
                var nameOfMachine = ((XmlNode)machine).SelectSingleNode("MachineName");
                if (nameOfMachine != null)
                {
                    String nodeValue = nameOfMachine.InnerText;
                    if (!String.IsNullOrEmpty(nodeValue)) { 
                        Machines.Add(nodeValue);
                    }
                }
            }
        }

        /// <summary>
        /// MillableVM uses this for a group name that isn't in the loaded map; its machine list
        /// stays empty.
        /// </summary>
        public MPPMachineGroup(String name)
        {
            Name = name;
            Machines = new List<String>();
        }

        public String Name
        {
            get;
            private set;
        }
        public List<String> Machines
        {
            get;
            private set;
        }

        public override String ToString()
        {
            return Name;
        }
    }
}
