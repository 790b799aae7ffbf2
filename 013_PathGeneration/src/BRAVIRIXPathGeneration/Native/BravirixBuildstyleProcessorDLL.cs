/*
 * Wraps a native build-style processing library that is loaded at runtime. The constructor loads
 * the library from a given path and initialises it with two header version strings. After that,
 * every method resolves a named export through getDelegateInstance and forwards its arguments
 * through a StdCall delegate, whose marshaling attributes fix the native argument layout. Build
 * styles, parameter groups, parameter items, about-info blocks, layer stacks, models and exposure
 * contexts all travel as 64-bit integer handles, so a handle returned by one call, such as
 * bdsp_load_buildstyle or bdsp_get_param_group, becomes the input of the next. Dispose or the
 * finalizer calls bdsp_exit and then frees the library, which ends the span in which the exports
 * can be reached.
 */
using System;
using System.Runtime.InteropServices;

namespace PathGeneration.BRAVIRIXPathGeneration.Native
{
    /// <summary>
    /// Each instance owns one loaded copy of the native module through _pDll and one successful
    /// bdsp_init, and releases both exactly once through the Dispose pattern at the end of the
    /// class.
    /// </summary>
    class BravirixBuildstyleProcessorDLL : NativeWrapper
    {
        #region Constructors and Destructors

        /// <summary>
        /// Takes the library path, the two version strings that bdsp_init checks, and the services
        /// object, whose Translate method localises every error message thrown by this class.
        /// </summary>
        internal BravirixBuildstyleProcessorDLL(string dll_path, string dll_header_ver, string types_header_ver, PowerMILL.PluginServices services)
        {
            _pathDll = dll_path;
            // The module must be loaded before bdsp_init below can be resolved, because that call
            // goes through getDelegateInstance like every other export.
            _pDll = NativeMethods.LoadLibrary(_pathDll);
            // _Services is assigned before the zero check so the error message in the next block
            // can already be translated.
            _Services = services;

            // A zero handle means the load failed, and nothing has been initialised yet, so there
            // is nothing to free.
            if (_pDll == IntPtr.Zero)
            {
                // The object already exists even though the constructor throws, so without this
                // call the finalizer would later run Dispose(false) and call bdsp_exit and
                // FreeLibrary on a library that was never loaded.
                GC.SuppressFinalize(this);
                // The message carries the path and the last Win32 error code as a decimal string.
                throw new System.ApplicationException(string.Format(_Services.Translate("Unable to load library {0} error: {1}"), _pathDll, Marshal.GetLastWin32Error().ToString()));
            }

            // bdsp_init returns zero on success, and any other value is treated as a version
            // mismatch or an initialisation failure.
            int retVal = bdsp_init(dll_header_ver, types_header_ver);
            if (retVal != 0)
            {
                // The library is freed here by hand because Dispose will never run for this
                // object, and the finalizer is suppressed on the next line for the same reason as
                // above.
                NativeMethods.FreeLibrary(_pDll);
                GC.SuppressFinalize(this);
                throw new System.ApplicationException(string.Format(_Services.Translate("Unable to initialise buildstyle processor with header version {0} and types header version {1}"), dll_header_ver, types_header_ver));
            }
        }

        #endregion

        #region Definitions

        #region Delegates

        /// <summary>
        /// Every delegate in this region uses StdCall and marshals handles as I8, so native handles
        /// are 64-bit wide on both 32-bit and 64-bit processes.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.I8)]
        private delegate long bdsp_about_info_get_handle_delegate(
            [MarshalAs(UnmanagedType.I8)] long a_buildstyle_handle);

