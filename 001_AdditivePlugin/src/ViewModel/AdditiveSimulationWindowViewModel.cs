/*
 * Backs a WPF window that runs an additive simulation in PowerMILL. It lists tools, toolpaths and
 * NC programs taken from an entities object, and its commands call into a functions object. Most
 * state lives in the PowerMILL state and entities objects, not here; this class reads and writes
 * through them and forwards their PropertyChanged events to the view under the same property
 * names. SimulatableType picks whether the selectable list is toolpaths or NC programs, and
 * SelectedSimulatable is kept in step with PowerMILL's active item in both directions. Each
 * command sets IsCalculating while it runs and shows failures in a message box rather than
 * throwing.
 */
using PowerMILLInterface;
using PowerMILLInterface.PowerMILLTypes;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using AdditivePlugin.ViewModel.Command;

namespace AdditivePlugin.ViewModel
{
    public partial class AdditiveSimulationWindowViewModel : INotifyPropertyChanged
    {
        /// <summary>
        /// Shared PowerMILL state; IsCalculating reads and writes go straight to it, so its value
        /// is shared with anything else holding this object.
        /// </summary>
        private readonly IPowerMILLState _PowerMILLState;
        private readonly IPowerMILLEntities _PowerMILLEntites;
        private readonly IPowerMILLFunctions _PowerMILLFunctions;

        /// <summary>
        /// The services object is kept for translating messages and queuing plugin commands. The
        /// two subscriptions make changes made in PowerMILL reach the view through this class's own
        /// PropertyChanged.
        /// </summary>
        public AdditiveSimulationWindowViewModel(IPowerMILLState PowerMILLState,
                                                 IPowerMILLFunctions PowerMILLFunctions,
                                                 IPowerMILLEntities PowerMILLEntities,
                                                 IPowerMILLServices PowerMillServices)
        {
            _PowerMILLState = PowerMILLState;
            _PowerMILLFunctions = PowerMILLFunctions;
            _PowerMILLEntites = PowerMILLEntities;
            _PowerMILLServices = PowerMillServices;

            _PowerMILLState.PropertyChanged += _PowerMILLState_PropertyChanged;
            _PowerMILLEntites.PropertyChanged += _PowerMILLEntities_PropertyChanged;
        }

#region Events

        /// <summary>
        /// Raised only by Close; the view is expected to handle it by closing itself.
        /// </summary>
        public event EventHandler OnRequestClose;
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// With no argument, CallerMemberName fills in the calling property's name. So a call from
        /// the SelectedTool setter raises "SelectedTool".
        /// </summary>
        private void OnPropertyChanged([System.Runtime.CompilerServices.CallerMemberName]string PropertyName = "")
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
        }

#endregion Events

#region Properties

        /// <summary>
        /// The setter raises no notification itself. The view hears of the change only when the
        /// state object reports "IsCalculating" and _PowerMILLState_PropertyChanged forwards it.
        /// </summary>
        public bool IsCalculating
        {
            get
            {
                return _PowerMILLState.IsCalculating;
            }
            set
            {
                if (_PowerMILLState.IsCalculating != value)
                {
                    _PowerMILLState.IsCalculating = value;
                }
            }
        }

        /// <summary>
        /// Starts at the enum's default value. Only Toolpath and NCProgram are handled; any other
        /// value makes SimulatableCollection and UpdateSelectedSimulatable throw.
        /// </summary>
        private SimulatableType _SimulationType;
        public SimulatableType SimulatableType
        {
            get
            {
                return _SimulationType;
            }
            set
            {
                if (_SimulationType != value)
                {
                    _SimulationType = value;

                    OnPropertyChanged();    //  SimulatableType

                    // The list depends on the type, so bound lists must re-read it whenever the
                    // type changes.
                    OnPropertyChanged("SimulatableCollection");

                    // Switching to Toolpath makes the current SelectedToolpath the selection. Its
                    // name already matches PowerMILL's selection, so the SelectedSimulatable
                    // setter does not activate anything.
                    UpdateSelectedSimulatable(_SimulationType);
                }
            }
        }

