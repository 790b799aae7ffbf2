/*
 * One named value to be written into an XML details element, with optional attributes that
 * identify which child element it belongs to. AddToElement finds the child with the same name and
 * attribute values, creates it if absent, and sets its text. Equals compares the name, the value
 * and the attribute pairs, without regard to their order.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
namespace Veltelio.Electrode
{
    public class NCCodeDetailsValue : IEquatable<NCCodeDetailsValue>
    {
        private string name;
        private string value;
        private Dictionary<string, string> additionalProperties;

        protected NCCodeDetailsValue(String name, String value, IDictionary<String, String> additionalProperties)
        {
            this.name = name;
            this.value = value;
            // The attributes are copied, so later changes to the caller's dictionary don't affect
            // this value. A null dictionary throws ArgumentNullException here.
            this.additionalProperties = new Dictionary<string, string>(additionalProperties);
        }

        public void AddToElement(XmlElement parent)
        {
            String xpath = name;
            foreach (var kvp in additionalProperties)
            {
                // Example: name machine_group with FamilyMember=2 builds the XPath
                // machine_group[@FamilyMember='2'].
                xpath += String.Format("[@{0}='{1}']", kvp.Key, kvp.Value);
            }
            // Only the first matching child is reused. With no attributes, this is the first child
            // of that name, whatever attributes it has.
            XmlElement child = (XmlElement)parent.SelectSingleNode(xpath);
            if (child == null)
            {
                // The element is created through the parent's owner document so it can be appended
                // to the parent.
                child = parent.OwnerDocument.CreateElement(name);
                
                foreach (var kvp in additionalProperties)
                {
                    child.SetAttribute(kvp.Key, kvp.Value);
                }

                parent.AppendChild(child);
            }

            // The text is set on both found and new elements, replacing any earlier content.
            child.InnerText = value;
        }

        /// <summary>
        /// The other value's fields are read directly, so a null argument throws
        /// NullReferenceException at the first comparison. Strings are compared ordinally.
        /// </summary>
        public bool Equals(NCCodeDetailsValue other)
        {
            if (this.name != other.name)
            {
                return false;
            }
            if (this.value != other.value)
            {
                return false;
            }
            // The same dictionary instance counts as equal straight away.
            if (this.additionalProperties == other.additionalProperties)
            {
                return true;
            }
            if (this.additionalProperties == null || other.additionalProperties == null)
            {
                return false;
            }
            // With equal counts, matching every key of this dictionary in the other one is enough
            // to prove the two sets of pairs are equal.
            if (this.additionalProperties.Count != other.additionalProperties.Count)
            {
                return false;
            }
            foreach (var kvp in this.additionalProperties)
            {
                if (!other.additionalProperties.ContainsKey(kvp.Key))
                {
                    return false;
                }
                if (other.additionalProperties[kvp.Key] != kvp.Value)
                {
                    return false;
                }
            }
            return true;
        }
    }
}
