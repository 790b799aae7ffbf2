using PowerMILL;
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace PathGeneration.BRAVIRIXPathGeneration.Native
{
    /// <summary>
    /// This base type for the classes that will wrap a DLL, does all pInvoke work to get and load function
    /// pointers from the dll.
    /// </summary>
    internal abstract class NativeWrapper : IDisposable
    {
        /// <summary>
        /// Base method that must be implemented to handle releasing unmanaged resources.
        /// </summary>
        public abstract void Dispose();

        /// <summary>
        /// Method the inheriting classes can use to get delegate references to methods in the dll.
        /// Delegate instances are cached in the dictionary below.
        /// </summary>
        /// <typeparam name="T">Delegate type to use for the function.</typeparam>
        /// <param name="procedureName">Name of exported dll method to get in addresss for.</param>
        /// <returns>Delegate instance for native callable method.</returns>
        protected T getDelegateInstance<T>([CallerMemberName] string procedureName = "") where T : class
        {
            // Delegates are cached by export name, so each procedure is resolved only once per
            // wrapper. The name defaults to the calling member, so wrapper methods must be named
            // exactly like the DLL export.
            if (_internalDelegateInstances.ContainsKey(procedureName))
            {
                return (T)_internalDelegateInstances[procedureName];
            }

            // _pDll must already be loaded by the derived class before any wrapper method is
            // called.
            IntPtr ptr = NativeMethods.GetProcAddress(_pDll, procedureName);

            if (ptr == IntPtr.Zero)
            {
                // A missing export throws at first use rather than at load, naming both the DLL
                // path and the procedure.
                throw new ApplicationException(string.Format(_Services.Translate("Unable to GetProcAddress for {0} for procedure {1}"), _pathDll, procedureName));
            }

            // Marshal.GetDelegateForFunctionPointer needs T to be a non-generic delegate type; the
            // class constraint alone does not enforce that.
            _internalDelegateInstances.Add(procedureName, Marshal.GetDelegateForFunctionPointer(ptr, typeof(T)));

            return (T)_internalDelegateInstances[procedureName];
        }

        #region Protected Instance Variables

        /// <summary>
        /// String path to the dll.
        /// </summary>
        protected string _pathDll = "";

        /// <summary>
        /// Pointer to the current loaded dll.
        /// </summary>
        protected IntPtr _pDll = IntPtr.Zero;

        /// <summary>
        /// Dictionary mapping loaded dll procedure names to delegate instances.
        /// </summary>
        protected IDictionary<string, object> _internalDelegateInstances = new Dictionary<string, object>();
		protected PluginServices _Services;

		#endregion

		#region Static/Singleton

		/// <summary>
		/// Static inner class to handle unmanaged dll loading, etc.
		/// </summary>
		internal static class NativeMethods
        {
            /// <summary>
            /// SetLastError lets Marshal.GetLastWin32Error report why a load failed.
            /// </summary>
            [DllImport("kernel32.dll", SetLastError = true)]
            public static extern IntPtr LoadLibrary(string dllToLoad);

            [DllImport("kernel32.dll")]
            public static extern IntPtr GetProcAddress(IntPtr hModule, string procedureName);

            [DllImport("kernel32.dll")]
            public static extern bool FreeLibrary(IntPtr hModule);
        }

        /// <summary>
        /// Default constructor is defined to be done completely at the implementing class level when the library is loaded.
        /// </summary>
        protected NativeWrapper()
        {
        }

        #endregion
    }
}
