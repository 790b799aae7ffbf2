using PowerMILL;
using System;
using System.Runtime.InteropServices;

namespace PathGeneration.BRAVIRIXPathGeneration.Native
{

    #region Native interface

    /// <summary>
    /// .NET Wrapper for the native slice representation library
    /// </summary>
    class BravirixSliceRepDLL : NativeWrapper
    {
        #region Construction

        /// <summary>
        /// Create instance of the wrapper and load the native library
        /// </summary>
        /// <param name="dll_path"></param>
        /// <param name="services"></param>
        internal BravirixSliceRepDLL(string dll_path, PluginServices services)
        {
            _pathDll = dll_path;
            _pDll = NativeWrapper.NativeMethods.LoadLibrary(_pathDll);
            // Stored before the load check because the failure message below is translated through
            // it.
            _Services = services;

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

        #region Native functions

        #region enumerators

        /// <summary>
        /// Each member is a separate bit, so values can be OR-ed and passed as the Int32
        /// handle_control, e.g. read plus write access = 1 | 2 = 3.
        /// </summary>
        public enum FsrHandleFlag
        {
            e_fsrHFlagReadAccess = 1,
            e_fsrHFlagWriteAccess = 2,
            e_fsrHFlagReleaseCurrent = 4,
            e_fsrHFlagWaitForLockedHandle = 8
        }

        /***
         -------------------------------------------------------------------------------

                   fsrReturnCode

           return code of all slice representation API functions
         -------------------------------------------------------------------------------
         **/
        public enum FsrReturnCode
        {
            /// <summary>
            /// Marshalled as U4, so the numbers must match the native codes. Only e_fsrOk is
            /// explicit and the rest count up from it (e_fsrBufferTooSmall = 8). Inserting or
            /// reordering a member shifts every later value.
            /// </summary>
            e_fsrOk = 0,
            e_fsrInvalidHandleParameter,
            e_fsrHandleNeedsWriteAccess,
            e_fsrOperationFailed,
            e_fsrHandleAccessDenied,
            e_fsrInvalidArgument,
            e_fsrInvalidZcoordinate,
            e_fsrStringAttributeNotFound,
            e_fsrBufferTooSmall
        }

        #endregion

        #region loadDefaults

        /***
         -------------------------------------------------------------------------------

                   fsrSetAssertCallback

           Register a callback routine which shall be called by the library when an
           internal assert fails. The parameter data is directly passed to the callback
           routine.

         -------------------------------------------------------------------------------
         **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrSetAssertCallback_delegate(MulticastDelegate callback, IntPtr callback_data);

        /// <summary>
        /// The native side keeps only a function pointer to the callback, not the managed delegate.
        /// Keep the delegate reachable for as long as the library may call it, or the GC can
        /// collect it.
        /// </summary>
        public FsrReturnCode fsrSetAssertCallback(MulticastDelegate callback, IntPtr callback_data)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrSetAssertCallback_delegate>("fsrSetAssertCallback")(callback, callback_data);
        }
        #endregion

        #region security

        /***
        -------------------------------------------------------------------------------

                  fsrLayerStackCreate / fsrLayerStackDestroy

          Create a new layer stack object. The parameter 'stack' will be set by the func-
          tion to a non-zero value on success. Additionally you can set the following
          default values:

          - slice_thickness:    the default distance between two neighboured layers
          - stack_zero:         the heigth offset
          - unit:               unit transformation factor between application and native library
        -------------------------------------------------------------------------------
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerStackCreate_delegate(out Int64 stack, long slice_thickness, long stack_zero, double unit);

        /// <summary>
        /// long and Int64 are the same 64-bit type, so this matches the delegate. slice_thickness
        /// and stack_zero are in internal units, which are scaled by unit.
        /// </summary>
        public FsrReturnCode fsrLayerStackCreate(out Int64 stack, Int64 slice_thickness, Int64 stack_zero, double unit)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerStackCreate_delegate>("fsrLayerStackCreate")(out stack, slice_thickness, stack_zero, unit);
        }
        #endregion

        #region create

        /***
        -------------------------------------------------------------------------------

                  fsrLayerStackCreateModel

          Define a new slice stack model, that can be filled with slice data.

            - stack: the layer stack handle to be used
            - path: if path is set (optional) it defines the path for the mdl directory
        -------------------------------------------------------------------------------
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerStackCreateModel_delegate(long stack, out long model, [MarshalAs(UnmanagedType.LPStr)] string path);

        /// <summary>
        /// path is marshalled as an ANSI string, so characters outside the current code page may
        /// not reach the library intact. A null path marshals as a null pointer.
        /// </summary>
        public FsrReturnCode fsrLayerStackCreateModel(Int64 stack, out Int64 model, string path)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerStackCreateModel_delegate>("fsrLayerStackCreateModel")(stack, out model, path);
        }
        #endregion


        /***-------------------------------------------------------------------------------

                   fsrSliceTriangleMesh

           slice a given 3d triangle mesh and store the result inside the specified
           slice stack model. Both, 3d model and slices_stack, has to be specified in
           internal units.

           - model_handle:    specifies the handle (used to be created via
                                    fsrStackGetModelHandle()) to be used
           - vertex_buffer:   pointer to the vertex array
           - vertex_buffer_size:
                              the amount of valid vertices in the given array
                              (i.e. #VL_Vertex) - not the buffer size itself
           - triangle_buffer: pointer to an array of indices, that specify the
                              vertices of each fsrTriangle (every 3 values =
                              1 triangle). The array is interpreted as <Int32>
                              and each triangle describes the index to be used
                              in (vertex[1],vertex[2],vertex[3])
           - triangle_buffer_size:
                              the amount of valid indices per triangle in the
                              given array (i.e. #TL_Polygon)
           - slice_start:     first Z coordinate to be processed (internal unit)
           - slicing_thickness:
                              distance between two neighboured layers (internal unit)
           - num_slices:      amount of slices to be created (may be zero)

             Note: to get better performance it is currently recommended to use implicit
                   loading (lazy load model, like using fsrSimplifyTriangleMesh), that is,
                   after successful fsrSliceTriangleMesh immediately use
                   fsrLayerStackReleaseModelHandle !
        -------------------------------------------------------------------------------
        **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrSliceTriangleMesh_delegate(Int64 model_handle, IntPtr vertex_buffer, Int32 vertex_buffer_size, IntPtr triangle_buffer, Int32 triangle_buffer_size, Int64 slice_start, Int64 slicing_thickness, Int32 num_slices, bool solid);

        /// <summary>
        /// Z values are internal units. Slice n lies at slice_start + n * slicing_thickness, so
        /// start 1000, thickness 30 and num_slices 5 give layers at 1000, 1030, 1060, 1090 and
        /// 1120. The triangle buffer holds three Int32 indices per triangle, so 100 triangles take
        /// 300 indices (1200 bytes). solid uses default bool marshalling, a 4-byte Win32 BOOL.
        /// </summary>
        public FsrReturnCode fsrSliceTriangleMesh(Int64 model_handle, IntPtr vertex_buffer, Int32 vertex_buffer_size, IntPtr triangle_buffer, Int32 triangle_buffer_size, Int64 slice_start, Int64 slicing_thickness, Int32 num_slices, bool solid)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrSliceTriangleMesh_delegate>("fsrSliceTriangleMesh")(model_handle, vertex_buffer, vertex_buffer_size, triangle_buffer, triangle_buffer_size, slice_start, slicing_thickness, num_slices, solid);
        }

        #region update

        /***-------------------------------------------------------------------------------

                   fsrModelCreateIslandsFromRawPolygons

           This function shall be called after slice generation or slice generation
           import in order to detect islands. Between z_start and z_end all islands get
           calculated. Not neccessary after importing fsrs file since that file
           format contains already islands.

           - model_handle:
                   handle to model
           - z_start:
                   lowest z position (internal unit), where humph/valleys get removed
           - z_end:
                   highest z position (internal unit), where humph/valleys get removed
        -------------------------------------------------------------------------------
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrModelCreateIslandsFromRawPolygons_delegate(Int64 model_handle, Int64 z_start, Int64 z_end);

        /// <summary>
        /// z_start and z_end are in internal units, the same scale as the slice positions.
        /// </summary>
        public FsrReturnCode fsrModelCreateIslandsFromRawPolygons(Int64 model_handle, Int64 z_start, Int64 z_end)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrModelCreateIslandsFromRawPolygons_delegate>("fsrModelCreateIslandsFromRawPolygons")(model_handle, z_start, z_end);
        }
        #endregion


        #region query

        /***
        -------------------------------------------------------------------------------

                  fsrLayerStackGetFirstModelHandle

          Get access to the slice stack models atached to the slice stack . This function
          return the first layer stack model, that is defined.

            - stack: the layer stack handle to be used
        -------------------------------------------------------------------------------
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerStackGetFirstModelHandle_delegate(Int64 stack_handle, int handle_control, ref Int64 model_handle_ref);

        /// <summary>
        /// The handle is passed by ref, so the caller must assign it before the call.
        /// handle_control takes FsrHandleFlag bits cast to Int32.
        /// </summary>
        public FsrReturnCode fsrLayerStackGetFirstModelHandle(Int64 stack_handle, Int32 handle_control, ref Int64 model_handle_ref)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerStackGetFirstModelHandle_delegate>("fsrLayerStackGetFirstModelHandle")(stack_handle, handle_control, ref model_handle_ref);
        }

        /***
        -------------------------------------------------------------------------------

                  fsrLayerStackGetNextModelHandle

          Get access to the next slice stack model handle. fsrLayerStackGetFirstModelHandle
          must already have been called with the same handle_control value, before calling
          this function. This function returns 0 handle and e_fsrOk, if there are not more
          models available.

            - stack: the layer stack handle to be used
        -------------------------------------------------------------------------------
        **/
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerStackGetNextModelHandle_delegate(ref Int64 model_handle_ref, int handle_control);

        /// <summary>
        /// The end of iteration is signalled by a zero handle with e_fsrOk, not by an error code. A
        /// loop must test both the return code and the handle.
        /// </summary>
        public FsrReturnCode fsrLayerStackGetNextModelHandle(ref Int64 model_handle_ref, Int32 handle_control)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerStackGetNextModelHandle_delegate>("fsrLayerStackGetNextModelHandle")(ref model_handle_ref, handle_control);
        }

