/*
 * Backs the additive strategy window by exposing the host's toolpaths, levels, workplanes, build
 * styles, and layer and process parameters to the view, and by running toolpath calculation. Edits
 * made through the Display properties, and through the Calculate and Close commands, are not
 * applied directly; they queue plugin commands on the host. The matching Par properties write the
 * models and raise change notifications. Calculation runs in three stages, PreCalculate,
 * DoCalculation and PostCalculation, and each of the first two queues a host command naming the
 * next. Model events reach the view only while the window is visible and subscribed.
 */
using AdditivePlugin.ViewModel.Command;
using AdditivePlugin.ViewModel.Enum;
using AdditiveTypes.Parameter;
using PathGeneration;
using PathGeneration.BRAVIRIXPathGeneration;
using PathGeneration.BRAVIRIXPathGenerationInterface;
using PowerMILLInterface;
using PowerMILLInterface.PowerMILLTypes;
using ProcessControl;
using ProcessControl.Process.Implementation;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Input;
using Utilities;

namespace AdditivePlugin.ViewModel
{
	public partial class AdditiveStrategyWindowViewModel : INotifyPropertyChanged
	{
		/// <summary>
		/// Raised by Close before visibility is switched off.
		/// </summary>
		public event EventHandler OnRequestClose;
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Only stores the host and model services; nothing is subscribed or computed until
		/// IsVisible is set to true.
		/// </summary>
		public AdditiveStrategyWindowViewModel(IPowerMILLState PowerMILLState,
											   IPowerMILLFunctions PowerMILLFunctions,
											   IPowerMILLEntities PowerMILLEntities,
											   IPowerMILLServices PowerMILLServices,
											   IPathGenerationModel PathGenerationModel,
											   IProcessControlModel ProcessModel)
		{
			_PowerMILLState = PowerMILLState;
			_PowerMILLFunctions = PowerMILLFunctions;
			_PowerMILLEntities = PowerMILLEntities;
			_PowerMILLServices = PowerMILLServices;
			_PathGenerationModel = PathGenerationModel;
			_ProcessControlModel = ProcessModel;
		}

		/// <summary>
		/// The flag lives in the shared host state object, so the setter raises no notification
		/// itself; the change reaches the view through _PowerMILLState_PropertyChanged, and only
		/// while subscribed.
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
		/// Showing the window rebuilds the compatible toolpath list and subscribes to the four
		/// models' events, and hiding it unsubscribes. Both happen on every set, even an unchanged
		/// one, and no property change is raised.
		/// </summary>
		public bool IsVisible
		{
			get
			{
				return _IsVisible;
			}
			set
			{
				if (_IsVisible != value)
				{
					_IsVisible = value;
				}

				if (value)
				{
					CalculateCompatibleToolpathsWithBuildStyle();
					Subscribe();
				}
				else
				{
					Unsubscribe();
				}
			}
		}

		/// <summary>
		/// Raised to the view while the compatible toolpath list is being rebuilt or build styles
		/// are reloading.
		/// </summary>
		public bool IsCalculatingBuildStyleCompatibleToolpaths
		{
			get
			{
				return _IsCalculatingBuildStyleCompatibleToolpaths;
			}
			set
			{
				if (_IsCalculatingBuildStyleCompatibleToolpaths != value)
				{
					_IsCalculatingBuildStyleCompatibleToolpaths = value;
					OnPropertyChanged();
				}
			}
		}

		#region Build Style Parameters
		/// <summary>
		/// Toolpath name passed to GenerateAndImportPathToPowerMILL in DoCalculation.
		/// </summary>
		public string Name
		{
			get => _Name;
			set
			{
				if (_Name != value)
				{
					_Name = value;
					OnPropertyChanged();
				}
			}
		}

		public IList<Toolpath> BuildStyleCompatibleToolpaths
		{
			get
			{
				return _BuildStyleCompatibleToolpaths;
			}
			private set
			{
				if (_BuildStyleCompatibleToolpaths != value)
				{
					_BuildStyleCompatibleToolpaths = value;

					// A null or empty list leaves nothing to select, so the selection is cleared
					// through its setter, which also notifies the view.
					if (_BuildStyleCompatibleToolpaths == null ||
						_BuildStyleCompatibleToolpaths.Count <= 0)
					{
						SelectedBuildStyleCompatibleToolpath = null;
					}

					OnPropertyChanged();
				}
			}
		}

		public Toolpath SelectedBuildStyleCompatibleToolpath
		{
			get
			{
				return _SelectedBuildStyleCompatibleToolpath;
			}
			set
			{
				_SelectedBuildStyleCompatibleToolpath = value;

				// A null selection or the placeholder entry named "<default>" only notifies. Any
				// other toolpath loads its stored values into its matching build style, switches
				// the process source to the existing toolpath and makes the same-named host
				// toolpath active.
				if (_SelectedBuildStyleCompatibleToolpath != null &&
					_SelectedBuildStyleCompatibleToolpath.Name != _DefaultNotSelectedBuildStyleCompatibleName)
				{
					SetBuildStyleParameters(_SelectedBuildStyleCompatibleToolpath, _PathGenerationModel.BuildStyleLibrary);
					ProcessParType = ProcessParameterType.FromExistingToolpath;
					// Single throws unless exactly one host toolpath has this name.
					SelectedToolpath = Toolpaths.Single((Toolpath toolpath) => { return toolpath.Name == SelectedBuildStyleCompatibleToolpath.Name; });
				}

				OnPropertyChanged();
			}
		}
		#endregion

