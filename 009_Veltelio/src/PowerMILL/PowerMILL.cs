/*
 * Declares local COM interop views of five PowerMILL object kinds and one plugin licensing
 * contract. Through them the plugin can read and rename boundaries, NC programs, patterns,
 * toolpaths and workplanes on the host's objects. Each Guid ties a declaration to the host's COM
 * interface, and member order fixes the slot each call uses.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Reflection;

namespace PowerMILL
{
	[ComImport, Guid("D2E325DD-E0AD-454F-85DB-64BF5EFA00BF"), TypeIdentifier]
	[DefaultMember("Name")]
	public interface Boundary
	{
		/// <summary>
		/// DispId(0) with DefaultMember("Name") makes Name the default value, so late-bound access
		/// without a member name reads or writes the name.
		/// </summary>
		[DispId(0)]
		string Name
		{
			// Strings cross as BSTRs both ways, and a different marshalling type would no longer
			// match the host's signature.
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			[param: In, MarshalAs(UnmanagedType.BStr)]
			set;
		}
	}

	/// <summary>
	/// IUnknown-based, so RequiredLicenses is reached only by vtable slot and not by dispatch ID,
	/// and a member added before it would shift that slot.
	/// </summary>
	[ComImport, Guid("73CFFD86-36E8-4600-BECD-389354EB0C35"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeIdentifier]
	public interface IPowerMILLPluginLicensable
	{
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		string RequiredLicenses();
	}

	[ComImport, Guid("0418FDB5-6EA9-446F-93B7-FB72EFF0A71D"), TypeIdentifier, DefaultMember("Name")]
	public interface NCProgram
	{
		[DispId(0)]
		string Name
		{
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			[param: In, MarshalAs(UnmanagedType.BStr)]
			set;
		}
	}

	[ComImport, Guid("F06B2DA7-3845-40DD-B87F-15171C0E9F76"), DefaultMember("Name"), TypeIdentifier]
	public interface Pattern
	{
		[DispId(0)]
		string Name
		{
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			get;
			// In means the new name is passed to the host and nothing is marshalled back.
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			[param: In, MarshalAs(UnmanagedType.BStr)]
			set;
		}
	}

	[ComImport, Guid("F20058ED-9E9D-485C-9927-FA5CE809C45A"), DefaultMember("Name"), TypeIdentifier]
	public interface Toolpath
	{
		[DispId(0)]
		string Name
		{
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			[param: In, MarshalAs(UnmanagedType.BStr)]
			set;
		}
	}

	[ComImport, Guid("261B3443-BD10-42B9-A902-A9E39737ECB8"), DefaultMember("Name"), TypeIdentifier]
	public interface Workplane
	{
		[DispId(0)]
		string Name
		{
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			[param: In, MarshalAs(UnmanagedType.BStr)]
			set;
		}
	}
}
