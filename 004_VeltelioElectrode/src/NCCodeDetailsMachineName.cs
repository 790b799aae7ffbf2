/*
 * Detail value written as a machine_name element, holding the given text and attributes.
 */
using System;
using System.Collections.Generic;
namespace Veltelio.Electrode
{
    public class NCCodeDetailsMachineName : NCCodeDetailsValue
    {
        public NCCodeDetailsMachineName(string value, IDictionary<String, String> additionalProperties) : base("machine_name", value, additionalProperties)
        {
            
        }
    }
}
