/*
 * Reports a long task's progress in steps. When connected to PowerMILL it drives the host's
 * progress break, and otherwise a small standalone WPF window with a progress bar. The public
 * constructor opens the display. Each Progress call advances one stage and pushes the fraction
 * done up to the root, and reaching the step count or calling Dispose closes the display. Fork
 * makes a child that spreads its own steps across the parent's current stage, so nested loops
 * drive one bar. The parent must still call Progress itself to move on.
 */
using System;
using System.Windows;
using System.Windows.Controls;

using Veltelio.Plugins.Framework;

using PowerMILL;

namespace MachineDna
{
	internal class ProgressUtils : IDisposable
	{
		#region Private Fields

		private delegate void UpdateProgressBarDelegate(DependencyProperty dp, Object value);

		/// <summary>
		/// Bound to the bar's SetValue in standalone mode, then invoked through the dispatcher.
		/// </summary>
		private ProgressUtils.UpdateProgressBarDelegate m_update_progress_delegate;

		private int m_steps;

		private int m_stage;

		private string m_message;
		
		private Window m_window;

		private ProgressBar m_pb;

		/// <summary>
		/// Null for the root tracker. Children forward all updates to it.
		/// </summary>
		private ProgressUtils m_parent;

		/// <summary>
		/// Time and percent of the last update that was actually shown, used for throttling.
		/// </summary>
		private DateTime m_last_update;
		private double   m_last_value;
		
		#endregion

		#region Public Methods
		
		public ProgressUtils(int steps, string message)
		{
			m_message = message;

			m_steps = steps;
			m_stage = 0;

			m_last_update = DateTime.Now;
			m_last_value = 0;

			Create();
		}

		/// <summary>
		/// A child opens no display of its own and has no throttle state, since only the root
		/// draws.
		/// </summary>
		private ProgressUtils(ProgressUtils pu, int steps)
		{
			m_message = "";

			m_steps = steps;
			m_stage = 0;

			m_parent = pu;
		}

		public ProgressUtils Fork(int steps)
		{
			return new ProgressUtils(this, steps);
		}

		public void Progress()
		{
			++m_stage;
			Update(Value);
		}

		#endregion

		#region Private Methods

		private void Create()
		{
			var conn = CommunicationUtils.PluginCommunications;

			if (conn.ConnectedToPowerMILL)
			{
				var service = conn.Services as IPluginServices;
				service.StartProgressBreak(conn.Token, m_message);
			}
			else
			{
				m_window = new Window();

				m_window.Width = 300;
				m_window.Height = 150;

				var sp = new StackPanel();
				m_window.Content = sp;

				var tb = new TextBlock();
				tb.Text = m_message;

				tb.Margin = new Thickness(10);
				sp.Children.Add(tb);

				m_pb = new ProgressBar();

				sp.Children.Add(m_pb);

				m_pb.Minimum = 0;
				m_pb.Maximum = 100;
				m_pb.Value = 0;
				m_pb.Margin = new Thickness(10);
				m_pb.Height = 20;
				m_pb.HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch;

				// Open the window
				m_window.Show();

				m_update_progress_delegate = m_pb.SetValue;
			}
		}

		private void Update(double val)
		{
			if (m_parent == null)
			{
				// Once every stage is done the display is closed instead of drawn.
				if (m_stage >= m_steps)
				{
					Finish();
					return;
				}

				// Convert proportion into percent
				val *= 100;

				// Protect the windows form from flashing madly
				DateTime now = DateTime.Now;
				// An update is dropped only when it both moves less than half a percent and
				// arrives within 100 ms of the last one shown.
				if (((val - m_last_value) < 0.5) && ((now - m_last_update) < new TimeSpan(0, 0, 0, 0, 100)))
				{
					return;
				}

				m_last_update = DateTime.Now;
				m_last_value = val;
				
				var conn = CommunicationUtils.PluginCommunications;

				if (conn.ConnectedToPowerMILL)
				{
					var service = conn.Services as IPluginServices;
					
					// Make sure we don't hit 100. PM will auto cancel if that happens.
					if (val >= 100)
						val = 99;
					service.UpdateProgressBreak(conn.Token, (int)val);
				}
				else
				{
					if (null != m_pb)
					{
						m_pb.Value = val;
						// Pushing the value at background priority through the dispatcher lets the
						// bar repaint while the caller keeps the UI thread busy.
						m_pb.Dispatcher.Invoke(m_update_progress_delegate,
							System.Windows.Threading.DispatcherPriority.Background,
							new object[] { ProgressBar.ValueProperty, m_pb.Value });
					}
				}
			}
			else
			{
				m_parent.Update(val);
			}
		}

		private void Finish()
		{
			// Finish on a child does nothing, so disposing a fork leaves the root display open.
			if (m_parent == null)
			{
				var conn = CommunicationUtils.PluginCommunications;

				// Turn off any PowerMILL progress. We still get a Finish even if PM cancels us.
				if (CommunicationUtils.PluginCommunications.ConnectedToPowerMILL)
				{
					var service = CommunicationUtils.PluginCommunications.Services as IPluginServices;
					service.EndProgressBreak(conn.Token);
				}

				if (m_window != null)
				{
					m_window.Close();
					m_window = null;
				}
			}
		}

		private double Value
		{
			get
			{
				if (m_parent == null)
				{
					return (double)m_stage / (double)m_steps;
				}
				else
				{
					// Example: a root of 4 steps at stage 1 has Value 0.25 and Range 0.25. A fork
					// of 2 steps at stage 1 gives 0.25 + 0.25 * 1 / 2 = 0.375, shown as 37.5%.
					return m_parent.Value + m_parent.Range * m_stage / m_steps;
				}
			}
		}

		private double Range
		{
			get
			{
				if (m_parent == null)
				{
					// The share of the whole bar that one stage of this tracker covers.
					return 1.0 / (double)m_steps;
				}
				else
				{
					return m_parent.Range * 1.0 / (double)m_steps;
				}
			}
		}

		#endregion

		#region IDisposable

		public void Dispose()
		{
			Finish();
		}
		
		#endregion
	}
}