        #endregion

        #region destroy

        /***
        -------------------------------------------------------------------------------

                  fsrLayerStackReleaseModelHandle

          Decrement the reference count of the given model handle. If the ref count
          is zero the model gets unlocked and unload (free memory for other handles to be
          used). Be careful, fsrLayerStackDestroy will release all handles not matter what
          the reference count is.
        -------------------------------------------------------------------------------
        **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerStackReleaseModelHandle_delegate(Int64 model_handle);

        /// <summary>
        /// fsrLayerStackDestroy already releases every model handle. Release individual handles
        /// before destroying the stack, never after it.
        /// </summary>
        public FsrReturnCode fsrLayerStackReleaseModelHandle(Int64 model_handle)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerStackReleaseModelHandle_delegate>("fsrLayerStackReleaseModelHandle")(model_handle);
        }

        /***
       -------------------------------------------------------------------------------

                 fsrLayerStackDestroy

         Destroy current layer stack object and all attached models.
         This is equivalent to all handles used by all models are released with
         the fsrHFlagReleaseCurrent flag.
       -------------------------------------------------------------------------------
       **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerStackDestroy_delegate(Int64 stack_handle);

        /// <summary>
        /// long here is the same type as the Int64 handle returned by fsrLayerStackCreate.
        /// </summary>
        public FsrReturnCode fsrLayerStackDestroy(long stack_handle)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerStackDestroy_delegate>("fsrLayerStackDestroy")(stack_handle);
        }
        #endregion

        #region layer

        /***
        -------------------------------------------------------------------------------

                  fsrModelGetFirstLayerHandle

          Get access to the first layer (with minimum height) of the model.

            - handle_control:   defines behaviour of the handle access mechanism
                                (see fsrHandleFlags)
        -------------------------------------------------------------------------------
        **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrModelGetFirstLayerHandle_delegate(Int64 model_handle, Int32 handle_control, out Int64 layer_handle_ref);

        /// <summary>
        /// handle_control takes FsrHandleFlag values combined and cast to Int32.
        /// </summary>
        public FsrReturnCode fsrModelGetFirstLayerHandle(Int64 model_handle, Int32 handle_control, out Int64 layer_handle_ref)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrModelGetFirstLayerHandle_delegate>("fsrModelGetFirstLayerHandle")(model_handle, handle_control, out layer_handle_ref);
        }

        /***
        -------------------------------------------------------------------------------

                  fsrModelGetLastLayerHandle

          Get access to the last (with maximum height) layer of the model.

            - handle_control:   defines behaviour of the handle access mechanism
                                (see fsrHandleFlags)
        -------------------------------------------------------------------------------
        **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrModelGetLastLayerHandle_delegate(Int64 model_handle, Int32 handle_control, out Int64 layer_handle_ref);

        public FsrReturnCode fsrModelGetLastLayerHandle(Int64 model_handle, Int32 handle_control, out Int64 layer_handle_ref)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrModelGetLastLayerHandle_delegate>("fsrModelGetLastLayerHandle")(model_handle, handle_control, out layer_handle_ref);
        }

        /***
        -------------------------------------------------------------------------------

                  fsrLayerGetZposition

          Returns the Z position of the layer (in internal unit)
        -------------------------------------------------------------------------------
        **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrLayerGetZposition_delegate(Int64 layer_handle, out Int64 z_posRef);

        /// <summary>
        /// The position is in internal units, the same scale as slice_thickness and stack_zero at
        /// stack creation.
        /// </summary>
        public FsrReturnCode fsrLayerGetZposition(Int64 layer_handle, out Int64 z_posRef)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrLayerGetZposition_delegate>("fsrLayerGetZposition")(layer_handle, out z_posRef);
        }

        /***
        -------------------------------------------------------------------------------

                  fsrModelReleaseLayerHandle

          Release layer handle and increment the reference count

            - instant_unload:       discard all changes and unload the handle instantly
         -------------------------------------------------------------------------------
         **/

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        delegate FsrReturnCode fsrModelReleaseLayerHandle_delegate(Int64 layer_handle, bool instant_unload);

