/*
 * Wraps one build style that the native processor DLL loads from a file, keeping the native handle
 * for its lifetime. Loading reads every parameter group and item into BuildStyleParameter objects
 * whose values are formatted as text by native type. It also subscribes to each one, so a later
 * edit is parsed and written back to the native item by group ID and parameter ID. Text that fails
 * to parse is reported through InvalidParameterSupplied with the value the native side still
 * holds. Dispose releases the native handle once.
 */
using PathGeneration.BRAVIRIXPathGeneration.Native;
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Runtime.InteropServices;

namespace PathGeneration.BRAVIRIXPathGeneration
{
    internal class Buildstyle : PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyle, IDisposable
    {
        public Buildstyle(string buildstyle_file, BravirixBuildstyleProcessorDLL bravirixBuildstyleProcessorDLL)
        {
            _buildstyle_file = buildstyle_file;
            _bravirixBuildstyleProcessorDLL = bravirixBuildstyleProcessorDLL;
            // Loading happens in the constructor, so Name, Parameters and AboutInfo are ready as
            // soon as the object exists.
            ReloadBuildStyle();
        }

        /// <summary>
        /// Zero means no build style is loaded; the parameter read and update paths skip all native
        /// calls in that case.
        /// </summary>
        public long Handle
        {
            get
            {
                return m_handle;
            }
        }

        /// <summary>
        /// Stays empty when the file is missing or the native load fails; BuildStyleLibrary drops
        /// such instances on that basis.
        /// </summary>
        public string Name
        {
            get
            {
                return m_name;
            }
        }

        /// <summary>
        /// Never null: it starts as an empty collection and is only ever replaced by a new one in
        /// ReadParameters.
        /// </summary>
        public System.Collections.Generic.IList<PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter> Parameters
        {
            get
            {
                return m_parameters;
            }
        }

        public string AboutInfo
        {
            get
            {
                return m_aboutInfo;
            }
        }

        public void ReloadBuildStyle()
        {
            string key = "BUILDSTYLE_LICENSE_KEY_PLACEHOLDER";
            // The key and its length are passed as a pair to the native load call.
            int license_key_length = key.Length;

            // The empty-path check comes first, so File.Exists is only asked about a real path.
            if ((_buildstyle_file != String.Empty) && File.Exists(_buildstyle_file))
            {
                BravirixBuildstyleProcessorDLL.BsReturnCode load_return;
                // m_handle is an out argument, so this call assigns it whether or not the load
                // succeeds.
                load_return = _bravirixBuildstyleProcessorDLL.bdsp_load_buildstyle(_buildstyle_file, key, license_key_length, out m_handle);
                // Both conditions are required: an Ok return code with a zero handle still counts
                // as a failed load, and Name and Parameters are left untouched.
                if ((load_return == BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk) && (m_handle != 0))
                {
                    // The display name is the file name without its extension, e.g.
                    // "styles/Fine.ebpa" gives "Fine".
                    m_name = Path.GetFileNameWithoutExtension(_buildstyle_file);
                    ReadParameters();
                }
            }
            // Runs whether or not the load succeeded, using whatever handle the load call left in
            // m_handle.
            m_aboutInfo = ReadAboutInfo(m_handle);
        }

        public override string ToString()
        {
            return Name;
        }

        #region Private members
        /// <summary>
        /// Only BuildStyleParameter senders are handled. Because that class raises PropertyChanged
        /// only for ParameterValue, this effectively fires on value edits.
        /// </summary>
        private void BuildstyleParameter_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            BuildStyleParameter bp = sender as BuildStyleParameter;
            if (bp != null)
            {
                UpdateParameter(bp);
            }
        }

        /// <summary>
        /// Collects the about-info entries into one string. It returns empty when the native side
        /// has no about-info group or the group holds no entries.
        /// </summary>
        private string ReadAboutInfo(long handle)
        {
            long about_info_group_handle = 0;
            about_info_group_handle = _bravirixBuildstyleProcessorDLL.bdsp_about_info_get_handle(handle);
            if (about_info_group_handle == 0)
                return "";
            int about_info_count = 0;
            about_info_count = _bravirixBuildstyleProcessorDLL.bdsp_about_info_get_count(about_info_group_handle);
            if (about_info_count == 0)
                return "";
            
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            for (int i = 0; i < about_info_count; i++)
            {
                string temp_str;
                // Each entry is an ANSI C string read from the pointer the DLL returns; unlike the
                // parameter texts, it is not decoded as UTF-8.
                temp_str = Marshal.PtrToStringAnsi(_bravirixBuildstyleProcessorDLL.bdsp_about_info_get(about_info_group_handle, i));
                sb.Append(temp_str);
                // Each entry ends with Environment.NewLine, so entries "A" and "B" give
                // "A\r\nB\r\n" on Windows.
                sb.AppendLine();
            }
            _bravirixBuildstyleProcessorDLL.bdsp_release_about_info_handle(about_info_group_handle);
            return sb.ToString();
        }

