/*
 * Loads an MPP script from a stream as XML and reads the import study share folder path from it.
 * Malformed XML and a missing path element are both reported as InvalidMPPScriptFormatException.
 */
using System;
using System.Xml;
namespace Veltelio.Electrode
{
    public class GFMPPScript
    {
        public GFMPPScript(System.IO.Stream stream)
        {
            XmlDocument document = new XmlDocument();
            try
            {
                document.Load(stream);
            }
            catch (XmlException)
            {
                throw new InvalidMPPScriptFormatException("Script is not valid XML");
            }

            this.document = document;
        }

        private XmlDocument document = new XmlDocument();

        public String ShareFolder()
        {
            // This is an absolute path, so the root must be ImportStudy, with a cession child that
            // holds ImportStudyPath.
            XmlNode node = document.DocumentElement.SelectSingleNode("/ImportStudy/cession/ImportStudyPath");

            if (node == null)
            {
                throw new InvalidMPPScriptFormatException("ImportStudyPath element not found in MPP script");
            }

            String value = node.InnerText;

            // An element that is present but empty gives null rather than an exception, so callers
            // must check for null.
            if (String.IsNullOrEmpty(value))
            {
                return null;
            }

            return value;
        }


    }
    public class InvalidMPPScriptFormatException : Exception
    {
        public InvalidMPPScriptFormatException(String message) : base(message)
        {
             
        }
    }
}
