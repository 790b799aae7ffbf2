/*
 * Detail value written as a machine_group element, holding the given text and attributes.
 */
using System;
using System.Collections.Generic;
namespace Veltelio.Electrode
{
    public class NCCodeDetailsMachineGroup : NCCodeDetailsValue
    {
        public NCCodeDetailsMachineGroup(string value, IDictionary<String, String> additionalProperties) : base("machine_group", value, additionalProperties)
        {
            
        }
    }
}