		#region IPowerMILLEntities
		/// <summary>
		/// Host toolpath list; a change is forwarded by _PowerMILLEntities_PropertyChanged, which
		/// also rebuilds the compatible list.
		/// </summary>
		public IList<Toolpath> Toolpaths => _PowerMILLEntities.Toolpaths;
		public Toolpath SelectedToolpath
		{
			get
			{
				return _PowerMILLEntities.SelectedToolpath;
			}
			set
			{
				if (_PowerMILLEntities.SelectedToolpath != value)
				{
					_PowerMILLEntities.SelectedToolpath = value;
					OnPropertyChanged();
				}
			}
		}

		public IList<Level> Levels => _PowerMILLEntities.Levels;

		public Level SelectedLevel
		{
			get
			{
				return _PowerMILLEntities.SelectedLevel;
			}
			set
			{
				if (_PowerMILLEntities.SelectedLevel != value)
				{
					_PowerMILLEntities.SelectedLevel = value;
					OnPropertyChanged();
				}
			}
		}

		public IList<Workplane> Workplanes => _PowerMILLEntities.Workplanes;
		public Workplane SelectedWorkplane
		{
			get
			{
				return _PowerMILLEntities.SelectedWorkplane;
			}
			set
			{
				if (_PowerMILLEntities.SelectedWorkplane != value)
				{
					_PowerMILLEntities.SelectedWorkplane = value;
					OnPropertyChanged();
				}
			}
		}
		#endregion

		#region IPathGenerationModel
		public IList<IBuildStyle> BuildStyles => _PathGenerationModel.BuildStyleLibrary.BuildstyleList;
		public IBuildStyle SelectedBuildStyleDisplay
		{
			get
			{
				return _PathGenerationModel.BuildStyleLibrary.SelectedBuildStyle;
			}
			set
			{
				// Does not change the selection itself: it queues a SetBuildstyle plugin command
				// carrying the style name. The view sees a new selection only once
				// SelectedBuildStylePar is set.
				string buildStyleName = value.Name;
				_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
					$"PLUGIN {_PowerMILLServices.Token} SetBuildstyle {buildStyleName}");
			}
		}
		public IBuildStyle SelectedBuildStylePar
		{
			get
			{
				return _PathGenerationModel.BuildStyleLibrary.SelectedBuildStyle;
			}
			set
			{
				if (_PathGenerationModel.BuildStyleLibrary.SelectedBuildStyle != value)
				{
					_PathGenerationModel.BuildStyleLibrary.SelectedBuildStyle = value;
					OnPropertyChanged();
				}
			}
		}

		public IList<IParameter> ExposureParameters => _PathGenerationModel.ExposureParameters;

		public IList<IParameter> LayerControlParameters => _PathGenerationModel.LayerControlParameters;

		/// <summary>
		/// Null when no build style is selected, so bindings must tolerate a missing list.
		/// </summary>
		public IList<IBuildStyleParameter> AllBuildstyleParameters
		{
			get
			{
				if (SelectedBuildStylePar != null)
				{
					return SelectedBuildStylePar.Parameters;
				}
				else
				{
					return null;
				}
			}
		}