        /// <summary>
        /// Rebuilds the parameter list from the native handle by walking every group and every item
        /// in it. A failing count call aborts the whole read with an ApplicationException.
        /// </summary>
        private void ReadParameters()
        {
            m_parameters = new ObservableCollection<PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter>();
            //Only attempt to read the parameters if the file has been loaded
            if (m_handle != 0)
            {
                BravirixBuildstyleProcessorDLL.BsReturnCode bsret;
                int group_count = 0;
                bsret = _bravirixBuildstyleProcessorDLL.bdsp_get_param_group_count(m_handle, ref group_count);
                if (bsret != BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk)
                {
                    throw new System.ApplicationException(string.Format("BRAVIRIX_BuildStyle: bdsp_get_param_group_count() failed. Code = {0}", bsret));
                }

                for (int group_idx = 0; group_idx < group_count; group_idx++)
                {
                    long group_handle = _bravirixBuildstyleProcessorDLL.bdsp_get_param_group(m_handle, group_idx);
                    // Group and item names and IDs come back as native pointers and are decoded by
                    // Utils.get_utf8_string.
                    string group_name = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_get_param_group_name(group_handle));
                    string group_id = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_get_param_group_id(group_handle));
                    int param_count = 0;
                    
                    bsret = _bravirixBuildstyleProcessorDLL.bdsp_get_param_item_count(group_handle, ref param_count);

                    if (bsret != BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk)
                    {
                        throw new System.ApplicationException(string.Format("BRAVIRIX_BuildStyle: bdsp_get_param_item_count() failed. Code = {0}", bsret));
                    }

                    for (int param_idx = 0; param_idx < param_count; param_idx++)
                    {
                        long param_handle = _bravirixBuildstyleProcessorDLL.bdsp_param_group_get_param(group_handle, param_idx);
                        string param_name = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_param_item_get_name(param_handle));
                        string param_id = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_param_item_get_id(param_handle));
                        BravirixBuildstyleProcessorDLL.BSParamType param_type = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_type(param_handle);
                        string param_value = String.Empty;
                        Type type = typeof(String);