        /// <summary>
        /// Returns the entities object's own list for the current type, so its contents change as
        /// PowerMILL's entities change.
        /// </summary>
        public IEnumerable<ISimulatable> SimulatableCollection
        {
            get
            {
                if (SimulatableType == SimulatableType.Toolpath)
                {
                    return Toolpaths;
                }
                else if (SimulatableType == SimulatableType.NCProgram)
                {
                    return NCPrograms;
                }
                else
                {
                    // The message text is translated first and then has the property name
                    // formatted into its placeholder.
                    throw new ApplicationException(string.Format(_PowerMILLServices.PluginServices.Translate("Unrecognised SimulationType when getting {0}"), "SimulatableCollection"));
                }
            }
        }

        /// <summary>
        /// The item chosen in the combined list; it can be null, for example when PowerMILL has
        /// nothing selected.
        /// </summary>
        private ISimulatable _SelectedSimulatable;
        public ISimulatable SelectedSimulatable
        {
            get
            {
                return _SelectedSimulatable;
            }
            set
            {
                if (_SelectedSimulatable != value)
                {
                    _SelectedSimulatable = value;

                    // A null selection is stored and announced but not sent to PowerMILL.
                    if (_SelectedSimulatable != null)
                    {
                        if (SimulatableType == SimulatableType.NCProgram)
                        {
                            //  Only call when the to PowerMILL if the selected Simulatable has changed.

                            if (_SelectedSimulatable.Name != SelectedNCProgram?.Name)
                            {
                                //  This will automatically update the selected Simulatable.
                                _PowerMILLFunctions.ActivatePowerMILLSimulatable(_SelectedSimulatable, SimulatableType);
                            }
                        }
                        else if (SimulatableType == SimulatableType.Toolpath)
                        {
                            // The name comparison stops a loop. Activating an item makes the
                            // entities object report a new selection, which calls
                            // UpdateSelectedSimulatable, which sets this property again. By then
                            // the names match, so PowerMILL is not called a second time.
                            if (_SelectedSimulatable.Name != SelectedToolpath?.Name)
                            {
                                //  This will automatically update the selected Simulatable.
                                _PowerMILLFunctions.ActivatePowerMILLSimulatable(_SelectedSimulatable, SimulatableType);
                            }
                        }
                    }

                    // Raised whether or not PowerMILL was called, so the view always shows the new
                    // value.
                    OnPropertyChanged();
                }
            }
        }

        public IList<Tool> Tools
        {
            get
            {
                return _PowerMILLEntites.Tools;
            }
        }

        /// <summary>
        /// Only a changed value is passed to the entities object. The notification raised here is
        /// separate from any "SelectedTool" change the entities object reports, which is forwarded
        /// too.
        /// </summary>
        public Tool SelectedTool
        {
            get
            {
                return _PowerMILLEntites.SelectedTool;
            }
            set
            {
                if (_PowerMILLEntites.SelectedTool != value)
                {
                    _PowerMILLEntites.SelectedTool = value;
                    OnPropertyChanged();
                }
            }
        }

        public IList<Toolpath> Toolpaths
        {
            get
            {
                return _PowerMILLEntites.Toolpaths;
            }
        }

        public Toolpath SelectedToolpath
        {
            get
            {
                return _PowerMILLEntites.SelectedToolpath;
            }
            set
            {
                if (_PowerMILLEntites.SelectedToolpath != value)
                {
                    _PowerMILLEntites.SelectedToolpath = value;
                    OnPropertyChanged();
                }
            }
        }

        public IList<NCProgram> NCPrograms
        {
            get
            {
                return _PowerMILLEntites.NCPrograms;
            }
        }

        public NCProgram SelectedNCProgram
        {
            get
            {
                return _PowerMILLEntites.SelectedNCProgram;
            }
            set
            {
                if (_PowerMILLEntites.SelectedNCProgram != value)
                {
                    _PowerMILLEntites.SelectedNCProgram = value;
                    OnPropertyChanged();
                }
            }
        }

#endregion Properties

#region Commands