		public string StepoverDisplay
		{
			get => _PathGenerationModel.StepoverParameter.Value;
			set
			{
				// Only a differing value queues SetStepover; the stored value and the view change
				// later, when the model's StepoverParameter change is forwarded.
				if (_PathGenerationModel.StepoverParameter.Value != value)
				{
					_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
						$"PLUGIN {_PowerMILLServices.Token} SetStepover {value}");
				}

			}
		}

		/// <summary>
		/// Write side of the stepover pair: changes the model value directly and notifies, with no
		/// host command.
		/// </summary>
		public string StepoverPar
		{
			get => _PathGenerationModel.StepoverParameter.Value;
			set
			{
				if (_PathGenerationModel.StepoverParameter.Value != value)
				{
					_PathGenerationModel.StepoverParameter.Value = value;
					OnPropertyChanged();
				}
			}
		}

		public string FocalLengthDisplay
		{
			// Formatted and parsed with the current culture, so under a comma-decimal culture 2.5
			// shows as "2,5" and "2,5" reads back as 2.5. Text that is not a number makes
			// double.Parse throw FormatException.
			get => _PowerMILLEntities.FocalLengthPar.ToString(NumberFormatInfo.CurrentInfo);
			set
			{
				double setValue = double.Parse(value, NumberFormatInfo.CurrentInfo);

				// Written and notified only when CompareDouble reports the stored and parsed
				// values as different.
				if (!DoubleComparer.CompareDouble(_PowerMILLEntities.FocalLengthPar, setValue))
				{
					_PowerMILLEntities.FocalLengthPar = setValue;
					OnPropertyChanged(nameof(FocalLengthDisplay));
				}

			}
		}

		/// <summary>
		/// Uses the same culture-aware parse and compare as FocalLengthDisplay, applied to the bead
		/// width.
		/// </summary>
		public string BeadWidthDisplay
		{
			get => _PowerMILLEntities.BeadWidthPar.ToString(NumberFormatInfo.CurrentInfo);
			set
			{
				double setValue = double.Parse(value, NumberFormatInfo.CurrentInfo);

				if (!DoubleComparer.CompareDouble(_PowerMILLEntities.BeadWidthPar, setValue))
				{
					_PowerMILLEntities.BeadWidthPar = setValue;
					OnPropertyChanged(nameof(BeadWidthDisplay));
				}
			}
		}

		/// <summary>
		/// Display side of the default layer thickness: a differing value queues
		/// SetDefaultLayerThickness instead of writing StepdownParameter.
		/// </summary>
		public string LayerHeightDisplay
		{
			get => _PathGenerationModel.StepdownParameter.Value;
			set
			{
				if (_PathGenerationModel.StepdownParameter.Value != value)
				{
					_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
						$"PLUGIN {_PowerMILLServices.Token} SetDefaultLayerThickness {value}");
				}
			}
		}

		/// <summary>
		/// Direct write of StepdownParameter, which AreParametersValid checks and SetPMLayeringPars
		/// copies into Layering.Step.
		/// </summary>
		public string LayerHeightPar
		{
			get => _PathGenerationModel.StepdownParameter.Value;
			set
			{
				if (_PathGenerationModel.StepdownParameter.Value != value)
				{
					_PathGenerationModel.StepdownParameter.Value = value;
					OnPropertyChanged();
				}
			}
		}

		/// <summary>
		/// A differing value queues SetLayerSlicingTolerance rather than writing LayerTolerance.
		/// </summary>
		public string LayerToleranceDisplay
		{
			get => _PathGenerationModel.LayerTolerance.Value;
			set
			{
				if (_PathGenerationModel.LayerTolerance.Value != value)
				{
					_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
						$"PLUGIN {_PowerMILLServices.Token} SetLayerSlicingTolerance {value}");
				}
			}
		}

		/// <summary>
		/// Direct write of the slicing tolerance that AreParametersValid checks.
		/// </summary>
		public string LayerTolerancePar
		{
			get => _PathGenerationModel.LayerTolerance.Value;
			set
			{
				if (_PathGenerationModel.LayerTolerance.Value != value)
				{
					_PathGenerationModel.LayerTolerance.Value = value;
					OnPropertyChanged();
				}
			}
		}
		/// <summary>
		/// Raises no notification here; the view is told through
		/// _PathGenerationModel_PropertyChanged when the model raises IsFirstLayerHeightsCustom.
		/// </summary>
		public bool IsFirstLayerHeightsCustom
		{
			get { return _PathGenerationModel.IsFirstLayerHeightsCustom; }
			set
			{
				if (_PathGenerationModel.IsFirstLayerHeightsCustom != value)
				{
					_PathGenerationModel.IsFirstLayerHeightsCustom = value;
				}
			}
		}
		#endregion

		#region Process
		/// <summary>
		/// Chooses where PostCalculation takes point parameter methods from: the selected process
		/// table entry or an existing toolpath. Selecting a compatible toolpath switches it to
		/// FromExistingToolpath.
		/// </summary>
		public ProcessParameterType ProcessParType
		{
			get
			{
				return _ProcessParameterType;
			}
			set
			{
				if (_ProcessParameterType != value)
				{
					_ProcessParameterType = value;
					OnPropertyChanged();
				}
			}
		}

		public IList<SimpleToolpathProcess> Processes => _ProcessControlModel.Processes;
		/// <summary>
		/// Its GeneralProcessParameters are what PostCalculation applies when the source is the
		/// process table.
		/// </summary>
		public SimpleToolpathProcess SelectedProcess
		{
			get
			{
				return _ProcessControlModel.SelectedProcess;
			}
			set
			{
				if (_ProcessControlModel.SelectedProcess != value)
				{
					_ProcessControlModel.SelectedProcess = value;
					OnPropertyChanged();
				}
			}
		}
		#endregion

		//This is required by GUI encapsulation
		public ICommand CalculateCommand
		{
			get
			{
				// Created once on first read. Executing it only queues the CalculateToolpath
				// plugin command, so the calculation starts when the host processes that command.
				if (_CalculateCommand == null)
				{
					_CalculateCommand = new RelayCommand(QueueCalculate);
				}

				return _CalculateCommand;
			}
		}

		public ICommand CloseCommand
		{
			get
			{
				// Created lazily as well; it queues CloseAdditiveWindow rather than calling Close.
				if (_CloseCommand == null)
				{
					_CloseCommand = new RelayCommand(QueueClose);
				}

				return _CloseCommand;
			}
		}

		/// <summary>
		/// Carries the source toolpath name from DoCalculation to PostCalculation, and is emptied
		/// once PostCalculation has used it.
		/// </summary>
		public string ProcessToolpath { get => _ProcessToolpath; set { _ProcessToolpath = value; } }

		#region User Interface Strings
		/// <summary>
		/// Each label is translated through the host on every read, not cached.
		/// </summary>
		public string InitialisedString => _PowerMILLServices.PluginServices.Translate("Initialised from");
		public string ModelString => _PowerMILLServices.PluginServices.Translate("Model");
		public string WorkplaneString => _PowerMILLServices.PluginServices.Translate("Workplane");
		public string StrategyString => _PowerMILLServices.PluginServices.Translate("Strategy");
		public string PathString => _PowerMILLServices.PluginServices.Translate("Path control");
		public string LayerString => _PowerMILLServices.PluginServices.Translate("Layer control");
		public string AllControlsString => _PowerMILLServices.PluginServices.Translate("All controls");
		public string ProcessString => _PowerMILLServices.PluginServices.Translate("Process parameters");
		public string FeatureString => _PowerMILLServices.PluginServices.Translate("Feature");
		public string SurfacesString => _PowerMILLServices.PluginServices.Translate("Surfaces");
		public string UnitsValString => _PowerMILLServices.PluginServices.Translate("mm");
		public string StepoverString => _PowerMILLServices.PluginServices.Translate("Stepover");
		public string LayerThicknessString => _PowerMILLServices.PluginServices.Translate("Default layer thickness");
		public string LayerSlicingString => _PowerMILLServices.PluginServices.Translate("Layer slicing tolerance");
		public string NameString => _PowerMILLServices.PluginServices.Translate("Name");
		public string ValueString => _PowerMILLServices.PluginServices.Translate("Value");
		public string UnitsString => _PowerMILLServices.PluginServices.Translate("Units");
		public string OutputTagString => _PowerMILLServices.PluginServices.Translate("Output tag");
		public string DefinedProcessString => _PowerMILLServices.PluginServices.Translate("From defined process");
		public string ToolpathProcessString => _PowerMILLServices.PluginServices.Translate("From toolpath");
		public string PmToolpathString => _PowerMILLServices.PluginServices.Translate("PowerMill toolpath");
		public string CalculateString => _PowerMILLServices.PluginServices.Translate("Calculate");
		public string CloseString => _PowerMILLServices.PluginServices.Translate("Close");
		public string TitleString => _PowerMILLServices.PluginServices.Translate("Netfabb Strategies");
		public string FocalLengthString => _PowerMILLServices.PluginServices.Translate("Focal length");
		public string BeadWidthString => _PowerMILLServices.PluginServices.Translate("Bead width");
		public string BaseTemplateString => _PowerMILLServices.PluginServices.Translate("Base template");
		#endregion

		#region Calculation
		/// <summary>
		/// First stage: after the slicing check, it marks calculation as running, creates temp
		/// folders, locks graphics and exports the selected level and workplane there. It then
		/// queues docalculation with the quoted temp path, followed by WAIT 1. IsCalculating and
		/// the graphics lock stay set until PostCalculation or a failure in a later stage clears
		/// them.
		/// </summary>
		public void PreCalculate()
		{
			if (AreParametersValid())
			{
				try
				{
					IsCalculating = true;

					string tempLocation = _PathGenerationModel.CreateTempFolders();

					_PowerMILLFunctions.LockGraphics(true);
					_PathGenerationModel.ExportLevel(SelectedLevel, SelectedWorkplane, tempLocation);
					_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
						$"plugin {_PowerMILLServices.Token} docalculation \"{tempLocation}\"");
					_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
						"WAIT 1");
				}
				catch (ApplicationException ex)
				{
					// Only ApplicationException is caught here; the running flag and graphics lock
					// are undone so the window is not left in the calculating state.
					System.Windows.MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Error: unable to export model: {0}"), ex.Message));
					IsCalculating = false;
					_PowerMILLFunctions.LockGraphics(false);
				}
			}
			else
			{
				// An invalid slicing setup leaves IsCalculating and the graphics lock untouched,
				// since neither has been set yet.
				System.Windows.Forms.MessageBox.Show(_PowerMILLServices.PluginServices.Translate(
					"The Layer slicing tolerance does not divide the thickness of each layer into a whole number of slices." +
					"\n\nPlease enter a new Layer slicing tolerance or modify the thickness of your layers."),
					_PowerMILLServices.PluginServices.Translate("Toolpath Not Generated"), MessageBoxButtons.OK, MessageBoxIcon.Hand);
				return;
			}
		}

		/// <summary>
		/// Second stage, taking the temp folder path queued by PreCalculate. It generates and
		/// imports the path with the current name, build style and workplane, writes the layering
		/// parameters through SetPMLayeringPars, then queues postcalculation.
		/// </summary>
		public void DoCalculation(string temp_location)
		{
			try
			{
				// The toolpath name is captured here and consumed and cleared in PostCalculation.
				// SelectedToolpath must be non-null when the source is an existing toolpath. It is
				// the host's active toolpath, so it is read before the import activates the new one.
				if (ProcessParType == ProcessParameterType.FromExistingToolpath)
				{
					ProcessToolpath = SelectedToolpath.Name;
				}

				_PathGenerationModel.GenerateAndImportPathToPowerMILL(Name, SelectedBuildStylePar, temp_location, SelectedWorkplane);
				SetPMLayeringPars();

				_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
					$"plugin {_PowerMILLServices.Token} postcalculation");
				_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token,
					"WAIT 1");
			}
			catch (ApplicationException ex)
			{
				// On failure postcalculation is never queued, so the flag and lock taken in
				// PreCalculate are released here.
				IsCalculating = false;
				_PowerMILLFunctions.LockGraphics(false);
				System.Windows.MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unable to generate additive toolpath: {0}"), ex.Message));
			}
		}

		/// <summary>
		/// Final stage: copies point parameter methods into the active toolpath from the chosen
		/// source and remembers that toolpath's name. It then releases the calculating state and
		/// graphics lock, and reloads build styles so the new toolpath can be reselected in the
		/// compatible list.
		/// </summary>
		public void PostCalculation()
		{
			switch (ProcessParType)
			{
				case ProcessParameterType.FromProcessTable:
					// Parameters are applied by position, so the loop index becomes the method
					// index; with three parameters, indices 0, 1 and 2 are written in list order.
					// SelectedProcess must be non-null here.
					for (int parameterIndex = 0; parameterIndex < SelectedProcess.GeneralProcessParameters.Parameters.Count; parameterIndex++)
					{
						IParameter param = SelectedProcess.GeneralProcessParameters.Parameters[parameterIndex];
						_PowerMILLFunctions.ApplyToolpathExtentSinglePointParameterMethod(parameterIndex, param.Name, param.ID, param.Value);
					}
					break;
				case ProcessParameterType.FromExistingToolpath:
					// An empty name means none was captured in DoCalculation, so nothing is
					// copied; clearing it after use stops a later run from reusing it.
					if (!string.IsNullOrEmpty(ProcessToolpath))
					{
						_PowerMILLFunctions.CopyPointParameterMethodsIntoActiveToolpath(ProcessToolpath);
						ProcessToolpath = "";
					}
					break;
				default:
					// Any other value only shows a message, and the cleanup below still runs.
					System.Windows.MessageBox.Show(string.Format(_PowerMILLServices.PluginServices.Translate("Unrecognised {0}"), ProcessParType.GetType().FullName));
					break;
			}

			// SelectedToolpath is now the imported toolpath, so its name is what
			// RequestLoadingOfBuildStyles looks for to reselect it.
			_LastCalculatedBuildStyleName = SelectedToolpath.Name;

			IsCalculating = false;
			_PowerMILLFunctions.LockGraphics(false);
			RequestLoadingOfBuildStyles();
		}
		#endregion

		public void Close()
		{
			// Hiding afterwards unsubscribes from all four models.
			OnRequestClose?.Invoke(this, new EventArgs());
			IsVisible = false;
		}

		/// <summary>
		/// View interface method to access the properties through the PluginCommandActions
		/// </summary>
		/// <param name="desiredBuildstyle">Name of the buildstyle</param>
		/// <returns>Returns true if it succeeds</returns>
		public bool TrySetSelectedBuildstyle(string desiredBuildstyle)
		{
			// Names are compared with exact, case-sensitive equality and the first match wins.
			// Choosing the style already selected sends no notification, because
			// SelectedBuildStylePar compares first.
			foreach (IBuildStyle buildStyle in BuildStyles)
			{
				if (buildStyle.Name == desiredBuildstyle)
				{
					SelectedBuildStylePar = buildStyle;
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// View interface method to access the properties through the PluginCommandActions
		/// </summary>
		/// <param name="desiredLevel">Name of the level</param>
		/// <returns>Returns true if it succeeds</returns>
		public bool TrySetSelectedLevel(string desiredLevel)
		{
			// Follows the same first exact-name match rule as TrySetSelectedBuildstyle;
			// SelectedLevel notifies only on a real change.
			foreach (Level level in Levels)
			{
				if (level.Name == desiredLevel)
				{
					SelectedLevel = level;
					return true;
				}
			}
			return false;
		}

		#region Private Methods
		private void SetPMLayeringPars()
		{
			// Every value handed to SetToolpathPar is wrapped in single quotes, including the
			// layer step and the initial steps below.
			_PowerMILLFunctions.SetToolpathPar("Additive.Base.Type", "'plane'");

			//Set Z-layering parameters in PowerMILL
			_PowerMILLFunctions.SetToolpathPar("Layering.Step", "'" + _PathGenerationModel.StepdownParameter.Value + "'");
			_PowerMILLFunctions.SetToolpathPar("Layering.StartDistance", "'0'");

			// Called three times to match the three thickness IDs the loop writes, at InitialSteps
			// indices 0 to 2.
			_PowerMILLFunctions.AddInitialStep();
			_PowerMILLFunctions.AddInitialStep();
			_PowerMILLFunctions.AddInitialStep();

			foreach (IParameter param in LayerControlParameters)
			{
				// Every layer control parameter must be a ViewableBuildStyleParameter or the cast
				// throws; IDs other than the three thickness IDs are skipped. For example,
				// _lc_thickness_2 with value 0.3 sets Layering.InitialSteps[1] to '0.3'.
				ViewableBuildStyleParameter DispPar = (ViewableBuildStyleParameter)param;

				switch (DispPar.ID)
				{
					case "_lc_thickness_1":
						_PowerMILLFunctions.SetToolpathPar("Layering.InitialSteps[0]", "'" + DispPar.Value + "'");
						break;
					case "_lc_thickness_2":
						_PowerMILLFunctions.SetToolpathPar("Layering.InitialSteps[1]", "'" + DispPar.Value + "'");
						break;
					case "_lc_thickness_3":
						_PowerMILLFunctions.SetToolpathPar("Layering.InitialSteps[2]", "'" + DispPar.Value + "'");
						break;
				}
			}
		}
		/// <summary>
		/// Rebuilds BuildStyleCompatibleToolpaths from the host toolpaths left after
		/// FilterFeatureConstructionImportedToolpaths, testing them against each build style in
		/// library order. A missing library or style list returns early and leaves the old list in
		/// place.
		/// </summary>
		private void CalculateCompatibleToolpathsWithBuildStyle()
		{
			if (_PathGenerationModel == null)
			{
				// These guards run before the busy flag is set; the ArgumentNullException from
				// IsToolpathCompatibleWithBuildStyle is not caught below either.
				throw new ArgumentNullException(nameof(_PathGenerationModel), string.Format(_PowerMILLServices.PluginServices.Translate("{0} is null"), nameof(_PathGenerationModel)));
			}

			if (string.IsNullOrEmpty(_DefaultNotSelectedBuildStyleCompatibleName))
			{
				throw new ArgumentNullException(nameof(_DefaultNotSelectedBuildStyleCompatibleName), string.Format(_PowerMILLServices.PluginServices.Translate("{0} is null"), nameof(_DefaultNotSelectedBuildStyleCompatibleName)));
			}

			if (_PathGenerationModel.BuildStyleLibrary == null)
			{
				return;
			}

			if (_PathGenerationModel.BuildStyleLibrary.BuildstyleList == null) { return; }

			try
			{
				IsCalculatingBuildStyleCompatibleToolpaths = true;

				IList<Toolpath> currentBuildStyleCompatibleToolpaths = new List<Toolpath>();

				IList<Toolpath> filteredFeatureConstructionImportedToolpaths = _PowerMILLFunctions.FilterFeatureConstructionImportedToolpaths(Toolpaths);

				foreach (IBuildStyle buildstyle in _PathGenerationModel.BuildStyleLibrary.BuildstyleList)
				{

					// A toolpath already listed is not filtered again, so a toolpath that matches
					// several build styles is listed once, with the first matching style's name.
					currentBuildStyleCompatibleToolpaths = currentBuildStyleCompatibleToolpaths.
						Concat(FilterCompatibleToolpathsWithBuildStyle(filteredFeatureConstructionImportedToolpaths.Except(currentBuildStyleCompatibleToolpaths).ToList(), buildstyle)).
						ToList();
				}

				// Assigned once at the end, so the view sees one change, and an empty result
				// clears the selection through the setter.
				BuildStyleCompatibleToolpaths = currentBuildStyleCompatibleToolpaths;

				return;
			}
			catch (ApplicationException ex)
			{
				// ApplicationException is reported and COMException is ignored silently; both
				// leave the previous list, and the finally block clears the busy flag in every
				// case.
				System.Windows.MessageBox.Show(string.Format(
					_PowerMILLServices.PluginServices.Translate("Unable to calculate compatible toolpaths with buildStyle: {0}"), ex.Message));
				return;
			}
			catch (COMException)
			{
				return;
			}
			finally
			{
				IsCalculatingBuildStyleCompatibleToolpaths = false;
			}
		}

		/// <summary>
		/// Returns the toolpaths compatible with the style and stamps each one's
		/// CompatibleBuildStyle with the style name, which SetBuildStyleParameters later uses to
		/// find the style. The stamp is written on the toolpath objects themselves.
		/// </summary>
		private IList<Toolpath> FilterCompatibleToolpathsWithBuildStyle(IList<Toolpath> toolpathsToFilter, IBuildStyle buildStyle)
		{
			List<Toolpath> compatibleToolpaths = new List<Toolpath>();

			foreach (Toolpath toolpath in toolpathsToFilter)
			{
				if (IsToolpathCompatibleWithBuildStyle(toolpath, buildStyle))
				{
					toolpath.CompatibleBuildStyle = buildStyle.Name;
					compatibleToolpaths.Add(toolpath);
				}
			}

			return compatibleToolpaths;
		}

		/// <summary>
		/// A toolpath matches when every exposure-group parameter of the style is in its user
		/// parameter map and its text converts, with invariant culture, to the parameter's type.
		/// Its layering information must also hold exactly the keys 0, 1 and 2. A missing name,
		/// user parameters or layering throws instead of returning false.
		/// </summary>
		private bool IsToolpathCompatibleWithBuildStyle(Toolpath toolpath, IBuildStyle buildStyle)
		{
			if (toolpath == null)
			{
				throw new ArgumentNullException(nameof(toolpath), string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath is null"), nameof(IsToolpathCompatibleWithBuildStyle)));
			}

			if (string.IsNullOrEmpty(toolpath.Name))
			{
				throw new ArgumentNullException("Name", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath name is null or empty"), nameof(IsToolpathCompatibleWithBuildStyle)));
			}

			if (toolpath.UserParameters == null)
			{
				throw new ArgumentNullException("UserParameters", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath needs to have user parameters"), nameof(IsToolpathCompatibleWithBuildStyle)));
			}

			if (toolpath.Layering == null)
			{
				throw new ArgumentNullException("Layering", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath needs to have layering information"), nameof(IsToolpathCompatibleWithBuildStyle)));
			}

			if (buildStyle == null)
			{
				throw new ArgumentNullException(nameof(buildStyle), string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, buildstyle is null"), nameof(IsToolpathCompatibleWithBuildStyle)));
			}

			List<IBuildStyleParameter> exposureParameters = buildStyle.Parameters.Where((IBuildStyleParameter item) => { return item.GroupID == "exposure"; }).ToList();

			// Quick reject: with more exposure parameters than map entries at least one must be
			// missing, for example 4 parameters against a 3-entry map.
			if (exposureParameters.Count > toolpath.UserParameters.ParMap.Count)
			{
				return false;
			}

			foreach (IBuildStyleParameter parameter in exposureParameters)
			{
				if (toolpath.UserParameters.ParMap.ContainsKey(parameter.ParameterID))
				{
					string valueToConvert = toolpath.UserParameters.ParMap[parameter.ParameterID];
					TypeConverter converter = TypeDescriptor.GetConverter(parameter.ParameterType);

					object convertedValue = null;
					// With invariant culture, a double stored as "0.25" converts in any UI
					// culture, while "abc" fails. Converters may report bad text as a
					// FormatException or wrap one as the inner exception, so both count as
					// incompatible; other exceptions propagate.
					try
					{
						convertedValue = converter.ConvertFromInvariantString(valueToConvert);
					}
					catch (Exception ex) when (ex is FormatException || ex.InnerException is FormatException)
					{
						return false;
					}

					if (convertedValue == null)
					{
						return false;
					}
				}
				else
				{
					return false;
				}
			}

			// Dictionary keys are distinct, so a count of three with every key from 0 to 2 means
			// exactly 0, 1 and 2, which SetBuildStyleParameters relies on when it indexes them.
			if (toolpath.Layering.LayeringInformation.Count != 3)
			{
				return false;
			}

			foreach (int key in toolpath.Layering.LayeringInformation.Keys)
			{
				if (key < 0 || key > 2)
				{
					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// Copies a compatible toolpath's stored values back into the build style named by its
		/// CompatibleBuildStyle, then selects that style. The toolpath must have passed
		/// IsToolpathCompatibleWithBuildStyle, which ensures every exposure parameter key and
		/// layering keys 0 to 2 exist.
		/// </summary>
		private void SetBuildStyleParameters(Toolpath compatibleToolpath, IBuildStyleLibrary buildStyleLibrary)
		{
			if (compatibleToolpath == null)
			{
				throw new ArgumentNullException(nameof(compatibleToolpath), string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath is null"), nameof(SetBuildStyleParameters)));
			}

			if (string.IsNullOrEmpty(compatibleToolpath.Name))
			{
				throw new ArgumentNullException("Name", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath name is null or empty"), nameof(SetBuildStyleParameters)));
			}

			if (compatibleToolpath.UserParameters == null)
			{
				throw new ArgumentNullException("UserParameters", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath needs to have user parameters"), nameof(SetBuildStyleParameters)));
			}

			if (compatibleToolpath.Layering == null)
			{
				throw new ArgumentNullException("Layering", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath needs to have layering information"), nameof(SetBuildStyleParameters)));
			}

			if (string.IsNullOrEmpty(compatibleToolpath.CompatibleBuildStyle))
			{
				throw new ArgumentNullException("CompatibleBuildStyle", string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, toolpath needs to have compatible buildstyle information"), nameof(SetBuildStyleParameters)));
			}

			if (buildStyleLibrary == null)
			{
				throw new ArgumentNullException(nameof(buildStyleLibrary), string.Format(_PowerMILLServices.PluginServices.Translate("{0} error, buildstyle library is null"), nameof(SetBuildStyleParameters)));
			}

			// Single throws unless exactly one library style has the stamped name.
			IBuildStyle matchingBuildStyle = buildStyleLibrary.BuildstyleList.Single((IBuildStyle item) => { return item.Name == compatibleToolpath.CompatibleBuildStyle; });

			IList<IBuildStyleParameter> exposureParameters = matchingBuildStyle.Parameters.Where((IBuildStyleParameter item) => { return item.GroupID == "exposure"; }).ToList();

			for (int index = 0; index < exposureParameters.Count; index++)
			{
				IBuildStyleParameter currentParameter = exposureParameters[index];

				// Doubles are stored in invariant form and shown in the current culture, so "0.5"
				// becomes "0,5" under a comma-decimal culture. Values of other types are copied as
				// stored.
				if (currentParameter.ParameterType == typeof(double))
				{
					currentParameter.ParameterValue = double.Parse(compatibleToolpath.UserParameters.ParMap[currentParameter.ParameterID], NumberFormatInfo.InvariantInfo).ToString(NumberFormatInfo.CurrentInfo);
				}
				else
				{
					currentParameter.ParameterValue = compatibleToolpath.UserParameters.ParMap[currentParameter.ParameterID];
				}
			}

			IList<IBuildStyleParameter> layerControlParameters = matchingBuildStyle.Parameters.Where(
				(IBuildStyleParameter item) => { return item.GroupID == "layer_control"; }).ToList();

			// The positions written below come from this ordering by parameter ID: the first entry
			// takes the slicing tolerance, the last the layer step, and entries 1 to 3 the initial
			// thicknesses from LayeringInformation 0 to 2.
			layerControlParameters = layerControlParameters.OrderBy((IBuildStyleParameter item) => { return item.ParameterID; }).
				ToList();

			layerControlParameters[layerControlParameters.Count - 1].ParameterValue = compatibleToolpath.Layering.Step.ToString();

			// Without nf_slicing_tolerance in the map, the first entry keeps its previous value.
			if (compatibleToolpath.UserParameters.ParMap.ContainsKey("nf_slicing_tolerance"))
			{
				layerControlParameters[0].ParameterValue = compatibleToolpath.UserParameters.ParMap["nf_slicing_tolerance"];
			}

			for (int parI = 0; parI < compatibleToolpath.Layering.LayeringInformation.Count; parI++)
			{
				layerControlParameters[parI + 1].ParameterValue = compatibleToolpath.Layering.LayeringInformation[parI].ToString();
			}

			// Set last, after the values are filled in, so listeners see a style that already
			// holds the toolpath's values.
			SelectedBuildStylePar = matchingBuildStyle;
		}

		/// <summary>
		/// This blocks until the build styles are loaded (LoadBuildStyles returns a started task),
		/// then recalculates the compatible toolpaths, which now hold the last calculated one.
		/// </summary>
		private void RequestLoadingOfBuildStyles()
		{
			// Both flags stay raised for the whole reload; the recalculation below clears the
			// compatible-toolpaths flag in its own finally block before reselection.
			IsCalculating = true;
			IsCalculatingBuildStyleCompatibleToolpaths = true;

			_PathGenerationModel.BuildStyleLibrary.LoadBuildStyles().Wait();
			CalculateCompatibleToolpathsWithBuildStyle();

			// Reselection goes through SelectedBuildStyleCompatibleToolpath, so it also reloads
			// the style parameters and sets the active toolpath; a name that is not found leaves
			// the selection as it was.
			if (!string.IsNullOrEmpty(_LastCalculatedBuildStyleName))
			{
				// CalculateCompatibleToolpathsWithBuildStyle lists each toolpath once, so the name
				// appears at most once.
				Toolpath selectedCalculatedToolpath =
					BuildStyleCompatibleToolpaths.SingleOrDefault((Toolpath toolpath) => { return toolpath.Name == _LastCalculatedBuildStyleName; });

				if (selectedCalculatedToolpath != null)
				{
					SelectedBuildStyleCompatibleToolpath = selectedCalculatedToolpath;
				}

				// Cleared whether or not a match was found, so the reselection is tried once per
				// calculation.
				_LastCalculatedBuildStyleName = null;
			}

			IsCalculating = false;
			IsCalculatingBuildStyleCompatibleToolpaths = false;
		}

		//Model Updating
		private void Subscribe()
		{
			// Unsubscribe removes these same handler methods; removal only takes effect for
			// handlers added here.
			_PowerMILLState.PropertyChanged += _PowerMILLState_PropertyChanged;
			_PowerMILLEntities.PropertyChanged += _PowerMILLEntities_PropertyChanged;
			_PathGenerationModel.PropertyChanged += _PathGenerationModel_PropertyChanged;
			_ProcessControlModel.PropertyChanged += _ProcessModel_PropertyChanged;
		}

		private void Unsubscribe()
		{
			_PowerMILLState.PropertyChanged -= _PowerMILLState_PropertyChanged;
			_PowerMILLEntities.PropertyChanged -= _PowerMILLEntities_PropertyChanged;
			_PathGenerationModel.PropertyChanged -= _PathGenerationModel_PropertyChanged;
			_ProcessControlModel.PropertyChanged -= _ProcessModel_PropertyChanged;
		}

		private bool AreParametersValid()
		{
			// Passes the current slicing tolerance, default layer thickness and layer control
			// parameters to SlicingValidity; a false result stops PreCalculate.
			return _PathGenerationModel.SlicingValidity(LayerTolerancePar, LayerHeightPar, LayerControlParameters);
		}
		#endregion

		#region Event Handlers
		//This is required by GUI encapsulation
		private void QueueCalculate(object obj)
		{
			// Queues CalculateToolpath with the plugin token rather than calculating here, so the
			// calculation starts from the host.
			_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token, $"PLUGIN {_PowerMILLServices.Token} CalculateToolpath");
		}

		private void QueueClose(object obj)
		{
			_PowerMILLServices.PluginServices.InsertCommand(_PowerMILLServices.Token, $"PLUGIN {_PowerMILLServices.Token} CloseAdditiveWindow");
		}

		//This is required by MVVM
		private void _PowerMILLState_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			// Only IsCalculating is forwarded from the host state.
			if (e.PropertyName == "IsCalculating")
			{
				OnPropertyChanged("IsCalculating");
			}
		}

		private void _PowerMILLEntities_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			// Maps host entity names onto this view model's names: focal length and bead width map
			// to their Display properties, and a toolpath list change also rebuilds the compatible
			// list.
			switch (e.PropertyName)
			{
				case "Levels": OnPropertyChanged("Levels"); break;
				case "Workplanes": OnPropertyChanged("Workplanes"); break;
				case "Toolpaths":
					OnPropertyChanged("Toolpaths");
					this.CalculateCompatibleToolpathsWithBuildStyle();
					break;
				case "SelectedLevel": OnPropertyChanged("SelectedLevel"); break;
				case "SelectedWorkplane": OnPropertyChanged("SelectedWorkplane"); break;
				case "SelectedToolpath": OnPropertyChanged("SelectedToolpath"); break;
				case "FocalLengthPar": OnPropertyChanged(nameof(FocalLengthDisplay)); break;
				case "BeadWidthPar": OnPropertyChanged(nameof(BeadWidthDisplay)); break;
			}
		}

		private void _PathGenerationModel_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			// Forwards each model name under the view model name that reads it. Parameter list
			// changes also refresh AllBuildstyleParameters, a library change refreshes the style
			// list and both selection properties, and VectorControl or any unlisted name is
			// ignored.
			if (e.PropertyName == "ExposureParameters")
			{
				OnPropertyChanged("ExposureParameters");
				OnPropertyChanged("AllBuildstyleParameters");
				return;
			}
			if (e.PropertyName == "LayerControlParameters")
			{
				OnPropertyChanged("LayerControlParameters");
				OnPropertyChanged("AllBuildstyleParameters");
				return;
			}
			if (e.PropertyName == "BuildStyleLibrary")
			{
				OnPropertyChanged("BuildStyles");
				OnPropertyChanged("SelectedBuildStylePar");
				OnPropertyChanged("SelectedBuildStyleDisplay");
				OnPropertyChanged("AllBuildstyleParameters");
				return;
			}
			if (e.PropertyName == "StepoverParameter")
			{
				OnPropertyChanged("StepoverDisplay");
				return;
			}
			if (e.PropertyName == "StepdownParameter")
			{
				OnPropertyChanged("LayerHeightDisplay");
				return;
			}
			if (e.PropertyName == "LayerTolerance")
			{
				OnPropertyChanged("LayerToleranceDisplay");
				return;
			}
			if (e.PropertyName == "VectorControl")
			{
				return;
			}
			if (e.PropertyName == "IsFirstLayerHeightsCustom")
			{
				OnPropertyChanged("IsFirstLayerHeightsCustom");
				return;
			}

		}

		private void _ProcessModel_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			// Forwards only Processes and SelectedProcess.
			if (e.PropertyName == "Processes")
			{
				OnPropertyChanged("Processes");
				return;
			}
			if (e.PropertyName == "SelectedProcess")
			{
				OnPropertyChanged("SelectedProcess");
				return;
			}
		}
		#endregion

		private void OnPropertyChanged([CallerMemberName] string PropertyName = "")
		{
			// Because of CallerMemberName, a call from a property setter with no argument raises
			// that property's own name.
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
		}

		#region private Fields
		private readonly IPowerMILLState _PowerMILLState;
		private readonly IPowerMILLFunctions _PowerMILLFunctions;
		private readonly IPowerMILLEntities _PowerMILLEntities;
		private readonly IPathGenerationModel _PathGenerationModel;
		private readonly IProcessControlModel _ProcessControlModel;

		/// <summary>
		/// Toolpath name sent to generation until the view changes it.
		/// </summary>
		private string _Name = "1";
		private bool _IsCalculatingBuildStyleCompatibleToolpaths = false;
		private IList<Toolpath> _BuildStyleCompatibleToolpaths;
		private Toolpath _SelectedBuildStyleCompatibleToolpath;
		/// <summary>
		/// Name of the placeholder entry that SelectedBuildStyleCompatibleToolpath ignores; it must
		/// be non-empty or the compatible-list rebuild throws.
		/// </summary>
		private readonly string _DefaultNotSelectedBuildStyleCompatibleName = "<default>";
		/// <summary>
		/// Holds a toolpath name, not a build style name: it is set in PostCalculation and cleared
		/// by RequestLoadingOfBuildStyles.
		/// </summary>
		private string _LastCalculatedBuildStyleName = "";
		private string _ProcessToolpath = "";
		private ProcessParameterType _ProcessParameterType;
		private RelayCommand _CalculateCommand;
		private RelayCommand _CloseCommand;
		private bool _IsVisible;
		#endregion
	}
}
