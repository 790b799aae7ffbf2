/*
 * Declares a COM interface whose only member, a read-write BSTR Name, is the default property.
 */
namespace PowerMILL
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;

    [ComImport, TypeIdentifier, Guid("261B3443-BD10-42B9-A902-A9E39737ECB8"), DefaultMember("Name")]
    public interface Workplane
    {
        string Name {
            // Dispatch ID 0 marks the COM default value, matching DefaultMember above.
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0)]
            get; 
            [DispId(0)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set; 
        }
    }

}
