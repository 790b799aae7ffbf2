/*
 * Collects NCCodeDetailsValue items in order and writes them all into one XML element. Each value
 * creates or updates its own child element.
 */
using System.Collections.Generic;
using System.Xml;
namespace Veltelio.Electrode
{
    public class NCCodeDetails
    {
        private List<NCCodeDetailsValue> values;

        public NCCodeDetails()
        {
            values = new List<NCCodeDetailsValue>();
        }

        public void AddValue(NCCodeDetailsValue value)
        {
            values.Add(value);
        }

        public void Write(XmlElement detailsElement)
        {
            // Values are written in the order they were added, so a later value with the same name
            // and attributes replaces an earlier one's text.
            foreach(var value in values){
                value.AddToElement(detailsElement);
            }
        }
    }
}
