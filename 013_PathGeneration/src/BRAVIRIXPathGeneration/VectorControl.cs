/*
 * Exposes a tool-vector control mode and six vector components (I, J, K, U, V, W) for binding, all
 * taken from a dictionary of parameters under fixed keys. The selected mode and the
 * "nf_vector_type" parameter are kept in step both ways. The selection setter writes the mode's
 * name into the parameter, and a change on the parameter looks the matching mode up again. A Value
 * change on any of the six components re-raises change notifications for all six. The mode list
 * has to be filled before the dictionary is read, because the lookup searches it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using AdditiveTypes.Parameter;
using AdditiveTypes.Path;
using PowerMILL;

namespace PathGeneration.BRAVIRIXPathGeneration
{
	public class VectorControl : PathGeneration.BRAVIRIXPathGenerationInterface.IVectorControl, INotifyPropertyChanged
	{
		#region Classes
		/// <summary>
		/// A named mode entry; ToString returns Name so list controls can display it directly.
		/// </summary>
		public class VectorControlType : IVectorControlType
		{
			//Constructor
			public VectorControlType(string Name)
			{
				this.Name = Name;
			}

			//Properties
			public string Name { get; set; }

			public override string ToString()
			{
				return Name;
			}
		}
        #endregion
        #region Fields

        private readonly IDictionary<string, AdditiveTypes.Parameter.IParameter> _VectorBuildStyles;
        private readonly PowerMILL.PluginServices _Services;
        private IList<IVectorControlType> _VectorControlTypes;
        private IVectorControlType _SelectedVectorControlType;
        private IParameter _VectorControlTypesParameter;
        private IParameter _I;
        private IParameter _J;
        private IParameter _K;
        private IParameter _U;
        private IParameter _V;
        private IParameter _W;
        #endregion
        #region Constructor
        public VectorControl(IDictionary<string, AdditiveTypes.Parameter.IParameter> VectorBuildStyles, PowerMILL.PluginServices services)
        {
            _VectorBuildStyles = VectorBuildStyles;
            _Services=services;

            // The three mode names must exactly match the text stored in "nf_vector_type", because
            // GetVectorControlType compares them with case-sensitive string equality.
            VectorControlTypes = new List<IVectorControlType>() {
                new VectorControlType("None"),
				new VectorControlType("FixedDirection"),
                new VectorControlType("TravelDirection")
            };

            // Runs after VectorControlTypes is set, because the initial selection is looked up in
            // that list.
            UpdateProperties(_VectorBuildStyles);
        }
        #endregion
        #region Methods
        private void UpdateProperties(IDictionary<string, AdditiveTypes.Parameter.IParameter> VectorBuildStyles)
        {
			if(VectorBuildStyles == null)
			{
                throw new ApplicationException(_Services.Translate("Unable to update vector properties, VectorBuildStyles dictionary is null"));
            }

			// An empty dictionary leaves every component and the selection null, with no
			// subscriptions.
			if(VectorBuildStyles.Count() == 0)
			{
				return;
			}

            //these are not build styles yet as they are not applicable elsewhere.
            //if a new build style emerges, then consider moving them to build styles
            //at that point.
            _VectorControlTypesParameter = VectorBuildStyles["nf_vector_type"];
            _VectorControlTypesParameter.PropertyChanged += _VectorControlTypeParameter_PropertyChanged;
            // The setter writes the same name back into the parameter. If that raises
            // PropertyChanged, the handler finds the same instance and the setter's equality check
            // ends the round trip.
            SelectedVectorControlType = GetVectorControlType(_VectorControlTypesParameter.Value);

            // The dictionary indexer throws KeyNotFoundException if any of these fixed keys is
            // absent, leaving the earlier assignments in place.
            I = VectorBuildStyles["nf_ToolVec_i"];
            I.PropertyChanged += ViewableBuildStyleParameterPropertyChanged;
            J = VectorBuildStyles["nf_ToolVec_j"];
            J.PropertyChanged += ViewableBuildStyleParameterPropertyChanged;
            K = VectorBuildStyles["nf_ToolVec_k"];
            K.PropertyChanged += ViewableBuildStyleParameterPropertyChanged;
            U = VectorBuildStyles["nf_OrientVec_u"];
            U.PropertyChanged += ViewableBuildStyleParameterPropertyChanged;
            V = VectorBuildStyles["nf_OrientVec_v"];
            V.PropertyChanged += ViewableBuildStyleParameterPropertyChanged;
            W = VectorBuildStyles["nf_OrientVec_w"];
            W.PropertyChanged += ViewableBuildStyleParameterPropertyChanged;
        }

        private IVectorControlType GetVectorControlType(string VectorControlTypeString)
        {
            foreach(IVectorControlType VectorControlType in VectorControlTypes)
            {
                if(VectorControlType.Name == VectorControlTypeString)
                {
                    return VectorControlType;
                }
            }
            throw new ApplicationException(string.Format(_Services.Translate("Unable to recognise the vector control type: {0}"), VectorControlTypeString));
        }
        #endregion
        #region Event Handlers
        private void ViewableBuildStyleParameterPropertyChanged(object sender, PropertyChangedEventArgs e)
		{
            // Any one component's Value change notifies for all six, e.g. editing K also refreshes
            // views bound to I, J, U, V and W.
            if (e.PropertyName==(nameof(IParameter.Value)))
            {
                OnPropertyChanged(nameof(I));
                OnPropertyChanged(nameof(J));
                OnPropertyChanged(nameof(K));
                OnPropertyChanged(nameof(U));
                OnPropertyChanged(nameof(V));
                OnPropertyChanged(nameof(W));
            }
        }

        /// <summary>
        /// Reacts to every property change on the type parameter, not only Value; text that matches
        /// no known mode makes GetVectorControlType throw from inside this handler.
        /// </summary>
        private void _VectorControlTypeParameter_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            SelectedVectorControlType = GetVectorControlType(_VectorControlTypesParameter.Value);
        }

        #endregion
        #region INotifyPropertyChanged Members
        public event PropertyChangedEventHandler PropertyChanged;
        private void OnPropertyChanged([CallerMemberName] string PropertyName = "")
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
        }
        #endregion
        #region Public Properties
        public IList<IVectorControlType> VectorControlTypes
		{
			get
			{
				return _VectorControlTypes;
			}
			private set
			{
				if(_VectorControlTypes!=value)
				{
					_VectorControlTypes=value;
					OnPropertyChanged(nameof(VectorControlTypes));
				}
			}
		}

		public AdditiveTypes.Path.IVectorControlType SelectedVectorControlType
		{
			get
			{
				return _SelectedVectorControlType;
			}
			set
			{
				if(_SelectedVectorControlType!=value)
				{
					// The field is assigned before the parameter is written, so a change event
					// coming back from that write sees the new selection and stops.
					_SelectedVectorControlType=value;
					if(_VectorControlTypesParameter!=null)
						_VectorControlTypesParameter.Value=_SelectedVectorControlType.Name;

					OnPropertyChanged(nameof(SelectedVectorControlType));
				}
			}
		}
		
		public AdditiveTypes.Parameter.IParameter I
		{
			get
			{
				return _I;
			}
			set
			{
				if (_I != value)
				{
					_I = value;
					OnPropertyChanged(nameof(I));
				}
			}
		}

		public AdditiveTypes.Parameter.IParameter J
		{
			get
			{
				return _J;
			}
			set
			{
				if (_J != value)
				{
					_J = value;
					OnPropertyChanged(nameof(J));
				}
			}
		}

		public AdditiveTypes.Parameter.IParameter K
		{
			get
			{
				return _K;
			}
			set
			{
				if (_K != value)
				{
					_K = value;
					OnPropertyChanged(nameof(K));
				}
			}
		}

		public AdditiveTypes.Parameter.IParameter U
		{
			get
			{
				return _U;
			}
			set
			{
				if (_U != value)
				{
					_U = value;
					OnPropertyChanged(nameof(U));
				}
			}
		}

		public AdditiveTypes.Parameter.IParameter V
		{
			get
			{
				return _V;
			}
			set
			{
				if (_V != value)
				{
					_V = value;
					OnPropertyChanged(nameof(V));
				}
			}
		}

		public AdditiveTypes.Parameter.IParameter W
		{
			get
			{
				return _W;
			}
			set
			{
				if (_W != value)
				{
					_W = value;
					OnPropertyChanged(nameof(W));
				}
			}
		}
		#endregion
	}
}