        /// <summary>
        /// Turns a build-style handle into a separate about-info handle; that handle is what
        /// bdsp_about_info_get_count, bdsp_about_info_get and bdsp_release_about_info_handle take.
        /// </summary>
        public long bdsp_about_info_get_handle([MarshalAs(UnmanagedType.I8)] long a_buildstyle_handle)
        {
            bdsp_about_info_get_handle_delegate function = getDelegateInstance<bdsp_about_info_get_handle_delegate>("bdsp_about_info_get_handle");
            return function(a_buildstyle_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        private delegate int bdsp_about_info_get_count_delegate(
            [MarshalAs(UnmanagedType.I8)] long bs_about_handle);

        /// <summary>
        /// Returns the number of about-info entries behind the handle; this number bounds the
        /// a_index passed to bdsp_about_info_get.
        /// </summary>
        public int bdsp_about_info_get_count([MarshalAs(UnmanagedType.I8)] long bs_about_handle)
        {
            bdsp_about_info_get_count_delegate function = getDelegateInstance<bdsp_about_info_get_count_delegate>("bdsp_about_info_get_count");
            return function(bs_about_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_about_info_get_delegate(
            [MarshalAs(UnmanagedType.I8)] long bs_about_handle,
            int a_index);


        /// <summary>
        /// Returns the entry at a_index as a raw pointer; no string conversion or freeing happens
        /// here, so the caller decides how to read the memory.
        /// </summary>
        public IntPtr bdsp_about_info_get([MarshalAs(UnmanagedType.I8)] long bs_about_handle, int a_index)
        {
            bdsp_about_info_get_delegate function = getDelegateInstance<bdsp_about_info_get_delegate>("bdsp_about_info_get");
            return function(bs_about_handle, a_index);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        private delegate void bdsp_release_about_info_handle_delegate(
            [MarshalAs(UnmanagedType.I8)] long bs_about_handle);

        /// <summary>
        /// Takes the about-info handle from bdsp_about_info_get_handle, not the build-style handle
        /// it was derived from.
        /// </summary>
        public void bdsp_release_about_info_handle([MarshalAs(UnmanagedType.I8)] long bs_about_handle)
        {
            bdsp_release_about_info_handle_delegate function = getDelegateInstance<bdsp_release_about_info_handle_delegate>("bdsp_release_about_info_handle");
            function(bs_about_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        private delegate int bdsp_init_delegate(
            [MarshalAs(UnmanagedType.LPStr)] string dll_header_ver,
            [MarshalAs(UnmanagedType.LPStr)] string types_header_ver);

        /// <summary>
        /// Private because only the constructor calls it, once per instance, before any other
        /// export is used.
        /// </summary>
        private int bdsp_init(string dll_header_ver, string types_header_ver)
        {
            bdsp_init_delegate function = getDelegateInstance<bdsp_init_delegate>("bdsp_init");
            return function(dll_header_ver, types_header_ver);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        private delegate int bdsp_exit_delegate();

        /// <summary>
        /// Private because only Dispose(bool) calls it, and it must run before FreeLibrary while
        /// the export can still be resolved.
        /// </summary>
        private int bdsp_exit()
        {
            bdsp_exit_delegate function = getDelegateInstance<bdsp_exit_delegate>("bdsp_exit");
            return function();
        }

        /// <summary>
        /// The return value is marshaled as U4 into the int-based BsReturnCode enum; both are four
        /// bytes, so the numeric codes listed below map one to one.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_set_assert_callback_delegate(
           [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
           [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data);

        /// <summary>
        /// The delegate is handed to native code as a function pointer. The CLR does not keep it
        /// alive after this call returns, so the caller must hold a reference to it for as long as
        /// native code may invoke it. callback_data is passed through as an opaque pointer-sized
        /// value.
        /// </summary>
        public BsReturnCode bdsp_set_assert_callback(
        [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
        [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data)
        {
            bdsp_set_assert_callback_delegate function = getDelegateInstance<bdsp_set_assert_callback_delegate>("bdsp_set_assert_callback");
            return function(callback, callback_data);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_load_buildstyle_delegate(
            [MarshalAs(UnmanagedType.LPStr)] string path,
            [MarshalAs(UnmanagedType.LPStr)] string key,
            int key_size,
            out long handle);

        /// <summary>
        /// path and key are marshaled as LPStr, i.e. converted to null-terminated strings in the
        /// system ANSI code page. key_size is passed separately from key, and the new build-style
        /// handle comes back through the out parameter.
        /// </summary>
        public BsReturnCode bdsp_load_buildstyle(string path, string key, int key_size, out long handle)
        {
            bdsp_load_buildstyle_delegate function = getDelegateInstance<bdsp_load_buildstyle_delegate>("bdsp_load_buildstyle");
            return function(path, key, key_size, out handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        private delegate bool bdsp_release_buildstyle_delegate(
           [MarshalAs(UnmanagedType.I8)] long buildstyle_handle);

        /// <summary>
        /// The bool result uses default delegate marshaling, which reads a four-byte Win32 BOOL
        /// where any non-zero value is true.
        /// </summary>
        public bool bdsp_release_buildstyle([MarshalAs(UnmanagedType.I8)] long buildstyle_handle)
        {
            bdsp_release_buildstyle_delegate function = getDelegateInstance<bdsp_release_buildstyle_delegate>("bdsp_release_buildstyle");
            return function(buildstyle_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_get_param_group_count_delegate(
           [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
            ref int param_group_count);

        /// <summary>
        /// param_group_count is passed by reference, so native code receives a pointer to the
        /// caller's variable and writes the count into it; the returned BsReturnCode tells whether
        /// that value is valid.
        /// </summary>
        public BsReturnCode bdsp_get_param_group_count([MarshalAs(UnmanagedType.I8)] long buildstyle_handle, ref int param_group_count)
        {
            bdsp_get_param_group_count_delegate function = getDelegateInstance<bdsp_get_param_group_count_delegate>("bdsp_get_param_group_count");
            return function(buildstyle_handle, ref param_group_count);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.I8)]
        private delegate long bdsp_get_param_group_delegate(
            [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
            int param_group_index);

        /// <summary>
        /// Returns a group handle for param_group_index, which is expected to lie between zero and
        /// the count from bdsp_get_param_group_count minus one.
        /// </summary>
        public long bdsp_get_param_group([MarshalAs(UnmanagedType.I8)] long buildstyle_handle, int param_group_index)
        {
            bdsp_get_param_group_delegate function = getDelegateInstance<bdsp_get_param_group_delegate>("bdsp_get_param_group");
            return function(buildstyle_handle, param_group_index);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_get_param_group_name_delegate(
            [MarshalAs(UnmanagedType.I8)] long group_handle);

        /// <summary>
        /// Returns the group's display name as a raw pointer; compare bdsp_get_param_group_id,
        /// which returns the identifier.
        /// </summary>
        public IntPtr bdsp_get_param_group_name([MarshalAs(UnmanagedType.I8)] long group_handle)
        {
            bdsp_get_param_group_name_delegate function = getDelegateInstance<bdsp_get_param_group_name_delegate>("bdsp_get_param_group_name");
            return function(group_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_get_param_group_id_delegate(
            [MarshalAs(UnmanagedType.I8)] long group_handle);

        /// <summary>
        /// The identifier returned here is a raw pointer like the name above.
        /// </summary>
        public IntPtr bdsp_get_param_group_id([MarshalAs(UnmanagedType.I8)] long group_handle)
        {
            bdsp_get_param_group_id_delegate function = getDelegateInstance<bdsp_get_param_group_id_delegate>("bdsp_get_param_group_id");
            return function(group_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_get_param_item_count_delegate(
               [MarshalAs(UnmanagedType.I8)] long group_handle,
            ref int param_group_size);

        /// <summary>
        /// Fills param_group_size with the number of items in one group through the same ref
        /// pattern as bdsp_get_param_group_count; the value bounds the param_index of
        /// bdsp_param_group_get_param.
        /// </summary>
        public BsReturnCode bdsp_get_param_item_count([MarshalAs(UnmanagedType.I8)] long group_handle, ref int param_group_size)
        {
            bdsp_get_param_item_count_delegate function = getDelegateInstance<bdsp_get_param_item_count_delegate>("bdsp_get_param_item_count");
            return function(group_handle, ref param_group_size);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.I8)]
        private delegate long bdsp_param_group_find_param_delegate(
              [MarshalAs(UnmanagedType.I8)] long group_handle,
            [MarshalAs(UnmanagedType.LPStr)] string id_string);

        /// <summary>
        /// Looks an item up by its identifier string instead of by index; id_string is marshaled as
        /// an ANSI LPStr, and the result is an item handle like the one bdsp_param_group_get_param
        /// returns.
        /// </summary>
        public long bdsp_param_group_find_param([MarshalAs(UnmanagedType.I8)] long group_handle,
            [MarshalAs(UnmanagedType.LPStr)] string id_string)
        {
            bdsp_param_group_find_param_delegate function = getDelegateInstance<bdsp_param_group_find_param_delegate>("bdsp_param_group_find_param");
            return function(group_handle, id_string);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.I8)]
        private delegate long bdsp_param_group_get_param_delegate(
               [MarshalAs(UnmanagedType.I8)] long group_handle,
              int param_index);

        /// <summary>
        /// Index-based counterpart of bdsp_param_group_find_param, returning the item handle used
        /// by all bdsp_param_item_* calls.
        /// </summary>
        public long bdsp_param_group_get_param([MarshalAs(UnmanagedType.I8)] long group_handle, int param_index)
        {
            bdsp_param_group_get_param_delegate function = getDelegateInstance<bdsp_param_group_get_param_delegate>("bdsp_param_group_get_param");
            return function(group_handle, param_index);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_param_item_get_name_delegate(
              [MarshalAs(UnmanagedType.I8)] long param_handle);

        /// <summary>
        /// Item name as a raw pointer, read in the same way as the group name.
        /// </summary>
        public IntPtr bdsp_param_item_get_name([MarshalAs(UnmanagedType.I8)] long param_handle)
        {
            bdsp_param_item_get_name_delegate function = getDelegateInstance<bdsp_param_item_get_name_delegate>("bdsp_param_item_get_name");
            return function(param_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_param_item_get_id_delegate(
              [MarshalAs(UnmanagedType.I8)] long param_handle);

        /// <summary>
        /// The item identifier returned here is the kind of string that bdsp_param_group_find_param
        /// accepts.
        /// </summary>
        public IntPtr bdsp_param_item_get_id([MarshalAs(UnmanagedType.I8)] long param_handle)
        {
            bdsp_param_item_get_id_delegate function = getDelegateInstance<bdsp_param_item_get_id_delegate>("bdsp_param_item_get_id");
            return function(param_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BSParamType bdsp_param_item_get_type_delegate(
                   [MarshalAs(UnmanagedType.I8)] long param_handle);

        /// <summary>
        /// The returned BSParamType tells which of the typed getters and setters below matches the
        /// item.
        /// </summary>
        public BSParamType bdsp_param_item_get_type([MarshalAs(UnmanagedType.I8)] long param_handle)
        {
            bdsp_param_item_get_type_delegate function = getDelegateInstance<bdsp_param_item_get_type_delegate>("bdsp_param_item_get_type");
            return function(param_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.R8)]
        private delegate double bdsp_param_item_get_real_delegate(
                 [MarshalAs(UnmanagedType.I8)] long param_handle,
                  [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr);

        /// <summary>
        /// param_attr picks which of the item's values is read: e_bsMin, e_bsMax, e_bsDefault or
        /// e_bsCurrent. For example, passing e_bsMax (1) reads the upper bound rather than the
        /// current value.
        /// </summary>
        public double bdsp_param_item_get_real([MarshalAs(UnmanagedType.I8)] long param_handle, [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr)
        {
            bdsp_param_item_get_real_delegate function = getDelegateInstance<bdsp_param_item_get_real_delegate>("bdsp_param_item_get_real");
            return function(param_handle, param_attr);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        private delegate int bdsp_param_item_get_int_delegate(
                 [MarshalAs(UnmanagedType.I8)] long param_handle,
                  [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr);

        /// <summary>
        /// Same attribute selection as the real getter; the result is marshaled as a four-byte
        /// signed integer.
        /// </summary>
        public int bdsp_param_item_get_int([MarshalAs(UnmanagedType.I8)] long param_handle, [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr)
        {
            bdsp_param_item_get_int_delegate function = getDelegateInstance<bdsp_param_item_get_int_delegate>("bdsp_param_item_get_int");
            return function(param_handle, param_attr);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.Bool)]
        private delegate bool bdsp_param_item_get_bool_delegate(
                  [MarshalAs(UnmanagedType.I8)] long param_handle,
                 [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr);

        /// <summary>
        /// The result is marshaled explicitly as a four-byte Win32 BOOL.
        /// </summary>
        public bool bdsp_param_item_get_bool([MarshalAs(UnmanagedType.I8)] long param_handle, [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr)
        {
            bdsp_param_item_get_bool_delegate function = getDelegateInstance<bdsp_param_item_get_bool_delegate>("bdsp_param_item_get_bool");
            return function(param_handle, param_attr);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_param_item_get_str_delegate(
                  [MarshalAs(UnmanagedType.I8)] long param_handle,
                 [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr);

        /// <summary>
        /// Returns the selected attribute as a raw string pointer, left unconverted like the other
        /// string getters.
        /// </summary>
        public IntPtr bdsp_param_item_get_str([MarshalAs(UnmanagedType.I8)] long param_handle, [MarshalAs(UnmanagedType.U4)] BSParamAttrib param_attr)
        {
            bdsp_param_item_get_str_delegate function = getDelegateInstance<bdsp_param_item_get_str_delegate>("bdsp_param_item_get_str");
            return function(param_handle, param_attr);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_param_item_set_value_int_delegate(
                   [MarshalAs(UnmanagedType.I8)] long param_handle,
                    int value);

        /// <summary>
        /// Each setter writes only the current value and reports the outcome as a BsReturnCode
        /// instead of throwing.
        /// </summary>
        public BsReturnCode bdsp_param_item_set_value_int([MarshalAs(UnmanagedType.I8)] long param_handle, int value)
        {
            bdsp_param_item_set_value_int_delegate function = getDelegateInstance<bdsp_param_item_set_value_int_delegate>("bdsp_param_item_set_value_int");
            return function(param_handle, value);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_param_item_set_value_bool_delegate(
               [MarshalAs(UnmanagedType.I8)] long param_handle,
            [MarshalAs(UnmanagedType.Bool)] bool value);

        /// <summary>
        /// value is marshaled as a four-byte BOOL, so true is sent as a non-zero integer.
        /// </summary>
        public BsReturnCode bdsp_param_item_set_value_bool([MarshalAs(UnmanagedType.I8)] long param_handle, bool value)
        {
            bdsp_param_item_set_value_bool_delegate function = getDelegateInstance<bdsp_param_item_set_value_bool_delegate>("bdsp_param_item_set_value_bool");
            return function(param_handle, value);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_param_item_set_value_real_delegate(
               [MarshalAs(UnmanagedType.I8)] long param_handle,
                [MarshalAs(UnmanagedType.R8)] double value);

        /// <summary>
        /// The value is passed as an eight-byte double, matching the type of
        /// bdsp_param_item_get_real.
        /// </summary>
        public BsReturnCode bdsp_param_item_set_value_real([MarshalAs(UnmanagedType.I8)] long param_handle, [MarshalAs(UnmanagedType.R8)] double value)
        {
            bdsp_param_item_set_value_real_delegate function = getDelegateInstance<bdsp_param_item_set_value_real_delegate>("bdsp_param_item_set_value_real");
            return function(param_handle, value);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_param_item_set_value_str_delegate(
                    [MarshalAs(UnmanagedType.I8)] long param_handle,
                    [MarshalAs(UnmanagedType.LPStr)] string value);

        /// <summary>
        /// Unlike bdsp_export's path, this value goes through default LPStr marshaling in the ANSI
        /// code page, not UTF-8.
        /// </summary>
        public BsReturnCode bdsp_param_item_set_value_str([MarshalAs(UnmanagedType.I8)] long param_handle,
              [MarshalAs(UnmanagedType.LPStr)] string value)
        {
            bdsp_param_item_set_value_str_delegate function = getDelegateInstance<bdsp_param_item_set_value_str_delegate>("bdsp_param_item_set_value_str");
            return function(param_handle, value);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.Bool)]
        private delegate bool bdsp_is_preprocess_layer_stack_func_available_delegate(
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle);

        /// <summary>
        /// Reports whether the build style provides a layer-stack preprocessing step, which is the
        /// operation bdsp_preprocess_layer_stack invokes.
        /// </summary>
        public bool bdsp_is_preprocess_layer_stack_func_available([MarshalAs(UnmanagedType.I8)] long buildstyle_handle)
        {
            bdsp_is_preprocess_layer_stack_func_available_delegate function = getDelegateInstance<bdsp_is_preprocess_layer_stack_func_available_delegate>("bdsp_is_preprocess_layer_stack_func_available");
            return function(buildstyle_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_preprocess_layer_stack_delegate(
            [MarshalAs(UnmanagedType.I8)] long source_stack_handle,
            [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
            [MarshalAs(UnmanagedType.LPArray)] long[] source_models,
            int source_model_count,
            [MarshalAs(UnmanagedType.I8)] long target_stack_handle,
            [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
            [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data);

        /// <summary>
        /// source_models is passed as a pointer to the array's first element and is pinned only for
        /// the duration of the call. source_model_count is sent separately and must not exceed the
        /// array length. Results go to target_stack_handle, and the callback follows the same
        /// lifetime rule as in bdsp_set_assert_callback.
        /// </summary>
        public BsReturnCode bdsp_preprocess_layer_stack(
            [MarshalAs(UnmanagedType.I8)] long source_stack_handle,
            [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
            [MarshalAs(UnmanagedType.LPArray)] long[] source_models,
            int source_model_count,
            [MarshalAs(UnmanagedType.I8)] long target_stack_handle,
            [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
            [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data)
        {
            bdsp_preprocess_layer_stack_delegate function = getDelegateInstance<bdsp_preprocess_layer_stack_delegate>("bdsp_preprocess_layer_stack");
            return function(source_stack_handle, buildstyle_handle, source_models, source_model_count, target_stack_handle, callback, callback_data);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_create_exposure_data_delegate(
                 [MarshalAs(UnmanagedType.I8)] long stack_handle,
                  [MarshalAs(UnmanagedType.I8)] long model_handle,
                   [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
            [MarshalAs(UnmanagedType.I8)] long exposure_context_handle,
              [MarshalAs(UnmanagedType.I8)] long zStart,
            [MarshalAs(UnmanagedType.I8)] long zEnd,
            [MarshalAs(UnmanagedType.I8)] long exposure_thickness,
            [MarshalAs(UnmanagedType.Bool)] bool deleteExistingData,
            [MarshalAs(UnmanagedType.LPStr)] string material_id,
             [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
            [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data);

        /// <summary>
        /// zStart, zEnd and exposure_thickness are 64-bit integers, not doubles, so the caller
        /// supplies heights in whatever integer unit the native side uses. deleteExistingData is
        /// sent as a four-byte BOOL, and material_id as an ANSI string.
        /// </summary>
        public BsReturnCode bdsp_create_exposure_data(
            [MarshalAs(UnmanagedType.I8)] long stack_handle,
             [MarshalAs(UnmanagedType.I8)] long model_handle,
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
            [MarshalAs(UnmanagedType.I8)] long exposure_context_handle,
            [MarshalAs(UnmanagedType.I8)] long zStart,
            [MarshalAs(UnmanagedType.I8)] long zEnd,
            [MarshalAs(UnmanagedType.I8)] long exposure_thickness,
            [MarshalAs(UnmanagedType.Bool)] bool deleteExistingData,
            [MarshalAs(UnmanagedType.LPStr)] string material_id,
            [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
            [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data)
        {
            bdsp_create_exposure_data_delegate function = getDelegateInstance<bdsp_create_exposure_data_delegate>("bdsp_create_exposure_data");
            return function(stack_handle, model_handle, buildstyle_handle, exposure_context_handle, zStart, zEnd, exposure_thickness, deleteExistingData, material_id, callback, callback_data);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        private delegate int bdsp_export_filter_get_count_delegate(
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle);

        /// <summary>
        /// Returns the number of export filters of a build style; indexes for the next three
        /// getters run from zero to this count minus one.
        /// </summary>
        public int bdsp_export_filter_get_count(
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle)
        {
            bdsp_export_filter_get_count_delegate function = getDelegateInstance<bdsp_export_filter_get_count_delegate>("bdsp_export_filter_get_count");
            return function(buildstyle_handle);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_export_filter_get_id_delegate(
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
              [MarshalAs(UnmanagedType.I4)] int index);

        /// <summary>
        /// The filter identifier read from this pointer is the kind of string that bdsp_export
        /// takes as its filter argument.
        /// </summary>
        public IntPtr bdsp_export_filter_get_id(
               [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
              [MarshalAs(UnmanagedType.I4)] int index)
        {
            bdsp_export_filter_get_id_delegate function = getDelegateInstance<bdsp_export_filter_get_id_delegate>("bdsp_export_filter_get_id");
            return function(buildstyle_handle, index);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_export_filter_get_name_delegate(
               [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
               [MarshalAs(UnmanagedType.I4)] int index);

        /// <summary>
        /// Filter display name as a raw pointer, for the same index as bdsp_export_filter_get_id.
        /// </summary>
        public IntPtr bdsp_export_filter_get_name(
               [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
              [MarshalAs(UnmanagedType.I4)] int index)
        {
            bdsp_export_filter_get_name_delegate function = getDelegateInstance<bdsp_export_filter_get_name_delegate>("bdsp_export_filter_get_name");
            return function(buildstyle_handle, index);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.SysInt)]
        private delegate IntPtr bdsp_export_filter_get_extension_delegate(
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
              [MarshalAs(UnmanagedType.I4)] int index);

        /// <summary>
        /// File extension for the filter at index, again left as a raw pointer.
        /// </summary>
        public IntPtr bdsp_export_filter_get_extension(
              [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
              [MarshalAs(UnmanagedType.I4)] int index)
        {
            bdsp_export_filter_get_extension_delegate function = getDelegateInstance<bdsp_export_filter_get_extension_delegate>("bdsp_export_filter_get_extension");
            return function(buildstyle_handle, index);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_export_filter_get_multifile_delegate(
               [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
               [MarshalAs(UnmanagedType.I4)] int index,
              [MarshalAs(UnmanagedType.Bool)] out bool multifile);

        /// <summary>
        /// multifile is an out BOOL written by native code, and it is only meaningful when the
        /// returned code is e_bsOk.
        /// </summary>
        public BsReturnCode bdsp_export_filter_get_multifile(
               [MarshalAs(UnmanagedType.I8)] long buildstyle_handle,
              [MarshalAs(UnmanagedType.I4)] int index,
            [MarshalAs(UnmanagedType.Bool)] out bool multifile)
        {
            bdsp_export_filter_get_multifile_delegate function = getDelegateInstance<bdsp_export_filter_get_multifile_delegate>("bdsp_export_filter_get_multifile");
            return function(buildstyle_handle, index, out multifile);
        }

        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        [return: MarshalAs(UnmanagedType.U4)]
        private delegate BsReturnCode bdsp_export_delegate(
            [MarshalAs(UnmanagedType.I8)] long stack,
            [MarshalAs(UnmanagedType.I8)] long buildstyle,
            [MarshalAs(UnmanagedType.LPStr)] string filter,
            [MarshalAs(UnmanagedType.LPArray)] byte[] path,
            [MarshalAs(UnmanagedType.LPArray)] long[] models,
            [MarshalAs(UnmanagedType.I4)] int model_count,
            [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
            [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data);

        /// <summary>
        /// The public signature takes path as a string, but the private delegate declares it as
        /// byte[]. This lets the method control the encoding, while filter is still sent as an ANSI
        /// LPStr.
        /// </summary>
        public BsReturnCode bdsp_export(
            [MarshalAs(UnmanagedType.I8)] long stack,
            [MarshalAs(UnmanagedType.I8)] long buildstyle,
            [MarshalAs(UnmanagedType.LPStr)] string filter,
            [MarshalAs(UnmanagedType.LPStr)] string path,
            [MarshalAs(UnmanagedType.LPArray)] long[] models,
            [MarshalAs(UnmanagedType.I4)] int model_count,
            [MarshalAs(UnmanagedType.FunctionPtr)] MulticastDelegate callback,
            [MarshalAs(UnmanagedType.SysInt)] IntPtr callback_data)
        {
            // Each call resolves the export by name through getDelegateInstance before encoding
            // the path, the same as every other wrapper method.
            bdsp_export_delegate function = getDelegateInstance<bdsp_export_delegate>("bdsp_export");

            // Use UTF-8 on the string that is pointing into DLL
            byte[] pathByteArray = System.Text.Encoding.UTF8.GetBytes(path + "\0");
            // pathByteArray holds the UTF-8 bytes of path followed by a terminating zero.
            // For example, "a/b" becomes the four bytes 0x61 0x2F 0x62 0x00.
            return function(stack, buildstyle, filter, pathByteArray, models, model_count, callback, callback_data);
        }
        #endregion

        #region Public enumerations

        /// <summary>
        /// Results reported by most native calls; e_bsOk (0) is the only success value, and callers
        /// compare against it. e_bsCancelledByUser (6) comes back from an operation that was
        /// stopped while running.
        /// </summary>
        public enum BsReturnCode : int
        {
            e_bsOk = 0,
            e_bsInvalidBuildstyleHandle = 1,
            e_bsInvalidLayerStackHandle = 2,
            e_bsInvalidLayerModelHandle = 3,
            e_bsHandleAccessDenied = 4,
            e_bsOperationFailed = 5,
            e_bsCancelledByUser = 6,
            e_bsInvalidExposureContextHandle = 7,
            e_bsExposureContextHandleInUse = 8,
            e_bsInvalidKey = 9,
            e_bsInvalidExportFilter = 10,
            e_bsInvalidPathArgument = 11,
            e_bsUnhandledScriptException = 32,
        }


        /// <summary>
        /// Item types reported by bdsp_param_item_get_type; e_bsBuildParamItemInvalid (0) marks a
        /// handle that has no usable type.
        /// </summary>
        public enum BSParamType : int
        {
            e_bsBuildParamItemInvalid = 0,
            e_bsBuildParamItemReal = 1,
            e_bsBuildParamItemInt = 2,
            e_bsBuildParamItemChoice = 3,
            e_bsBuildParamItemBool = 4
        }

        /// <summary>
        /// Selects which stored value a bdsp_param_item_get_* call reads; it is passed as a
        /// four-byte unsigned value.
        /// </summary>
        public enum BSParamAttrib : int
        {
            e_bsMin = 0,
            e_bsMax = 1,
            e_bsDefault = 2,
            e_bsCurrent = 3
        }

        #endregion
        #endregion

        #region IDispose

        /// <summary>
        /// Guards the shutdown so that bdsp_exit and FreeLibrary run at most once successfully per
        /// instance.
        /// </summary>
        private bool disposedValue;

        /// <summary>
        /// disposing is true when called from Dispose() and false from the finalizer. Only in the
        /// first case are failures turned into exceptions; in the finalizer path each step's result
        /// is ignored and the object is marked disposed anyway.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!this.disposedValue)
            {
                // bdsp_exit must run before FreeLibrary, because resolving and calling it through
                // getDelegateInstance needs the module to still be loaded.
                int retVal = bdsp_exit();
                if (retVal != 0 && disposing)
                {
                    throw new System.ApplicationException(_Services.Translate("Unable to exit buildstyle processor."));
                }

                // FreeLibrary runs even when bdsp_exit returned non-zero in the finalizer path; in
                // the Dispose path a non-zero exit has already thrown, so the library stays
                // loaded.
                if (!NativeMethods.FreeLibrary(_pDll) && disposing)
                {
                    throw new System.ApplicationException(string.Format(_Services.Translate("Unable to free native library {0}"), _pathDll));
                }

                // In the Dispose path the flag is set only after both steps succeed. If either step
                // throws, it stays false, so a later Dispose call or the finalizer will attempt the
                // whole shutdown again. The finalizer throws nothing.
                disposedValue = true;
            }
        }

        /// <summary>
        /// Runs on the finalizer thread only when neither Dispose() nor a failing constructor
        /// suppressed finalization, and it shuts down the native library from there.
        /// </summary>
        ~BravirixBuildstyleProcessorDLL()
        {
            // Do not change this code. Put cleanup code in 'Dispose(bool disposing)' method
            Dispose(disposing: false);
        }

        /// <summary>
        /// Overrides the base wrapper's Dispose so that callers holding a NativeWrapper reference
        /// also reach this shutdown sequence.
        /// </summary>
        public override void Dispose()
        {
            // Do not change this code. Put cleanup code in 'Dispose(bool disposing)' method
            Dispose(disposing: true);
            // Reached only when Dispose(true) returns without throwing, so finalization stays
            // scheduled after a failed shutdown.
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
