/*
 * Reads an STL mesh, slices it into layers, lets the buildstyle processor optionally preprocess
 * the layer stack, creates exposure data for each model and exports it, all through the three
 * native wrappers. The constructor registers dummy_callback as the assertion callback in both the
 * buildstyle processor and slice rep libraries, so an unusable library surfaces at construction.
 * CreateSlice runs the whole pipeline in one call: export filter lookup, mesh read and bounding
 * box checks, slicing, island building, preprocessing, exposure, export, then release of model
 * handles and layer stacks. find_layer_model_min_max_z supplies the Z range of a model, both for
 * the freshly sliced model and for each model walked in the final stack. Failed native calls throw
 * ApplicationException, while a mesh whose top Z is not above zero yields
 * e_ModelLowerThanPlatform.
 */
using System;
using System.Collections.Generic;
using PathGeneration.BRAVIRIXPathGeneration.Native;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using PowerMILL;

namespace PathGeneration.BRAVIRIXPathGeneration
{
	internal class SliceCreator : ISliceCreator
	{
		private readonly string _TempSliceDirectory;

		/// <summary>
		/// The three wrappers are supplied by the caller and are not disposed anywhere in this
		/// class.
		/// </summary>
		private readonly BravirixSTLReaderDLL _bravirixSTLReaderDLL;

		private readonly BravirixSliceRepDLL _bravirixSliceRepDLL;

		private readonly BravirixBuildstyleProcessorDLL _bravirixBuildstyleProcessorDLL;

		private readonly PluginServices _Services;

		public SliceCreator(string tempSliceDirectory, BravirixSTLReaderDLL bravirixSTLReaderDLL, BravirixSliceRepDLL bravirixSliceRepDLL, 
                            BravirixBuildstyleProcessorDLL bravirixBuildstyleProcessorDLL, PluginServices services)
		{
			_TempSliceDirectory = tempSliceDirectory;
			_bravirixSTLReaderDLL = bravirixSTLReaderDLL;
			_bravirixSliceRepDLL = bravirixSliceRepDLL;
			_bravirixBuildstyleProcessorDLL = bravirixBuildstyleProcessorDLL;
			_Services = services;

			// The same callback instance is registered with both libraries; a non-ok code from
			// either registration throws, so the object is never constructed half-configured.
			DelegateCallback dummy_cb = dummy_callback;
			BravirixBuildstyleProcessorDLL.BsReturnCode ret = _bravirixBuildstyleProcessorDLL.bdsp_set_assert_callback(dummy_cb, IntPtr.Zero);
			if (BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk != ret)
			{
				throw new ApplicationException(string.Format(_Services.Translate("Unable to set assertion callback in buildstyle processor, code: {0}"), ret.ToString()));
			}
				
			BravirixSliceRepDLL.FsrReturnCode ret1 = _bravirixSliceRepDLL.fsrSetAssertCallback(dummy_cb, IntPtr.Zero);
			if (ret1 != BravirixSliceRepDLL.FsrReturnCode.e_fsrOk)
			{
				throw new ApplicationException(string.Format(_Services.Translate("fsrSetAssertCallback() failed. Code = {0}"), ret1));
			}
		}

		public string TempSliceDirectory
		{
			get
			{
				return _TempSliceDirectory;
			}
		}

		public ReturnCode CreateSlice(string model_file, long buildstyle_handle, double SlicingThickness_mm, string export_dir, bool multi_file)
		{
			ReturnCode result = ReturnCode.e_Ok;
			// Converts millimetres to micrometres through the string form of the product, e.g.
			// 0.05 mm gives "50" and then 50; a thickness that is not a whole number of
			// micrometres, such as 0.0305 mm ("30.5"), makes long.Parse throw.
			long SlicingThickness_um = long.Parse((SlicingThickness_mm * 1000).ToString());
			long negOffset = 0;
			BravirixBuildstyleProcessorDLL.BsReturnCode bsRet = BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk;
			BravirixSliceRepDLL.FsrReturnCode fsrRet = BravirixSliceRepDLL.FsrReturnCode.e_fsrOk;
			long layer_stack_handle = 0;
			long model_handle = 0;
			long min_z_ref = 0;
			long max_z_ref = 0;
			string export_extension = string.Empty;
			string export_id = string.Empty;
			double[] BBOX_MIN_vec3 = new double[3];
			double[] BBOX_MAX_vec3 = new double[3];
			DelegateCallback dummy_cb = dummy_callback;

			// With a zero buildstyle handle no export extension is found, so no reader is created,
			// nothing is sliced and the method returns e_Ok.
			if (buildstyle_handle != 0)
			{
				int export_filter_count = _bravirixBuildstyleProcessorDLL.bdsp_export_filter_get_count(buildstyle_handle);
				// The loop runs at most once: it queries the multifile flag of filter 0 (throwing
				// on failure) and then takes the extension and id of filter 0 before breaking.
				for (int j = 0; j < export_filter_count; j++)
				{
					bool multi_file_setting;
					bsRet = _bravirixBuildstyleProcessorDLL.bdsp_export_filter_get_multifile(buildstyle_handle, j, out multi_file_setting);
					if (BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk != bsRet)
					{
						throw new ApplicationException(string.Format("BRAVIRIX_SliceCreator: bdsp_export_filter_get_multifile() failed. Code = {0}", bsRet));
					}

					export_extension = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_export_filter_get_extension(buildstyle_handle, 0));
					export_id = Utils.get_utf8_string(_bravirixBuildstyleProcessorDLL.bdsp_export_filter_get_id(buildstyle_handle, 0));
					break;
				}
			}

