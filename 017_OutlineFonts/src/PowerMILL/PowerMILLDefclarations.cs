/*
 * Declares COM interfaces for the PowerMILL host, identified by GUID so they match the host's own
 * types.
 */
using System.Reflection;
using System.Runtime.InteropServices;

namespace PowerMILL
{
    /// <summary>
    /// IUnknown layout means calls bind by member order, so keep this order.
    /// </summary>
    [Guid("743B8AD0-D9A3-4940-97EA-EE9BA78B0C3A"), TypeIdentifier, ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IPluginServices
    {
        Project Project { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [Guid("735E671F-FF98-4CB4-8C48-24BF64D0F3FE"), DefaultMember("Name"), ComImport, TypeIdentifier]
    public interface Tool
    {
        /// <summary>
        /// DispId 0 makes Name the default value, matching DefaultMember.
        /// </summary>
        string Name { [DispId(0)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
    }
}
