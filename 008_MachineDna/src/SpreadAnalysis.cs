/*
 * Measures how far a set of results strays from a limit value. It keeps the largest relative
 * deviation with its sign and grades it OK or Poor, or marks the cases where no spread can be
 * computed. StatusExplaination turns the grade into translated text.
 */
using System;
using System.Collections.Generic;

namespace MachineDna
{
    public class SpreadAnalysis
    {
		public enum SpreadStatus
		{
			OK,
			SinglePoint,
			Poor,
			NoLimit
		}

		private	List<double>	m_values;
		private double?			m_limit;

		public	SpreadAnalysis.SpreadStatus	Status
		{
			get;
			private set;
		}

		public	double						SpreadFactor
		{
			get;
			private set;
		}

		public	string						SpreadPercentage
		{
			get
			{
				// A factor of 1.2 is shown as "20". Values below 1 give a negative percentage.
				return ((SpreadFactor - 1) * 100).ToString("F0");
			}
		}

		public	List<double>				Values
		{
			get { return m_values; }
		}
		public	double?						Limit
		{
			get { return m_limit; }
		}

		/// <summary>
		/// The input list is copied, so later changes by the caller do not affect Values.
		/// </summary>
		public SpreadAnalysis(double? limit, List<double> list)
		{
			m_values = new List<double>();
			foreach (double val in list)
			{
				m_values.Add(val);
			}

			m_limit = limit;

			SpreadFactor = 1.0;

			// NoLimit and SinglePoint both leave SpreadFactor at 1.0, a spread of zero.
			if (limit == null || list.Count == 0)
			{
				Status = SpreadAnalysis.SpreadStatus.NoLimit;
			}
			else if (list.Count == 1)
			{
				Status = SpreadAnalysis.SpreadStatus.SinglePoint;
			}
			else
			{
				Status = SpreadAnalysis.SpreadStatus.OK;
				SpreadFactor = 0.0;
				// Keeps the deviation with the largest magnitude, including its sign. Example:
				// limit 10 with values 9 and 12 gives -0.1 and 0.2, so 0.2 wins.
				foreach (double val in list)
				{
					double diff = (val - (double)limit) / (double)limit;
					if (Math.Abs(diff) > Math.Abs(SpreadFactor))
					{
						SpreadFactor = diff;
					}
				}

				// Shifts the deviation into a factor around 1, so 0.2 becomes 1.2.
				SpreadFactor += 1.0;

				const double poor_allowance = 0.5;
				// Anything outside 0.5 to 1.5, that is more than 50% either way, is graded Poor.
				if (SpreadFactor > 1.0 + poor_allowance || SpreadFactor < 1.0 - poor_allowance)
				{
					Status = SpreadAnalysis.SpreadStatus.Poor;
				}
			}
		}

		public string StatusExplaination
		{
			get
			{
				var manager = CommunicationUtils.PluginCommunications.TranslationUtils;
				switch (Status)
				{
					case SpreadAnalysis.SpreadStatus.NoLimit:
						return manager.Translate("No limit was found.");
					case SpreadAnalysis.SpreadStatus.OK:
						return manager.Translate("A sensible limit was found - the maximum spread of the results is") + " " + SpreadPercentage + "%.";
					case SpreadAnalysis.SpreadStatus.Poor:
						return manager.Translate("A poor limit was found - the maximum spread of the results is") + " " + SpreadPercentage + "%.";
					case SpreadAnalysis.SpreadStatus.SinglePoint:
						return manager.Translate("A single point defines the limit, so the spread cannot be determined.");
				}

				throw new Exception("Unknown spread enum");
			}
		}
	}
}