        /// <summary>
        /// Each command is created on first read and then cached, so every binding gets the same
        /// RelayCommand instance.
        /// </summary>
        private RelayCommand _InitializeCommand;
        public ICommand InitializeCommand
        {
            get
            {
                if (_InitializeCommand == null)
                {
                    _InitializeCommand = new RelayCommand(Initialize);
                }
                return _InitializeCommand;
            }
        }

        private RelayCommand _AttachToStartCommand;
        public ICommand AttachToStartCommand
        {
            get
            {
                if (_AttachToStartCommand == null)
                {
                    _AttachToStartCommand = new RelayCommand(AttachToStart);
                }
                return _AttachToStartCommand;
            }
        }

        private RelayCommand _PlayCommand;
        public ICommand PlayCommand
        {
            get
            {
                if (_PlayCommand == null)
                {
                    _PlayCommand = new RelayCommand(Play);
                }
                return _PlayCommand;
            }
        }

        private RelayCommand _ResetCommand;
        public ICommand ResetCommand
        {
            get
            {
                if (_ResetCommand == null)
                {
                    _ResetCommand = new RelayCommand(Reset);
                }
                return _ResetCommand;
            }
        }

        private RelayCommand _SaveCommand;
        public ICommand SaveCommand
        {
            get
            {
                if (_SaveCommand == null)
                {
                    _SaveCommand = new RelayCommand(Save);
                }
                return _SaveCommand;
            }
        }

        private RelayCommand _CloseCommand;
        public ICommand CloseCommand
        {
            get
            {
                if (_CloseCommand == null)
                {
                    _CloseCommand = new RelayCommand(QueueClose);
                }
                return _CloseCommand;
            }
        }
#endregion Commands

        /// <summary>
        /// Closes the view directly, unlike CloseCommand, which only queues a PowerMILL plugin
        /// command.
        /// </summary>
        public void Close()
        {
            OnRequestClose?.Invoke(this, new EventArgs());
        }

        /// <summary>
        /// Runs on every close of the view, however it was started. The CancelEventArgs is not
        /// touched, so closing always goes ahead.
        /// </summary>
        internal void OnViewClosing(object sender, CancelEventArgs e)
        {
            _PowerMILLFunctions.ExitAdditiveSimulation();
        }

        private void Initialize(object obj)
        {
            // Set before the call and cleared in finally, so the busy flag is reset even when an
            // exception is caught.
            IsCalculating = true;

            try
            {
                _PowerMILLFunctions.InitializeAdditiveSimulation();
            }
            catch (ApplicationException ex)
            {
                // ApplicationException shows only its message. Every other exception falls to the
                // next handler and shows its full ToString, stack trace included.
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unable to Initialize additive toolpath: {0}"), ex.Message));
            }
            catch (Exception ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Error, unhandled exception: {0}"), ex.ToString()));
            }
            finally
            {
                IsCalculating = false;
            }
        }

        private void AttachToStart(object obj)
        {
            IsCalculating = true;

            try
            {
                // Passes the current type, the current selection (possibly null) and the selected
                // tool to PowerMILL.
                _PowerMILLFunctions.AttachToStartSimulation(SimulatableType, SelectedSimulatable, SelectedTool);
            }
            catch (ApplicationException ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unable to Attach To Start of additive toolpath: {0}"), ex.Message));
            }
            catch (Exception ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Error, unhandled exception: {0}"), ex.ToString()));
            }
            finally
            {
                IsCalculating = false;
            }
        }

        private void Play(object obj)
        {
            IsCalculating = true;

            try
            {
                // Play chains three steps in order: attach to the start, then initialize, then
                // play. If any step throws, the later steps are skipped and the error is shown.
                _PowerMILLFunctions.AttachToStartSimulation(SimulatableType, SelectedSimulatable, SelectedTool);
                _PowerMILLFunctions.InitializeAdditiveSimulation();

                _PowerMILLFunctions.PlaySimulation();
            }
            catch (ApplicationException ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unable to simulate additive toolpath: {0}"), ex.Message));
            }
            catch (Exception ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Error, unhandled exception: {0}"), ex.ToString()));
            }
            finally
            {
                IsCalculating = false;
            }
        }

