namespace PathGeneration.BRAVIRIXPathGenerationInterface
{
    /// <summary>
    /// Slice creator return codes.
    /// </summary>
    public enum ReturnCode
    {
        /// <summary>
        /// e_Ok must stay 0. e_ModelLowerThanPlatform is implicitly 1, and later members continue
        /// from there.
        /// </summary>
        e_Ok = 0,
        e_ModelLowerThanPlatform,
    };

	/// <summary>
	/// buildstyle_handle is the native handle exposed by IBuildStyle.Handle. SlicingThickness_mm is
	/// in millimetres, unlike the internal units of the native slice library.
	/// </summary>
	public interface ISliceCreator
	{
		/// <summary>
		/// Slices the STL file and creates .FSRS file.
		/// </summary>
		/// <param name="model_file">Path to the STL file</param>
		/// <param name="SlicingThickness_mm">The slicing thickness in mm</param>
		/// <param name="export_dir">Directory path to be exported</param>
		/// <returns>e_Ok for success</returns>
		ReturnCode CreateSlice(string model_file, long buildstyle_handle, double SlicingThickness_mm, string export_dir, bool multi_file);

		/// <summary>
		/// Returns the last used directory
		/// </summary>
		string TempSliceDirectory { get; }
	}
}
