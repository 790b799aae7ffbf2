using System;

namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// Settings (3 values) for a TCS (slider).
    /// </summary>
    [Serializable]
    public class SliderSettings
    {
       /// <summary>Lower limit</summary>
        public double Min = double.NaN;
        /// <summary>Actual value</summary>
        public double Value = double.NaN;
        /// <summary>Upper limit</summary>
        public double Max = double.NaN;
    }
}