        private void Reset( object obj)
        {
            IsCalculating = true;

            try
            {
                // Calls PowerMILL to reset; no state in this class is changed apart from
                // IsCalculating.
                _PowerMILLFunctions.ResetSimulation();
            }
            catch (ApplicationException ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unable to reset additive toolpath simulation: {0}"), ex.Message));
            }
            catch (Exception ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Error, unhandled exception: {0}"), ex.ToString()));
            }
            finally
            {
                IsCalculating = false;
            }
        }

        private void Save( object obj)
        {
            IsCalculating = true;

            try
            {
                // Save has no arguments; what gets saved is decided by the functions object.
                _PowerMILLFunctions.SaveSimulation();
            }
            catch (ApplicationException ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unable to simulate additive toolpath: {0}"), ex.Message));
            }
            catch (Exception ex)
            {
                MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Error, unhandled exception: {0}"), ex.ToString()));
            }
            finally
            {
                IsCalculating = false;
            }
        }

        /// <summary>
        /// Copies PowerMILL's current toolpath or NC program into SelectedSimulatable for the given
        /// type. The parameter hides the property of the same name, so the comparisons use the
        /// argument passed in.
        /// </summary>
        private void UpdateSelectedSimulatable(SimulatableType SimulatableType)
        {
            if (SimulatableType == SimulatableType.Toolpath)
            {
                SelectedSimulatable = SelectedToolpath;
            }
            else if (SimulatableType == SimulatableType.NCProgram)
            {
                SelectedSimulatable = SelectedNCProgram;
            }
            else
            {
                // Thrown out of a setter or event handler, so it is not caught by the command
                // message boxes.
                throw new ApplicationException(string.Format(_PowerMILLServices.PluginServices.Translate("Unrecognised SimulationType when getting {0}"), "SimulatableCollection"));
            }
        }

        /// <summary>
        /// Does not close the window itself. It asks the plugin services to insert a command naming
        /// this plugin's token and CloseAdditiveSimWindow, so the close is handled later through
        /// PowerMILL's command queue.
        /// </summary>
        private void QueueClose( object obj)
        {
            _PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token, @"PLUGIN " + _PowerMILLServices.Token + @" CloseAdditiveSimWindow");
        }

        /// <summary>
        /// Only IsCalculating is forwarded; other state changes are ignored here.
        /// </summary>
        private void _PowerMILLState_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "IsCalculating")
            {
                OnPropertyChanged("IsCalculating");
            }
        }

        /// <summary>
        /// Maps each entities change to the properties that depend on it. A change to a list also
        /// refreshes SimulatableCollection, because it may be returning that list.
        /// </summary>
        private void _PowerMILLEntities_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "Tools")
            {
                OnPropertyChanged("Tools");
            }
            else if (e.PropertyName == "Toolpaths")
            {
                OnPropertyChanged("Toolpaths");
                OnPropertyChanged("SimulatableCollection");
            }
            else if (e.PropertyName == "NCPrograms")
            {
                OnPropertyChanged("NCPrograms");
                OnPropertyChanged("SimulatableCollection");
            }
            else if (e.PropertyName == "SelectedTool")
            {
                OnPropertyChanged("SelectedTool");
            }
            else if (e.PropertyName == "SelectedToolpath")
            {
                OnPropertyChanged("SelectedToolpath");
                // Keeps the combined selection tied to PowerMILL. When the type is NCProgram this
                // still reassigns SelectedSimulatable from SelectedNCProgram, which is harmless
                // because that value is unchanged.
                UpdateSelectedSimulatable(SimulatableType);
            }
            else if (e.PropertyName == "SelectedNCProgram")
            {
                OnPropertyChanged("SelectedNCProgram");
                // After an NC program is activated from the view, this brings the same item back.
                // The name check in the setter then stops any further activation.
                UpdateSelectedSimulatable(SimulatableType);
            }
        }
    }
}