			IntPtr stl_reader = IntPtr.Zero;
			// The STL reader is created only when an export extension was found; without one the
			// rest of the pipeline is skipped.
			if (string.Empty != export_extension)
			{
				_bravirixSTLReaderDLL.create_stl_reader(ref stl_reader);
			}

			if (IntPtr.Zero != stl_reader)
			{
				if (_bravirixSTLReaderDLL.read_stl_file(stl_reader, model_file))
				{
					IntPtr vertices = IntPtr.Zero;
					IntPtr triangles = IntPtr.Zero;
					int vertex_count = _bravirixSTLReaderDLL.get_vertex_count(stl_reader);
					int triangle_count = _bravirixSTLReaderDLL.get_triangle_count(stl_reader);

					// Meshes with fewer than 4 triangles leave both buffers at zero, so slicing is
					// skipped and the result stays e_Ok.
					if (triangle_count >= 4)
					{
						_bravirixSTLReaderDLL.get_bbox_min_vec3(stl_reader, BBOX_MIN_vec3);
						_bravirixSTLReaderDLL.get_bbox_max_vec3(stl_reader, BBOX_MAX_vec3);

						bool valid_bbox = true;

						// The box is rejected if any axis has min greater than max; the buffers
						// are then never fetched.
						for (int i = 0; i < 3; i++)
						{
							if (BBOX_MIN_vec3[i] > BBOX_MAX_vec3[i])
							{
								valid_bbox = false;
								break;
							}
						}

						if (valid_bbox)
						{
							// The top of the model must lie above the platform at Z = 0; otherwise
							// the buffers stay zero and e_ModelLowerThanPlatform is returned.
							if (BBOX_MAX_vec3[2] > 0)
							{
								vertices = _bravirixSTLReaderDLL.get_vertex_buffer(stl_reader);
								triangles = _bravirixSTLReaderDLL.get_triangle_buffer(stl_reader);
							}
							else
							{
								result = ReturnCode.e_ModelLowerThanPlatform;
							}
						}
					}

					if (IntPtr.Zero != vertices && IntPtr.Zero != triangles)
					{
						// Slices are counted from Z = 0, not from the box minimum, and truncated,
						// e.g. a 10.0 mm top at 0.05 mm gives 200; a 300 mm top at 0.05 mm gives
						// 6000, which exceeds 5000 and throws.
						int slices_count = (int)((BBOX_MAX_vec3[2] - 0) / SlicingThickness_mm);

						if (slices_count>5000)
						{
							throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Too many slices defined, please loosen the 'Layer slicing tolerance' for this part"));
						}

						fsrRet = _bravirixSliceRepDLL.fsrLayerStackCreate(out layer_stack_handle, SlicingThickness_um, 0L, 0.001);
						if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
						{
							throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: fsrLayerStackCreatel() failed. Code = {0}"), fsrRet));
						}
						if (layer_stack_handle != 0)
						{
							fsrRet = _bravirixSliceRepDLL.fsrLayerStackCreateModel(layer_stack_handle, out model_handle, string.Empty);
							if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
							{
								throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: fsrLayerStackCreateModel() failed. Code = {0}"), fsrRet));
							}
							// The mesh is sliced into slices_count layers of SlicingThickness_um,
							// with zero negative offset.
							fsrRet = _bravirixSliceRepDLL.fsrSliceTriangleMesh(model_handle, vertices, vertex_count, triangles, triangle_count, negOffset, SlicingThickness_um, slices_count, true);
							if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
							{
								throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: fsrSliceTriangleMesh() failed. Code = {0}"), fsrRet));
							}									
						}
					}
				}
				// The reader is released whenever it was created, whether or not the file was
				// read; its buffers are not used after this point.
				_bravirixSTLReaderDLL.release_stl_reader(stl_reader);
			}
			// Post-processing runs only when slicing produced both a layer stack and a model.
			if (layer_stack_handle != 0 && model_handle != 0)
			{
				if (!find_layer_model_min_max_z(model_handle, out min_z_ref, out max_z_ref))
				{
					throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Find_layer_model_min_max_z() failed"));
				}
				// Islands are built across the model's full layer range as found from its first
				// and last layers.
				fsrRet = _bravirixSliceRepDLL.fsrModelCreateIslandsFromRawPolygons(model_handle, min_z_ref, max_z_ref);
				if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
				{
					throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: modelCreateIslandsFromRawPolygons() failed. Code = {0}"), fsrRet));
				}
				long processed_layer_stack = 0L;
				long merged_layer_stack = layer_stack_handle;
				// Optional preprocessing writes into a second stack; the sliced model is passed as
				// a one-element array together with its length.
				if (_bravirixBuildstyleProcessorDLL.bdsp_is_preprocess_layer_stack_func_available(buildstyle_handle))
				{
					fsrRet = _bravirixSliceRepDLL.fsrLayerStackCreate(out processed_layer_stack, SlicingThickness_um, 0L, 0.001);
					if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
					{
						throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: layerStackCreate() failed. Code = {0}"), fsrRet));
					}
					long[] model_handles2 = new long[1]
					{
						model_handle
					};
					bsRet = _bravirixBuildstyleProcessorDLL.bdsp_preprocess_layer_stack(layer_stack_handle, buildstyle_handle, model_handles2, model_handles2.Length, processed_layer_stack, dummy_cb, IntPtr.Zero);
					if (BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk != bsRet)
					{
						throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: bdsp_preprocess_layer_stack() failed. Code = {0}"), bsRet));
					}
				}
				// The sliced model handle is released and zeroed here; the models walked below
				// come from whichever stack is current.
				fsrRet = _bravirixSliceRepDLL.fsrLayerStackReleaseModelHandle(model_handle);
				if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
				{
					throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: fsrLayerStackReleaseModelHandle() failed. Code = {0}"), fsrRet));
				}
				model_handle = 0L;
				long layer_stack_handle2 = layer_stack_handle;
				// When preprocessing produced a stack, exposure and export use it instead of the
				// original one.
				if (0 != processed_layer_stack)
				{
					layer_stack_handle2 = processed_layer_stack;
				}
				List<long> exposed_model_handle = new List<long>();
				long model_handle2 = 0L;
				fsrRet = _bravirixSliceRepDLL.fsrLayerStackGetFirstModelHandle(layer_stack_handle2, 2, ref model_handle2);
				if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
				{
					throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: layerStackGetFirstModelHandle() failed. Code = {0}"), fsrRet));
				}
				// Walks the stack's models until the next-handle call sets the handle to 0.
				while (model_handle2 != 0L)
				{
					long min_z_ref2 = 0L;
					long max_z_ref2 = 0L;
					if (!find_layer_model_min_max_z(model_handle2, out min_z_ref2, out max_z_ref2))
					{
						throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Find_layer_model_min_max_z() failed"));
					}
					// Each model gets exposure data over its own Z range, computed by
					// find_layer_model_min_max_z.
					bsRet = _bravirixBuildstyleProcessorDLL.bdsp_create_exposure_data(layer_stack_handle2, model_handle2, buildstyle_handle, 0L, min_z_ref2, max_z_ref2, SlicingThickness_um, true, string.Empty, dummy_cb, IntPtr.Zero);
					switch (bsRet)
					{
						case BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk:
						// An unhandled script exception in the buildstyle processor is treated
						// like success: the model is still counted as exposed and the walk
						// continues; any other non-ok code throws.
						case BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsUnhandledScriptException:
							exposed_model_handle.Add(model_handle2);
							fsrRet = _bravirixSliceRepDLL.fsrLayerStackGetNextModelHandle(ref model_handle2, 2);
							if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk != fsrRet)
							{
								throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: layerStackGetNextModelHandle() failed: Code = {0}"), fsrRet));
							}
							break;
						default:
							throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: bdsp_create_exposure_data() failed: Code = {0}"), bsRet));
					}
				}
				int num_models_exposed = exposed_model_handle.Count;
				// Export needs a filter id, an extension and at least one exposed model.
				if (export_id != string.Empty && export_extension != string.Empty && num_models_exposed > 0)
				{
					// In multi-file mode the target is the directory with a trailing backslash;
					// otherwise it is a single file, e.g. extension "abc" gives the full path of
					// xmlToolpath.abc inside export_dir.
					string export_file_name = export_dir + "\\";
					if (!multi_file)
					{
						export_file_name = Utils.combine_paths(export_dir, "xmlToolpath." + export_extension);
					}
					bsRet = _bravirixBuildstyleProcessorDLL.bdsp_export(layer_stack_handle2, buildstyle_handle, export_id, export_file_name, exposed_model_handle.ToArray(), num_models_exposed, dummy_cb, IntPtr.Zero);
					if (BravirixBuildstyleProcessorDLL.BsReturnCode.e_bsOk != bsRet)
					{
						throw new ApplicationException(string.Format(_Services.Translate("BRAVIRIX_SliceCreator: bdsp_export() failed. Code = {0}"), bsRet));
					}
				}
				// Cleanup releases every exposed model handle, ignoring return codes, then
				// destroys the original stack and the preprocessed stack if one exists.
				foreach (long handle in exposed_model_handle)
				{
					_bravirixSliceRepDLL.fsrLayerStackReleaseModelHandle(handle);
				}
				_bravirixSliceRepDLL.fsrLayerStackDestroy(layer_stack_handle);
				if (0 != processed_layer_stack)
				{
					_bravirixSliceRepDLL.fsrLayerStackDestroy(processed_layer_stack);
				}
			}
			return result;
		}

		/// <summary>
		/// Returns true regardless of its arguments; the same method serves as the assertion
		/// callback and as the callback passed to preprocessing, exposure and export.
		/// </summary>
		public static bool dummy_callback(int percent, ref IntPtr data)
		{
			return true;
		}

		/// <summary>
		/// Reads the Z position of the first and last layer and returns them ordered, e.g. first 50
		/// and last 10 give min 10 and max 50. Every non-ok code throws, so in practice it either
		/// returns true or throws.
		/// </summary>
		private bool find_layer_model_min_max_z(long model_handle, out long min_z_ref, out long max_z_ref)
		{
			bool result = false;
			min_z_ref = 0L;
			max_z_ref = 0L;
			// Sentinels so the first Math.Min/Math.Max calls take the layer's Z directly.
			long min_z = long.MaxValue;
			long max_z = long.MinValue;
			long z_pos;
			BravirixSliceRepDLL.FsrReturnCode ret;
			long layer_handle;
			ret = _bravirixSliceRepDLL.fsrModelGetFirstLayerHandle(model_handle, 1, out layer_handle);
			if (ret != BravirixSliceRepDLL.FsrReturnCode.e_fsrOk)
			{
				throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Slice Rep DLL: GetFirstLayerHandle error"));
			}
			if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk == ret)
			{
				ret = _bravirixSliceRepDLL.fsrLayerGetZposition(layer_handle, out z_pos);
				if (ret != BravirixSliceRepDLL.FsrReturnCode.e_fsrOk)
				{
					throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Slice Rep DLL: GetZposition error"));
				}
				if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk == ret)
				{
					min_z = Math.Min(min_z, z_pos);
					max_z = Math.Max(max_z, z_pos);
				}
				// Each layer handle is released after its Z is read.
				_bravirixSliceRepDLL.fsrModelReleaseLayerHandle(layer_handle, false);
			}
			if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk == ret)
			{
				ret = _bravirixSliceRepDLL.fsrModelGetLastLayerHandle(model_handle, 1, out layer_handle);
				if (ret != BravirixSliceRepDLL.FsrReturnCode.e_fsrOk)
				{
					throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Slice Rep DLL: GetLastLayerHandle error"));
				}
				if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk == ret)
				{
					ret = _bravirixSliceRepDLL.fsrLayerGetZposition(layer_handle, out z_pos);
					if (ret != BravirixSliceRepDLL.FsrReturnCode.e_fsrOk)
					{
						throw new ApplicationException(_Services.Translate("BRAVIRIX_SliceCreator: Slice Rep DLL: GetZposition error"));
					}
					if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk == ret)
					{
						min_z = Math.Min(min_z, z_pos);
						max_z = Math.Max(max_z, z_pos);
					}
					_bravirixSliceRepDLL.fsrModelReleaseLayerHandle(layer_handle, false);
				}
			}
			if (BravirixSliceRepDLL.FsrReturnCode.e_fsrOk == ret)
			{
				// Ordering both values makes the result independent of whether the first layer is
				// the lowest.
				min_z_ref = Math.Min(min_z, max_z);
				max_z_ref = Math.Max(min_z, max_z);
				result = true;
			}
			return result;
		}

		/// <summary>
		/// Signature that dummy_callback matches; instances of it are handed to the native
		/// libraries.
		/// </summary>
		public delegate bool DelegateCallback(int percet, ref IntPtr data);
	}
}
