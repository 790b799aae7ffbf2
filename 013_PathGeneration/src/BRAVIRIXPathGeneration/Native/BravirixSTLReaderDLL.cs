/*
 * Wraps a native STL reader library loaded from a path given at construction. Each public method
 * passes an export name to getDelegateInstance and calls the returned stdcall delegate with the
 * caller's arguments. The IntPtr filled by create_stl_reader is the reader handle that every other
 * reader method takes. This object owns only the library handle, which Dispose or the finalizer
 * frees. Results describe a mesh as counts, bounding-box corners and pointers to native vertex and
 * triangle buffers.
 */
using PowerMILL;
using System;
using System.Runtime.InteropServices;

namespace PathGeneration.BRAVIRIXPathGeneration.Native
{
    class BravirixSTLReaderDLL : NativeWrapper
    {
        #region Construction

        /// <summary>
        /// Create instance of the wrapper and load the native library
        /// </summary>
        /// <param name="dll_path"></param>
        /// <param name="services"></param>
        internal BravirixSTLReaderDLL(string dll_path, PluginServices services)
        {
            _pathDll = dll_path;
            _pDll = NativeWrapper.NativeMethods.LoadLibrary(_pathDll);
            // _Services is set before the load check because the error message below is translated
            // through it.
            _Services = services;

            // LoadLibrary yields IntPtr.Zero on failure, so the constructor throws with the Win32
            // error code in the message and no instance is returned.
            if (_pDll == IntPtr.Zero)
            {
                throw new ApplicationException(
                    string.Format(_Services.Translate("Unable to load library {0} error: {1}"),
                    _pathDll,
                    Marshal.GetLastWin32Error().ToString())
                    );
            }

        }
        #endregion

        #region reader

        /***
          * Create a new instance of the stl_reader
          **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate void create_stl_reader_delegate(ref IntPtr reader);

        public void create_stl_reader(ref IntPtr reader)
        {
            // reader is passed by ref so the native call can write the new reader handle into the
            // caller's variable.
            getDelegateInstance<BravirixSTLReaderDLL.create_stl_reader_delegate>("create_stl_reader")(ref reader);
        }

        /***
		* Release reader
		**/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate void release_stl_reader_delegate(IntPtr reader);

        public void release_stl_reader(IntPtr reader)
        {
            // The handle is passed by value, so the caller's variable still holds the old value
            // after release.
            getDelegateInstance<BravirixSTLReaderDLL.release_stl_reader_delegate>("release_stl_reader")(reader);
        }

        #endregion

        #region import_result

        /***
        * Read the given STL file
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate bool read_stl_file_delegate(IntPtr reader, [MarshalAs(UnmanagedType.LPStr)] string file);

        public bool read_stl_file(IntPtr reader, string file)
        {
            // The path is marshaled as an ANSI (LPStr) string, and the bool result uses the
            // default 4-byte Win32 BOOL marshaling.
            return getDelegateInstance<read_stl_file_delegate>("read_stl_file")(reader, file);
        }

        /***
		* Return vertex count
		**/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate int get_vertex_count_delegate(IntPtr reader);

        public int get_vertex_count(IntPtr reader)
        {
            return getDelegateInstance<get_vertex_count_delegate>("get_vertex_count")(reader);
        }

        /***
        * Return triangle count
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate int get_triangle_count_delegate(IntPtr reader);

        public int get_triangle_count(IntPtr reader)
        {
            return getDelegateInstance<get_triangle_count_delegate>("get_triangle_count")(reader);
        }

        /***
		* Return bounding box minimum as vec3d
		**/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate void get_bbox_min_vec3_delegate(IntPtr reader, double[] vec3);

        public void get_bbox_min_vec3(IntPtr reader, double[] vec3)
        {
            // The caller allocates vec3; as a blittable double array it is pinned for the call, so
            // coordinates the native side writes are visible afterwards.
            getDelegateInstance<get_bbox_min_vec3_delegate>("get_bbox_min_vec3")(reader, vec3);
        }

        /***
        * Return bounding box maximum as vec3d
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate void get_bbox_max_vec3_delegate(IntPtr reader, double[] vec3);

        public void get_bbox_max_vec3(IntPtr reader, double[] vec3)
        {
            getDelegateInstance<get_bbox_max_vec3_delegate>("get_bbox_max_vec3")(reader, vec3);
        }

        /***
		* Return pointer to the vertex buffer
		**/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate IntPtr get_vertex_buffer_delegate(IntPtr reader);

        public IntPtr get_vertex_buffer(IntPtr reader)
        {
            // Returns a raw address in native memory that carries no length, so it must be read
            // together with get_vertex_count.
            return getDelegateInstance<get_vertex_buffer_delegate>("get_vertex_buffer")(reader);
        }

        /**
        * Return pointer to the triangle buffer
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        delegate IntPtr get_triangle_buffer_delegate(IntPtr reader);

        public IntPtr get_triangle_buffer(IntPtr reader)
        {
            // Like the vertex buffer, this pointer has no length of its own; get_triangle_count
            // gives the extent.
            return getDelegateInstance<get_triangle_buffer_delegate>("get_triangle_buffer")(reader);
        }

        #endregion

        #region destroy

        private bool disposedValue = false;

		/// <summary>
		/// Dispose of unmanaged resources
		/// </summary>
		/// <param name="disposing"></param>
		protected virtual void Dispose(bool disposing)
		{
			// Does nothing if the library was already freed or was never loaded.
			if (!disposedValue && _pDll != IntPtr.Zero)
			{
				if (!NativeWrapper.NativeMethods.FreeLibrary(_pDll))
				{
					if (!disposing)
					{
						// From the finalizer, a failed free returns quietly and leaves
						// disposedValue false, because throwing there would come from the
						// finalizer thread.
						return;
					}
					// From Dispose, a failed free throws, and because disposedValue stays false a
					// later call tries again.
					throw new ApplicationException(
						string.Format(_Services.Translate("Unable to free native library {0}"), _pathDll));
				}

				disposedValue = true;
			}
		}

		/// <summary>
		///  unmanaged resources
		/// </summary>
		~BravirixSTLReaderDLL()
		{
			Dispose(false);
		}

		/// <summary>
		/// Dispose of unmanaged resources
		/// </summary>
		public override void Dispose()
		{
			Dispose(true);
			// Reached only when Dispose(true) did not throw, so after a failed free the finalizer
			// still runs and retries.
			GC.SuppressFinalize(this);
		}
		#endregion
	}
}
