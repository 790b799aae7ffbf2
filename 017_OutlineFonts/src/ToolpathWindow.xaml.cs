/*
 * Shows a dialog that collects a tool, a depth and a tolerance and hands them to the outline fonts
 * pane to create a toolpath. The tool list comes from the host project. When the host is
 * connected, the constructor subscribes to tool rename, delete, create and activate events so the
 * list stays current, and the subscriptions are removed when the window closes. Depth and
 * tolerance default to fractions of the font height, and the export button is enabled only while a
 * tool is chosen and both numbers parse. A second combo box sends a tool-creation command taken
 * from the selected image's Tag.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

using Veltelio.Plugins.Localisation;
using Veltelio.Plugins.Events;
using Veltelio.Plugins.Utils;
using Veltelio.Plugins.Framework;

namespace OutlineFonts
{
    /// <summary>
    /// Interaction logic for ToolpathWindow.xaml
    /// </summary>
    public partial class ToolpathWindow : Window, ITranslationSupporter
    {

        /// <summary>
        /// Kept so that Window_Closing can unsubscribe exactly what was subscribed; it stays empty
        /// when the host is not connected.
        /// </summary>
        private List<EventSubscription> m_subscriptions = new List<EventSubscription>();


        private IPluginCommunicationsInterface m_comms;
        /// <summary>
        /// These flags feed reassess_toolpath_validity; depth and tolerance start valid because
        /// their boxes are filled with computed defaults, while the tool starts invalid until one
        /// is selected.
        /// </summary>
        private bool m_tol_valid = true;
        private bool m_depth_valid = true;
        private double m_font_height;
        private bool m_tool_valid = false;
        /// <summary>
        /// Stays false until TheToolCreator has loaded, so selection changes before its Loaded
        /// event issue no command.
        /// </summary>
        private bool m_ok_to_issue_tool_create_commands = false;

        private OutlineFontsInterface m_parent;


        public ToolpathWindow(IPluginCommunicationsInterface comms, double font_height, OutlineFontsInterface parent)
        {
            this.m_comms = comms;
            this.m_font_height = font_height;
            this.m_parent = parent;

            InitializeComponent();

            subscribe_to_events();
        }

        #region Event handling support
        /// <summary>
        /// Subscribe to Events
        /// </summary>
        private void subscribe_to_events()
        {
            if (m_comms.ConnectedToPowerMILL)
            {
                // we need to watch for tool changes
                m_subscriptions.Add(new EventSubscription(
                    "EntityRenamed",
                    "EntityType", "Tool",
                    new EventCallback(entity_renamed)
                ));
                m_subscriptions.Add(new EventSubscription(
                    "EntityDeleted",
                    "EntityType", "Tool",
                    new EventCallback(entity_changed)
                ));
                m_subscriptions.Add(new EventSubscription(
                    "EntityCreated",
                    "EntityType", "Tool",
                    new EventCallback(entity_changed)
                ));
                m_subscriptions.Add(new EventSubscription(
                    "EntityActivated",
                    "EntityType", "Tool",
                    new EventCallback(entity_activated)
                ));

                // do all the subscriptions
                foreach (EventSubscription es in m_subscriptions)
                {
                    m_comms.EventUtils.Subscribe(es);
                }
            }
        }
        private void unsubscribe_from_events()
        {

            foreach (EventSubscription es in m_subscriptions)
            {
                m_comms.EventUtils.Unsubscribe(es);
            }

            // Clearing the list means a second call unsubscribes nothing.
            m_subscriptions.Clear();
        }
        #endregion

        #region method to handle button events

        #region button click events
        private void ToolpathButton_Click(object sender, RoutedEventArgs e)
        {
            // get the numbers
            double depth;
            parse_text(this.DepthTextBox, out depth);
            double tolerance;
            parse_text(this.TolTextBox, out tolerance);
            // pass everything back
            m_parent.CreateToolpath((string)(ToolComboBox.SelectedValue), depth, tolerance);
            // close the window
            this.Close();

        }
        private void CancelButton_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }
        #endregion
        #region tool selection combo box events
        private void ToolComboBox_Loaded(object sender, RoutedEventArgs e)
        {
            ComboBox cb = sender as ComboBox;

            if (cb != null)
            {
                // get teh current tool 
                string default_tool_name = "";
                // If reading the active tool name fails, the error is swallowed and the list is
                // built with no preselection.
                try
                {
                    default_tool_name = m_comms.get_string_par("Tool.Name");
                }
                catch { }
                rebuild_tool_combo(default_tool_name);
            }
        }
        private void rebuild_tool_combo(string tool_name)
        {
            List<string> ls = new List<string>();
            // The leading empty entry gives the list a "no tool" choice, which SelectionChanged
            // treats as invalid.
            ls.Add("");

            if (m_comms.ConnectedToPowerMILL)
            {
                PowerMILL.Project p = ((PowerMILL.IPluginServices)m_comms.Services).Project;
                PowerMILL.Tools ts = p.Tools;

                foreach (PowerMILL.Tool t in ts)
                {
                    ls.Add(t.Name);
                }
                ToolComboBox.ItemsSource = ls;

                // see if we can preselect the currently active tool
                if (ls.Contains(tool_name) && tool_name != "")
                {
                    // An empty name is never preselected, and this is the only place m_tool_valid
                    // is set here; when the named tool is absent, the flag keeps its earlier
                    // value.
                    ToolComboBox.SelectedItem = tool_name;
                    m_tool_valid = true;
                }
            }
            // Runs even when the host is not connected, so the export button reflects the flags
            // after every rebuild.
            reassess_toolpath_validity();
        }
        private void ToolComboBox_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            ComboBox cb = sender as ComboBox;
            if (cb != null)
            {
                string str = cb.SelectedItem as string;
                if (str != null && str.Length > 0)
                {
                    m_tool_valid = true;
                }
                else
                {
                    m_tool_valid = false;
                }
            }
            else
            {
                m_tool_valid = false;
            }
            reassess_toolpath_validity();
        }
        #endregion
        #region reassess function for the form

        /// <summary>
        /// enable or disable the form buttons depending on what is valid
        /// </summary>
        private void reassess_toolpath_validity()
        {
            // The tool, depth and tolerance must all be valid before export is enabled.
            ToolpathExport.IsEnabled = (m_tool_valid && m_depth_valid && m_tol_valid);
        }
        #endregion


        #region depth and tolerance box event handlers
        private void DepthTextBox_Loaded(object sender, RoutedEventArgs e)
        {
            // Example: a font height of 10 gives a default depth of 0.5 and a tolerance of 0.02
            // (10 / 500); setting the text fires TextChanged, which validates it.
            this.DepthTextBox.Text = (m_font_height / 20).ToString();
        }

        private void ToleranceTextBox_Loaded(object sender, RoutedEventArgs e)
        {
            this.TolTextBox.Text = (m_font_height / 500).ToString();
        }


        private void DepthTextBox_TextChanged(object sender, TextChangedEventArgs e)
        {
            double d;
            this.m_depth_valid = parse_text(this.DepthTextBox, out d);
            reassess_toolpath_validity();
        }

        private void TolTextBox_TextChanged(object sender, TextChangedEventArgs e)
        {
            double t;
            this.m_tol_valid = parse_text(this.TolTextBox, out t);
            reassess_toolpath_validity();
        }

        private bool parse_text(TextBox tb, out double result)
        {
            // Tries the current culture first with Float style, which allows white space, a sign,
            // an exponent and a decimal point, then falls back to the invariant culture with only
            // a decimal point; in a culture whose decimal separator is a comma, "0.5" fails the
            // first parse and is read as 0.5 by the second.
            bool ok = Double.TryParse(tb.Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, out result);
            if (!ok)
            {
                ok = Double.TryParse(tb.Text, System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, out result);
            }
            return ok;
        }
        #endregion
        #endregion

        #region ITranslationSupporter members

        /// <summary>
        /// the translation utility class.
        /// </summary>
        /// <returns>
        /// the translation utility class.
        /// </returns>
        public TranslationManager Translator
        {
            get { return m_comms.TranslationUtils; }
        }

        #endregion

        private void TheToolCreator_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (m_ok_to_issue_tool_create_commands)
            {
                ComboBox cb = sender as ComboBox;
                // The command to issue is the Tag string of the selected Image item, and it is
                // sent only when the host is connected.
                String command = ((System.Windows.Controls.Image)cb.SelectedItem).Tag as string;
                if (m_comms.ConnectedToPowerMILL)
                {
                    m_comms.issue_command(command);
                }
            }
        }

        private void TheToolCreator_Loaded(object sender, RoutedEventArgs e)
        {
            m_ok_to_issue_tool_create_commands = true;
        }

        #region event handler functions
        private void entity_changed(string event_name, Dictionary<string, string> event_arguments)
        {
            // Rebuilds while keeping the current selection, so creating or deleting another tool
            // leaves it selected; if the selected tool was deleted, it is no longer in the list
            // and is not preselected.
            String tool_name = this.ToolComboBox.SelectedItem as string;
            rebuild_tool_combo(tool_name);
        }
        private void entity_renamed(string event_name, Dictionary<string, string> event_arguments)
        {
            string tool_name = this.ToolComboBox.SelectedItem as string;
            // Only a rename of the selected tool rebuilds the list, with the new name preselected;
            // renames of other tools do not trigger a rebuild.
            if (tool_name != null && tool_name.Length > 0 && tool_name == event_arguments["PreviousName"])
            {
                tool_name = event_arguments["Name"];
                rebuild_tool_combo(tool_name);
            }
        }
        private void entity_activated(string event_name, Dictionary<string, string> event_arguments)
        {
            // just rebuild the tool combo
            string tool_name = event_arguments["Name"];
            // The newly activated tool becomes the selection.
            rebuild_tool_combo(tool_name);
        }

        #endregion


        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Removes the host callbacks so no tool event reaches the window after it closes.
            unsubscribe_from_events();
        }
    }
}