                        if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemReal == param_type)
                        {
                            // Reals are shown with four decimals in the current culture, e.g. 0.25
                            // becomes "0.2500".
                            param_value = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_real(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent).ToString("F4");
                            type = typeof(Double);
                        }
                        else if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemInt == param_type)
                        {
                            param_value = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_int(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent).ToString();
                            type = typeof(Int32);
                        }
                        else if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemBool == param_type)
                        {
                            // Booleans become "True" or "False", which Boolean.Parse in
                            // UpdateParameter accepts again.
                            param_value = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_bool(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent).ToString();
                            type = typeof(Boolean);
                        }
                        else if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemChoice == param_type)
                        {
                            param_value = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_param_item_get_str(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent));
                            type = typeof(String);
                        }

                        // Items of any other native type keep an empty value and are skipped, as
                        // is a choice item whose current string is empty.
                        if (param_value != String.Empty)
                        {
                            PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter bsp = new BuildStyleParameter(group_name, group_id, param_name, param_id, param_value, type);
                            // The subscription is what links UI edits to UpdateParameter;
                            // parameters are created and subscribed only here.
                            bsp.PropertyChanged += BuildstyleParameter_PropertyChanged;
                            m_parameters.Add(bsp);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Writes one edited parameter back to the native build style. It finds the group whose ID
        /// matches GroupID, then the item by ParameterID, and converts the text according to the
        /// item's native type.
        /// </summary>
        private void UpdateParameter(PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter param)
        {
            if (m_handle != 0)
            {
                BravirixBuildstyleProcessorDLL.BsReturnCode bsRet;
                int group_count = 0;
                bsRet = _bravirixBuildstyleProcessorDLL.bdsp_get_param_group_count(m_handle, ref group_count);
                long group_handle = 0;
                // The loop stops at the first group whose ID matches, because group_handle turns
                // non-zero.
                for (int i = 0; i < group_count && group_handle == 0; i++)
                {
                    long this_group_handle = _bravirixBuildstyleProcessorDLL.bdsp_get_param_group(m_handle, i);
                    if (Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_get_param_group_id(this_group_handle)) == param.GroupID)
                    {
                        group_handle = this_group_handle;
                    }
                }
                if (group_handle != 0)
                {
                    long param_handle = _bravirixBuildstyleProcessorDLL.bdsp_param_group_find_param(group_handle, param.ParameterID);
                    // If no item with that ID exists in the group, the edit is silently ignored.
                    if (param_handle != 0)
                    {
                        BravirixBuildstyleProcessorDLL.BSParamType param_type = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_type(param_handle);
                        if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemChoice == param_type)
                        {
                            //This doesn't throw an error if the string is invalid
                            _bravirixBuildstyleProcessorDLL.bdsp_param_item_set_value_str(param_handle, param.ParameterValue);
                        }
                        else if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemInt == param_type)
                        {
                            int valint = 0;
                            try
                            {
                                // Int16.Parse accepts only -32768 to 32767, so text such as
                                // "40000" or "1.5" goes to the catch branch and is reported as
                                // invalid.
                                valint = Int16.Parse(param.ParameterValue);
                                _bravirixBuildstyleProcessorDLL.bdsp_param_item_set_value_int(param_handle, valint);
                            }
                            catch
                            {
                                // On a parse failure nothing is written; the item's current native
                                // value is read and reported, and the parameter's text is not
                                // reset here.
                                int originalValue = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_int(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent);
                                OnInvalidParameterSupplied(param, typeof(Int32), originalValue);                                
                            }
                        }
                        else if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemBool == param_type)
                        {
                            bool valbool = false;
                            try
                            {
                                // Boolean.Parse ignores case and surrounding whitespace, so "true"
                                // and " FALSE " are both accepted.
                                valbool = Boolean.Parse(param.ParameterValue);
                                _bravirixBuildstyleProcessorDLL.bdsp_param_item_set_value_bool(param_handle, valbool);
                            }
                            catch
                            {
                                bool originalValue = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_bool(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent);
                                OnInvalidParameterSupplied(param, typeof(Boolean), originalValue);
                            }
                        }
                        else if (BravirixBuildstyleProcessorDLL.BSParamType.e_bsBuildParamItemReal == param_type)
                        {
                            double valreal = 0;
                            try
                            {
                                // Double.Parse uses the current culture, matching the culture used
                                // when the value was formatted in ReadParameters.
                                valreal = Double.Parse(param.ParameterValue);
                                _bravirixBuildstyleProcessorDLL.bdsp_param_item_set_value_real(param_handle, valreal);
                            }
                            catch
                            {
                                double originalValue = _bravirixBuildstyleProcessorDLL.bdsp_param_item_get_real(param_handle, BravirixBuildstyleProcessorDLL.BSParamAttrib.e_bsCurrent);
                                OnInvalidParameterSupplied(param, typeof(Double), originalValue);
                            }
                        }
                        else
                        {
                            // Choice, int, bool and real are the only types written back; any
                            // other type gets a message box and no write.
                            System.Windows.Forms.MessageBox.Show(String.Format("Invalid parameter type: {0}", param_type.ToString()));
                            return;
                        }
                    }
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show(String.Format("Invalid group: {0}", param.GroupName));
                }
            }
        }

        public event EventHandler<BRAVIRIXPathGenerationInterface.IInvalidParameterSuppliedEventArgs> InvalidParameterSupplied;

        /// <summary>
        /// Passes the offending parameter, the type its text should have parsed as, and the boxed
        /// native value, so a handler can restore the previous text.
        /// </summary>
        private void OnInvalidParameterSupplied(BRAVIRIXPathGenerationInterface.IBuildStyleParameter InvalidBuildStyleParameter, Type BuildStyleParameterType, Object PreviousBuildStyleParameter)
        {
            if(InvalidParameterSupplied == null)
            {
                return;
            }

            InvalidParameterSupplied.Invoke(this, new Events.InvalidParameterSuppliedEventArgs(InvalidBuildStyleParameter, BuildStyleParameterType, PreviousBuildStyleParameter));            
        }
        #endregion

        #region Private members
        private bool disposedValue;
        private string m_name = String.Empty;
        private System.Collections.ObjectModel.ObservableCollection<PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter> m_parameters = new System.Collections.ObjectModel.ObservableCollection<PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter>();
        /// <summary>
        /// Zero until a native load assigns it; zero doubles as the "not loaded" marker throughout
        /// the class.
        /// </summary>
        private long m_handle;
        private readonly string _buildstyle_file;
        private string m_aboutInfo = String.Empty;
        private readonly BravirixBuildstyleProcessorDLL _bravirixBuildstyleProcessorDLL;


        #endregion

        #region IDisposable Support

        /// <summary>
        /// The disposing flag is not consulted; the native release runs for either argument but
        /// only once, guarded by disposedValue.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                //Clear the memory allocated in the Native DLL
                if (m_handle != 0)
                {
                    _bravirixBuildstyleProcessorDLL.bdsp_release_buildstyle(m_handle);
                }

                disposedValue = true;
            }
        }

        public void Dispose()
        {
            Dispose(true);
        }
        #endregion
    }
}
