/*
 * Owns the native libraries the path generation code runs on: the constructor loads all three from
 * this assembly's folder, the slice creator is made on first request and then reused, and each
 * build-style library request makes a new library that the factory keeps until Dispose.
 */
using PathGeneration.BRAVIRIXPathGeneration;
using PathGeneration.BRAVIRIXPathGeneration.Native;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using PowerMILL;
using System.Collections.Generic;
using System.IO;

namespace PathGeneration
{
    /// <summary>
    /// Loads the three native libraries from the folder of this assembly and makes the slice
    /// creator and build-style libraries on them. Dispose releases the libraries it made, then the
    /// native libraries.
    /// </summary>
    public class PathGenerationFactory : IPathGenerationFactory
    {
        public const string BuildstyleProcessorDll = "BuildstyleProcessor.dll";
        public const string STLReaderDll = "STLReader.dll";
        public const string SliceRepDll = "SliceRep.dll";
        /// <summary>
        /// These header versions go to the build-style processor library only; the other two
        /// libraries are loaded without them.
        /// </summary>
        private const string DllHeaderVersion = "1.0";
        private const string TypesHeaderVersion = "1.0";

        private readonly PluginServices _Services;
        private readonly BravirixBuildstyleProcessorDLL _BuildstyleProcessorDLL;
        private readonly BravirixSTLReaderDLL _STLReaderDLL;
        private readonly BravirixSliceRepDLL _SliceRepDLL;
        private readonly List<IBuildStyleLibrary> _Libraries = new List<IBuildStyleLibrary>();
        private ISliceCreator _SliceCreator;

        public PathGenerationFactory(PluginServices services)
        {
            _Services = services;
            // The libraries are looked up beside this assembly, not in the working directory, so
            // they must be deployed with it.
            string folder = Path.GetDirectoryName(typeof(PathGenerationFactory).Assembly.Location);
            _BuildstyleProcessorDLL = new BravirixBuildstyleProcessorDLL(Path.Combine(folder, BuildstyleProcessorDll), DllHeaderVersion, TypesHeaderVersion, services);
            _STLReaderDLL = new BravirixSTLReaderDLL(Path.Combine(folder, STLReaderDll), services);
            _SliceRepDLL = new BravirixSliceRepDLL(Path.Combine(folder, SliceRepDll), services);
        }

        public ISliceCreator GetSliceCreatorInstance()
        {
            if (_SliceCreator == null)
            {
                // The slice creator uses the system temp folder and is built on all three native
                // libraries.
                _SliceCreator = new SliceCreator(Path.GetTempPath(), _STLReaderDLL, _SliceRepDLL, _BuildstyleProcessorDLL, _Services);
            }
            return _SliceCreator;
        }

        public IBuildStyleLibrary GetBuildStyleLibraryInstance(string BuildStyleFolder)
        {
            IBuildStyleLibrary library = new BuildStyleLibrary(BuildStyleFolder, _BuildstyleProcessorDLL);
            // Every library made is kept here until Dispose, so each call adds one more.
            _Libraries.Add(library);
            return library;
        }

        public void Dispose()
        {
            // Libraries are released first because they were made on the build-style processor
            // library, which is released after them; the list is cleared so a second call does not
            // dispose them again.
            foreach (IBuildStyleLibrary library in _Libraries)
            {
                library.Dispose();
            }
            _Libraries.Clear();
            _BuildstyleProcessorDLL.Dispose();
            _STLReaderDLL.Dispose();
            _SliceRepDLL.Dispose();
        }
    }
}