        /// <summary>
        /// Passing true discards unsaved changes to the layer instead of keeping them.
        /// </summary>
        public FsrReturnCode fsrModelReleaseLayerHandle(Int64 layer_handle, bool instant_unload)
        {
            return getDelegateInstance<BravirixSliceRepDLL.fsrModelReleaseLayerHandle_delegate>("fsrModelReleaseLayerHandle")(layer_handle, instant_unload);
        }
        #endregion

        #endregion

        #region Destruction

        /// <summary>
        /// Ensures FreeLibrary runs at most once per instance; a later Dispose is then a no-op.
        /// </summary>
        private bool disposedValue = false;

        /// <summary>
        /// Dispose of unmanaged resources
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                // Runs on both the Dispose and finalizer paths, because the module handle is
                // unmanaged whatever the disposing flag says.
                if (_pDll != IntPtr.Zero && !NativeWrapper.NativeMethods.FreeLibrary(_pDll) && disposing)
                {
                    throw new ApplicationException(
                        string.Format(_Services.Translate("Unable to free native library {0}"), _pathDll));
                }

                // In Dispose, set only after a successful free. If FreeLibrary fails, the flag stays
                // false and a later call tries again. The finalizer throws nothing.
                disposedValue = true;
            }
        }

        /// <summary>
        ///  unmanaged resources
        /// </summary>
        ~BravirixSliceRepDLL()
        {
            // Frees the library if Dispose was never called. _Services is used on this path only
            // to build the error message.
            Dispose(false);
        }

        /// <summary>
        /// Dispose of unmanaged resources
        /// </summary>
        public override void Dispose()
        {
            Dispose(true);
            // Reached only if Dispose(true) returned without throwing. After a failed free the
            // finalizer still runs and retries.
            GC.SuppressFinalize(this);
        }
        #endregion

    }
    #endregion
}
