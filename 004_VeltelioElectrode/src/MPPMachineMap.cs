/*
 * Loads the machine groups available to MPP. LoadMachineMap reads the GenerationNCcode_1.xml
 * script from a trode file and takes the share folder from it. It then parses
 * XMLMachineListModel.xml in that folder; the constructor can also take a list file path directly.
 * The expected failures (missing script, bad script, missing folder, file access, I/O and XML
 * errors) are rethrown as MPPMachineMapException. These carry a message only, without the original
 * exception.
 */
using System;
using System.Collections.Generic;
using System.Xml;
namespace Veltelio.Electrode
{
    public class MPPMachineMapException : Exception
    {
        public MPPMachineMapException(string message) : base(message)
        {

        }
    }

    public class MPPMachineMap
    {
        private XmlDocument document = new XmlDocument();

        public static MPPMachineMap LoadMachineMap(TrodeFile trodeFile)
        {
            // A null stream is treated as the trode file having no script.
            var mppScriptStream = trodeFile.EDMScript("GenerationNCcode_1.xml");
            if (mppScriptStream == null)
            {
                throw new MPPMachineMapException("Trode file does not contain an MPP script");
            }
            if (!mppScriptStream.CanRead)
            {
                throw new MPPMachineMapException("Unable to read contents of MPP script");
            }
            // Format errors from GFMPPScript are wrapped here, while the MPPMachineMapException
            // thrown inside passes through unchanged. Callers therefore only need to catch
            // MPPMachineMapException.
            try
            {
                GFMPPScript mppScript = new GFMPPScript(mppScriptStream);
                String shareFolder = mppScript.ShareFolder();

                // Both a null folder (ImportStudyPath was empty) and a folder that doesn't exist
                // on this machine are rejected.
                if (String.IsNullOrEmpty(shareFolder) || !System.IO.Directory.Exists(shareFolder))
                {
                    throw new MPPMachineMapException("Failed to locate MPP share folder");
                }

                return new MPPMachineMap(System.IO.Path.Combine(shareFolder, "XMLMachineListModel.xml"));
            }
            catch (InvalidMPPScriptFormatException ex)
            {
                throw new MPPMachineMapException(string.Format("Failed to locate MPP share folder: {0}", ex.Message));
            }
        }

        public MPPMachineMap(String mapPath)
        {
            this.Groups = new List<MPPMachineGroup>();
                    
            try
            {
                // The file is opened read-only, and the using block closes it even if Load throws.
                using (System.IO.FileStream mapStream = new System.IO.FileStream(mapPath, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                {
                    document.Load(mapStream);
                }

                // The path is relative to the document node, so the root must be Machines with a
                // PowerMill child. Only the first such element is read.
                var machinesElement = document.SelectSingleNode("Machines/PowerMill");
                if (machinesElement == null)
                {
                    throw new MPPMachineMapException("The MPP machine list file does not have the expected format");
                }

                var groupList = machinesElement.SelectNodes("MachineGroup");
                // A group that fails to parse throws MPPMachineMapException itself, which none of
                // these catch blocks handle, so it reaches the caller unchanged.
                foreach (var machineGroupNode in groupList)
                {
                    var groupItem = new MPPMachineGroup((XmlNode)machineGroupNode);
                    this.Groups.Add(groupItem);
                }
            }
            catch (System.Security.SecurityException)
            {
                throw new MPPMachineMapException("Permissions issue accessing MPP machine list file");
            }
            catch (System.IO.FileNotFoundException)
            {
                throw new MPPMachineMapException("MPP machine list file not found");
            }
            catch (System.IO.IOException)
            {
                throw new MPPMachineMapException("Error while reading MPP machine list file");
            }
            catch (XmlException)
            {
                throw new MPPMachineMapException("Failed to parse XML in list file");
            }
            catch (System.Xml.XPath.XPathException)
            {
                throw new MPPMachineMapException("The MPP machine list file does not have the expected format");
            }
        }
        public List<MPPMachineGroup> Groups
        {
            get;
            private set;
        }
    }
}
