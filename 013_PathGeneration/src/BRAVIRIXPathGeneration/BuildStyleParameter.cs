/*
 * Holds one build-style parameter as display text plus the .NET Type that text should be parsed
 * as, along with its group and parameter names and IDs. Only ParameterValue raises
 * PropertyChanged, so subscribers such as Buildstyle react to value edits alone.
 */
using System;
using AdditiveTypes.Parameter;
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace PathGeneration.BRAVIRIXPathGeneration
{
	public class BuildStyleParameter : PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter, INotifyPropertyChanged
    {
        #region 
        /// <summary>
        /// ParameterValue is assigned through its setter, which raises PropertyChanged, but nothing
        /// can be subscribed yet during construction.
        /// </summary>
        public BuildStyleParameter(string GroupName, string GroupID, string ParameterName, string ParameterID, string ParameterValue, Type ParameterType)
		{
			this.GroupName = GroupName;
			this.GroupID = GroupID;
			this.ParameterName = ParameterName;
			this.ParameterValue = ParameterValue;
			this.ParameterID = ParameterID;
			this.ParameterType = ParameterType;
		}

		/// <summary>
		/// Copies another parameter into a new instance; string.Copy throws ArgumentNullException
		/// if any of the source's string fields is null.
		/// </summary>
		public BuildStyleParameter(PathGeneration.BRAVIRIXPathGenerationInterface.IBuildStyleParameter BuildStyleParameter)
		{
			GroupName = string.Copy(BuildStyleParameter.GroupName);
			GroupID = string.Copy(BuildStyleParameter.GroupID);
			ParameterName = string.Copy(BuildStyleParameter.ParameterName);
			ParameterID = string.Copy(BuildStyleParameter.ParameterID);
			ParameterValue = string.Copy(BuildStyleParameter.ParameterValue);
			ParameterType = BuildStyleParameter.ParameterType;

		}
        #endregion
        #region 


		public string GroupName { get; set; }

		public string GroupID { get; set; }

		public string ParameterName { get; set; }

		public string ParameterID { get; set; }
        
        private string _Value;

        public string ParameterValue
        {
            get
                {
                return _Value;
            }
            set
                {
                // Plain string equality, so assigning identical text raises no notification and
                // triggers no write-back.
                if (_Value != value)
                {
                    _Value = value;
                    OnPropertyChanged(nameof(ParameterValue));
                }
            }
        }

        /// <summary>
        /// Tells consumers how to interpret ParameterValue (Double, Int32, Boolean or String); the
        /// setter does not check the text against it.
        /// </summary>
        public Type ParameterType { get; set; }



        #endregion



		public event PropertyChangedEventHandler PropertyChanged;
        private void OnPropertyChanged([CallerMemberName] string PropertyName = "")
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
        }
    }
}
