/*
 * Builds an observable library of build styles by recursively scanning LibraryPath for .ebpa files
 * and wrapping each file in a Buildstyle loaded through the shared native processor DLL. The
 * constructor blocks until the first scan finishes. LoadBuildStyles runs on a worker thread under
 * one lock and publishes a new list and a default selection. Only after that does it dispose the
 * styles it replaced. Dispose takes the same lock, so it cannot interleave with a reload.
 */
using PathGeneration.BRAVIRIXPathGeneration.Native;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Threading.Tasks;
using PathGeneration.BRAVIRIXPathGenerationInterface;

namespace PathGeneration.BRAVIRIXPathGeneration
{
    internal class BuildStyleLibrary : NotifyPropertyChanged, IBuildStyleLibrary 
    {
        #region Constructors

        public BuildStyleLibrary(string libraryPath, BravirixBuildstyleProcessorDLL bravirixBuildstyleProcessorDLL)
        {
            LibraryPath = libraryPath;
            _bravirixBuildstyleProcessorDLL = bravirixBuildstyleProcessorDLL;
            // Wait blocks the constructor until the scan is done, so BuildstyleList and
            // SelectedBuildStyle are filled when it returns; an exception thrown during loading
            // surfaces here wrapped in an AggregateException.
            LoadBuildStyles().Wait();
        }

        #endregion Constructors

        #region Properties

        public string LibraryPath { get; set; }

        public IList<IBuildStyle> BuildstyleList
        {
            get
            {
                return _buildStyleList;
            }
            private set
            {
                if (_buildStyleList != value)
                {
                    _buildStyleList = value;
                    RaisePropertyChanged(nameof(BuildstyleList));
                }
            }
        }

        public IBuildStyle SelectedBuildStyle
        {
            get
            {
                return _selectedBuildStyle;
            }
            set
            {
                if (_selectedBuildStyle != value)
                {
                    _selectedBuildStyle = value;
                    RaisePropertyChanged(nameof(SelectedBuildStyle));
                }
            }
        }

        #endregion Properties

        #region Methods

        /// <summary>
        /// Runs on a thread-pool thread, so the PropertyChanged events raised by the two property
        /// setters below fire on that thread rather than the caller's.
        /// </summary>
        public Task LoadBuildStyles()
        {
            return Task.Run(() =>
            {
                // Serialises overlapping reloads with each other and with Dispose, so two scans
                // never swap and dispose the same list concurrently.
                lock (_buildStylesLock)
                {
                    // Old styles are disposed once the new list and selection are published, releasing
                    // their native handles. The old list stays assigned until it is replaced below.
                    IList<IBuildStyle> oldList = _buildStyleList;

                    List<IBuildStyle> tmpList = new List<IBuildStyle>();

                    // A missing directory is not an error: the list ends up empty and the
                    // selection is set to null.
                    if (Directory.Exists(LibraryPath))
                    {
                        string[] original_files = Directory.GetFiles(LibraryPath, "*.ebpa", SearchOption.AllDirectories);
                        foreach (string file in original_files)
                        {
                            Buildstyle bs = new Buildstyle(file, _bravirixBuildstyleProcessorDLL);
                            // A Buildstyle whose native load failed keeps an empty Name, which is
                            // how unusable files are filtered out of the published list.
                            if (bs.Name != string.Empty)
                            {
                                tmpList.Add(bs);
                            }
                        }
                    }

                    BuildstyleList = tmpList;
                    //Force a delay to allow the BuildStyles to display
                    Thread.Sleep(100);

                    //Set default values
                    if (tmpList.Count > 0)
                    {
                        // The first file found becomes the default selection, in the order
                        // Directory.GetFiles returned them.
                        SelectedBuildStyle = _buildStyleList[0];
                    }
                    else
                    {
                        SelectedBuildStyle = null;
                    }

                    foreach (IBuildStyle bs in oldList)
                    {
                        bs.Dispose();
                    }
                }
            });
        }

        #endregion Methods

        #region Fields
        private BravirixBuildstyleProcessorDLL _bravirixBuildstyleProcessorDLL;

        /// <summary>
        /// Starts as an empty list rather than null, so the first LoadBuildStyles can loop over the
        /// "old" list without a null check.
        /// </summary>
        private IList<IBuildStyle> _buildStyleList = new List<IBuildStyle>();

        private readonly object _buildStylesLock = new object();
        private IBuildStyle _selectedBuildStyle;

        #endregion Fields

        #region IDisposable Members

        private bool disposedValue = false;

        /// <summary>
        /// disposedValue makes repeated calls no-ops. Disposal disposes the selected style and then
        /// every listed style, each of which releases its native handle.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    lock (_buildStylesLock)
                    {
                        if (_selectedBuildStyle != null)
                        {
                            _selectedBuildStyle.Dispose();
                        }
                        foreach (IBuildStyle bs in _buildStyleList)
                        {
                            bs.Dispose();
                        }
                    }
                }

                disposedValue = true;
            }
        }

        public void Dispose()
        {
            Dispose(true);
        }

        #endregion IDisposable Members
    }
}
