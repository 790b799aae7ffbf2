/*
 * Builds the text-outline pane: it collects font, size, style, colour, mirror and spacing choices
 * from its controls, turns them into a settings object, and has the font utilities convert the
 * typed text into a geometry that is drawn on this pane's preview grid and on an optional separate
 * preview window. Almost every control handler ends in UpdatePreview, which clears each preview,
 * rebuilds the geometry and re-adds it scaled from millimetres to 96 dpi pixels. Sizes are shown
 * in the host's units but handed out in millimetres, and the size list is rebuilt when the host
 * reports a units change. The same state is exposed through public properties so other code can
 * drive the pane, and export calls pass the current text and settings on to build patterns or
 * toolpaths.
 */
using Veltelio.Plugins.Framework;
using Veltelio.Plugins.Localisation;
using FontSettings = OutlineFonts.FontUtils.FontSettings;
using Microsoft.Windows.Controls;
using OutlineFonts.FontUtils;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Data;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Interop;
using System.Windows.Media;
using System.Windows.Shapes;

namespace OutlineFonts
{
    public partial class OutlineFontsPane : UserControl, ZoomPreviewInterface, OutlineFontsInterface, ITranslationSupporter
    {
        #region Private members

        /// <summary>
        /// Offset added to geometry passed to display_centre_lines.
        /// </summary>
        private double m_current_baseline_offset = 0;
        /// <summary>
        /// Host connection, used for unit and editing-mode queries, event subscriptions,
        /// translations and the native parent window handle.
        /// </summary>
        private IPluginCommunicationsInterface m_comms = null;
        /// <summary>
        /// Separate preview window, or null when none is open; its presence adds it to ZoomPreviews
        /// so it is redrawn with the pane.
        /// </summary>
        private PreviewWindow m_preview_window = null;
        private FontSettings.FontMirror m_mirror_status = FontSettings.FontMirror.None;
        private EngravingFontUtils m_engraving_font_utils = null;
        private FontCreationUtils m_font_creation_utils = null;
        private FontExportUtils m_font_export_utils = null;
        /// <summary>
        /// Chosen text colour; null means the default, which TextColour resolves to black.
        /// </summary>
        private Color? m_text_colour = null;
        /// <summary>
        /// Pointer position and scroll offsets captured at the start of a preview drag, used as the
        /// base for every later move.
        /// </summary>
        private Point mouseDragStartPoint;
        private Point scrollStartOffset;
        private ColourPalletePopup m_colour_popup = null;
        private ZoomPopup m_zoom_popup = null;
        /// <summary>
        /// True while the size list is being rebuilt, so the text changes this causes do not
        /// trigger preview refreshes.
        /// </summary>
        private bool reinit_size_selector = false;

        #endregion

        #region Properties/Constructor

        #region Constructor

        public OutlineFontsPane(IPluginCommunicationsInterface comms)
        {
            m_comms = comms;
            // Each utility wraps the previous one (engraving fonts, then geometry creation, then
            // export), so all three share one engraving font source.
            m_engraving_font_utils = new EngravingFontUtils(comms);
            m_font_creation_utils = new FontCreationUtils(m_engraving_font_utils);
            m_font_export_utils = new FontExportUtils(m_font_creation_utils);
            // Set before InitializeComponent so colour popups created by the XAML can already
            // reach the translations.
            ColourPalletePopup.TranslationUtils = m_comms.TranslationUtils;

            InitializeComponent();

            // Ensure we have a record of the font units (mm/inches) so that we can convert correctly if they change.
            if (m_comms.ConnectedToPowerMILL)
            {
                m_comms.EventUtils.Subscribe( new Veltelio.Plugins.Events.EventSubscription("UnitsChanged", units_changed) );
                m_comms.EventUtils.Subscribe( new Veltelio.Plugins.Events.EventSubscription("ModeChanged", mode_changed) );
            }

            // Get a handle to the current view 
            ListCollectionView myView =
                CollectionViewSource.GetDefaultView(Fonts.SystemFontFamilies) as ListCollectionView;
            // Replaces the sort of the shared default view of the system font list, so every
            // control bound to that view shows fonts in FontNameSorter order.
            myView.CustomSort = new FontNameSorter();
        }
        #endregion

        #region Driver properties

        /// <summary>
        /// Snapshot of the current choices, rebuilt on every read. In engraving mode the font is
        /// the engraving name string and no bold flag is passed; otherwise the selected FontFamily
        /// and the bold state are used. The null checks cover reads made while the XAML is still
        /// connecting its named buttons.
        /// </summary>
        FontSettings Settings
        {
            get 
            {
                FontSettings ret;
                if (EngraveButton.IsChecked == true) 
                {
                    ret = new FontSettings(FontHeight, TheEngravingFontSelector.SelectedValue as string,
                        ItalicButton != null && ItalicButton.IsChecked == true, m_text_colour, m_mirror_status, Units, HorizontalSpacingFactor, VerticalSpacingFactor);
                } else {
                    ret = new FontSettings(FontHeight, TheFontSelector.SelectedItem as FontFamily,
                        ItalicButton != null && ItalicButton.IsChecked == true, BoldButton != null && BoldButton.IsChecked == true, 
                        m_text_colour, m_mirror_status, Units, HorizontalSpacingFactor, VerticalSpacingFactor);
                }
                return ret;
            }
        }

        #endregion

        #endregion

        #region Private methods

        #region Event handlers

        private void PatternButton_Click(object sender, RoutedEventArgs e)
        {
            CreatePattern();
        }

        private void ToolpathButton_Click(object sender, RoutedEventArgs e)
        {
            // Ownership decides which window the toolpath dialog stays above: a WPF owner when the
            // pane sits directly in a Window, otherwise the host's native window handle through
            // WindowInteropHelper; with neither it has no owner.
            ToolpathWindow f = new ToolpathWindow(m_comms, FontHeight, this);
            f.ShowInTaskbar = false;
            Window wnd = Parent as Window;
            if (wnd != null)
            {
                f.Owner = wnd;
            }
            else
            {
                if (m_comms.ParentWindow != null)
                {
                    WindowInteropHelper wndhelper = new WindowInteropHelper(f);
                    wndhelper.Owner = (IntPtr) m_comms.ParentWindow;
                }
            }
            f.Show();
        }

        /// <summary>
        /// Text edits both redraw the preview and decide whether the create buttons are enabled, as
        /// that depends on the text being non-empty.
        /// </summary>
        private void TextBox_TextChanged(object sender, TextChangedEventArgs e)
        {
            UpdatePreview();
            reassess_apply_button_state();
        }

        /// <summary>
        /// Refreshes the colour swatch, then removes the old geometry from every preview before
        /// building the new one. Returns with the previews left empty when the text box is not yet
        /// created or the builder returns no geometry, such as for empty text.
        /// </summary>
        private void UpdatePreview()
        {
            if (ColourPreviewRect != null) {
                ColourPreviewRect.Fill = new SolidColorBrush(TextColour);
            }

            // Remove the old gemetry then build the new one and add it to the preview canvas
            clear_preview();
            if (TheTextBox == null)
            {
                return;
            }
            double rotation = 0;
            Geometry g = m_font_creation_utils.BuildGeometry(TheTextBox.Text, Settings, out rotation);
            if (g == null)
            {
                return;
            }
            // Shift by the offset returned from the geometry builder
            g.Transform = new TranslateTransform(0, rotation);
            add_to_preview(g);
        }

        /// <summary>
        /// Millimetres unless connected and the host reports "inches", compared case-insensitively.
        /// </summary>
        public FontSettings.FontUnits Units
        {
            get
            { 
                FontSettings.FontUnits ret = FontSettings.FontUnits.MM;
                if (m_comms.ConnectedToPowerMILL && m_comms.get_pmill_info("Units").ToLower() == "inches")
                {
                    ret = FontSettings.FontUnits.Inches;
                }
                return ret;
            }
        }

        /// <summary>
        /// Redraws the text first, since UpdatePreview clears the previews, then overlays the given
        /// group shifted down by the stored offset.
        /// </summary>
        private void display_centre_lines(GeometryGroup gg)
        {
            // Rebuild the preview then add the centre lines to it
            UpdatePreview();
            Geometry g = gg;
            g.Transform = new TranslateTransform(0, m_current_baseline_offset);
            add_to_preview(g);
        }

        private void TheFontSelector_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // OK, this is a bit hokey but I cannot find a better way to register 
            // the fact that something in the combo box has changed, as SelectionChanged just seem to reflect if the item has been clicked from the selection
            // Not in the preview list.
            UpdatePreview();
        }

        private void TheEngravingFontSelector_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            UpdatePreview();
        }

        private void TheFontSelector_Initialized(object sender, EventArgs e)
        {
            ResetFont();
        }

        /// <summary>
        /// Selects Tahoma by exact family source name; when it is not installed the current
        /// selection is left unchanged.
        /// </summary>
        private void ResetFont()
        {
            // Set default value on font selector
            foreach (FontFamily f in Fonts.SystemFontFamilies)
            {
                if (f.Source == "Tahoma")
                {
                    TheFontSelector.SelectedItem = f;
                    break;
                }
            }
        }

        // Force an update when bold or itallic changed
        private void BoldButton_Checked(object sender, RoutedEventArgs e)
        {
            UpdatePreview();
        }

        private void ItalicButton_Checked(object sender, RoutedEventArgs e)
        {
            UpdatePreview();
        }

        private void SpellingButton_Checked(object sender, RoutedEventArgs e)
        {
            // Keeps the text box spell checking in step with the toggle.
            if (SpellingButton.IsChecked == true)
            {   
                TheTextBox.SpellCheck.IsEnabled = true;
            }
            else
            {
                TheTextBox.SpellCheck.IsEnabled = false;
            }
        }

        // This is the return notification from the colour pallete popup
        private void ColourPalleteNotification(Color? col)
        {
            m_text_colour = col;
            UpdatePreview();
        }

        /// <summary>
        /// Each option is an Image whose Tag holds the mirror name; an unknown or missing tag
        /// leaves the mirror state unchanged but the preview is still redrawn.
        /// </summary>
        private void TheMirrorSelector_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Extract the chosen option from the displayed left/right option and set the mirror state based on it 
            ComboBox selector = sender as ComboBox;
            Image img = selector.SelectedItem as Image;
            string ret = img.Tag as string;
            if (ret != null)
            {
                switch (ret)
                {
                    case "None":
                        m_mirror_status = FontSettings.FontMirror.None;
                        break;
                    case "Vertical":
                        m_mirror_status = FontSettings.FontMirror.Vertical;
                        break;
                    case "Horizontal":
                        m_mirror_status = FontSettings.FontMirror.Horizontal;
                        break;
                }
            }
            UpdatePreview();
        }

        private void EngraveButton_Checked(object sender, RoutedEventArgs e)
        {
            // Bold is cleared because engraving settings carry no bold flag.
            BoldButton.IsChecked = false;
            UpdatePreview();
        }

        /// <summary>
        /// Records where the drag started and captures the mouse so moves keep arriving even when
        /// the pointer leaves the preview.
        /// </summary>
        private void ThePreview_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            mouseDragStartPoint = e.GetPosition(this);
            scrollStartOffset.X = ThePreviewScrollViewer.HorizontalOffset;
            scrollStartOffset.Y = ThePreviewScrollViewer.VerticalOffset;
            ThePreview.CaptureMouse();
        }

        private void ThePreview_PreviewMouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            ThePreview.ReleaseMouseCapture();
        }

        private void ThePreview_PreviewMouseMove(object sender, MouseEventArgs e)
        {
            if (ThePreview.IsMouseCaptured)
            {
                Point currentPoint = e.GetPosition(this);
                // Both branches reduce to start minus current on each axis, so dragging 30 pixels
                // right from a scroll offset of 100 scrolls to 70: the content follows the
                // pointer.
                Point newpoint = new Point(currentPoint.X > mouseDragStartPoint.X ? -(currentPoint.X - mouseDragStartPoint.X) : mouseDragStartPoint.X - currentPoint.X,
                    currentPoint.Y > mouseDragStartPoint.Y ? -(currentPoint.Y - mouseDragStartPoint.Y) : mouseDragStartPoint.Y - currentPoint.Y);
                ThePreviewScrollViewer.ScrollToHorizontalOffset(scrollStartOffset.X + newpoint.X);
                ThePreviewScrollViewer.ScrollToVerticalOffset(scrollStartOffset.Y + newpoint.Y);
            }
        }

        private void ThePreview_MouseLeave(object sender, MouseEventArgs e)
        {
            Cursor = System.Windows.Input.Cursors.Arrow;
        }

        private void ThePreview_MouseEnter(object sender, MouseEventArgs e)
        {
            // The scroll cursor is shown only when the content is larger than the visible area on
            // at least one axis.
            bool scrolling = ThePreviewScrollViewer.ExtentWidth > ThePreviewScrollViewer.ViewportWidth ||
                ThePreviewScrollViewer.ExtentHeight > ThePreviewScrollViewer.ViewportHeight;
            Cursor = scrolling ? System.Windows.Input.Cursors.ScrollAll : System.Windows.Input.Cursors.Arrow;
        }

        private void ZoomSlider_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            UpdateZoomedPreview();
        }

        private Color TextColour
        {
            get
            {
                return m_text_colour == null ? Colors.Black : (Color)m_text_colour;
            }
        }

        /// <summary>
        /// Hooks this pane's colour callback into the popup once it is loaded; the popup is also
        /// remembered for the hover handlers.
        /// </summary>
        private void ColourPalletePopup_Loaded(object sender, RoutedEventArgs e)
        {
            m_colour_popup = sender as ColourPalletePopup;
            if (m_colour_popup != null)
            {
                m_colour_popup.Setup(new ColourPalletePopup.ColourChangeNotify(ColourPalleteNotification));
            }
        }

        /// <summary>
        /// While the pointer is over the colour button the popup is held open; leaving sets
        /// StaysOpen false again so the popup can close on a click elsewhere.
        /// </summary>
        private void ColourButton_MouseEnter(object sender, MouseEventArgs e)
        {
            if (m_colour_popup != null)
            {
                m_colour_popup.StaysOpen = true;
            }
        }

        private void ColourButton_MouseLeave(object sender, MouseEventArgs e)
        {
            if (m_colour_popup != null)
            {
                m_colour_popup.StaysOpen = false;
            }
        }

        private void PreviewButton_Click(object sender, RoutedEventArgs e)
        {
            // Give focus to the textbox so that if enter is pressed we dont get an ugly error sound
            TheTextBox.Focus();
            // A new window is created on every click and replaces the stored reference.
            m_preview_window = new PreviewWindow(m_comms.TranslationUtils);
            m_preview_window.ShowInTaskbar = false;
            Window wnd = Parent as Window;
            if (wnd != null)
            {
                m_preview_window.Owner = wnd;
            }
            else
            {
                if (m_comms.ParentWindow != null)
                {
                    WindowInteropHelper wndhelper = new WindowInteropHelper(m_preview_window);
                    wndhelper.Owner = (IntPtr)m_comms.ParentWindow;
                }
            }
            // Redrawn after the window is stored and before it is shown, so ZoomPreviews already
            // includes it and it opens with the current text.
            UpdatePreview();
            m_preview_window.Show();
            // Dropping the reference on close removes the window from ZoomPreviews so later
            // redraws skip it.
            m_preview_window.Closed += new EventHandler(preview_window_closed);
        }

        private void preview_window_closed(object sender, EventArgs e)
        {
            m_preview_window = null;
        }
    
        #endregion

        // Render the geometry to the current preview or remove the geometry from it
        private void clear_preview()
        {
            Grid zz;
            // Clears every preview target, including the separate window when it is open.
            foreach (ZoomPreviewInterface c in ZoomPreviews)
            {
                zz = c.ZoomedContent;
                if (zz != null)
                {
                    zz.Children.Clear();
                }
            }
        }

        /// <summary>
        /// Mirroring flips the scale on one axis about the centre of the geometry bounds. The
        /// geometry is then drawn in each preview as a separate Path, scaled by 96/25.4, about 3.78
        /// pixels per millimetre, so a 5 mm letter is about 18.9 pixels tall at 100% zoom.
        /// </summary>
        private void add_to_preview(Geometry geom)
        {
            // Process the mirror first
            double scaleX = 1, scaleY = 1;
            double originX = 0, originY = 0;
            if (geom != null && m_mirror_status != FontSettings.FontMirror.None)
            {
                System.Windows.Rect i = geom.Bounds;
                if (m_mirror_status == FontSettings.FontMirror.Vertical)
                {
                    scaleY = -1;
                }
                if (m_mirror_status == FontSettings.FontMirror.Horizontal)
                {
                    scaleX = -1;
                }
                originX = i.X + (i.Width / 2);
                originY = i.Y + (i.Height / 2);
            }
            // Add the 96dpi scaler required
            if (geom != null)
            {
                Grid zz;
                Slider zc;
                foreach (ZoomPreviewInterface c in ZoomPreviews)
                {
                    zz = c.ZoomedContent;
                    zc = c.ZoomControl;
                    // A preview that has no content grid or zoom slider is skipped.
                    if (zz != null && zc != null)
                    {
                        Path p = new Path();
                        p.Data = geom;
                        ScaleTransform scale = new ScaleTransform(scaleX * 96/25.4, scaleY * 96/25.4, originX, originY);
                        p.LayoutTransform = scale;
                        p.Stroke = new SolidColorBrush(TextColour);
                        p.Fill = Brushes.Transparent;
                        // Keep the stroke one pixel wide at the current zoom level
                        p.StrokeThickness = 1/(96/25.4*zc.Value/100);
                        p.StrokeEndLineCap = PenLineCap.Flat;
                        p.StrokeStartLineCap = PenLineCap.Flat;
                        p.StrokeDashCap = PenLineCap.Flat;
                        p.StrokeMiterLimit = 1.0;
                        zz.Children.Add(p);
                    }
                }
            }
        }

        /// <summary>
        /// Rebuilt on each read: this pane first, then the preview window when one is open.
        /// </summary>
        private List<ZoomPreviewInterface> ZoomPreviews
        {
            get
            {
                List<ZoomPreviewInterface> list = new List<ZoomPreviewInterface>(2);
                list.Add(this);
                if (m_preview_window != null)
                {
                    list.Add(m_preview_window);
                }
                return list;
            }
        }
        
        /// <summary>
        /// Hooks the zoom popup up so a choice made in it sets the slider, which in turn redraws
        /// the zoom.
        /// </summary>
        private void ZoomSelectorPopup_Loaded(object sender, RoutedEventArgs e)
        {
            m_zoom_popup = sender as ZoomPopup;
            if (m_zoom_popup != null)
            {
                m_zoom_popup.Setup(new ZoomPopup.ZoomChangeNotify(ZoomNotification));
            }
        }

        private void ZoomNotification(int zoom)
        {
            ZoomSlider.Value = zoom;
        }

        private void ZoomOutButton_Click(object sender, RoutedEventArgs e)
        {
            // Zoom buttons step the slider by 25 percentage points; the slider keeps the value
            // inside its own limits.
            ZoomSlider.Value -= 25;
        }

        private void ZoomInButton_Click(object sender, RoutedEventArgs e)
        {
            ZoomSlider.Value += 25;
        }

        #region ZoomPreviewInterface members

        public Grid ZoomedContent
        {
            get
            {
                return this.ThePreview;
            }
        }

        public Slider ZoomControl
        {
            get
            {
                return this.ZoomSlider;
            }
        }

        /// <summary>
        /// Slider values are percentages, so 150 scales the grid by 1.5. Stroke widths are
        /// recomputed so lines stay one pixel wide at the new zoom.
        /// </summary>
        public void UpdateZoomedPreview()
        {
            if (ZoomedContent.Children == null || ZoomControl == null)
            {
                return;
            }
            // Scale the content by the zoom (a layout transform, so the scroll extent grows too)
            ZoomedContent.LayoutTransform = new ScaleTransform(ZoomControl.Value/100, ZoomControl.Value/100);
            foreach (FrameworkElement s in ZoomedContent.Children) 
            {
                // Keep the stroke the same no matter the zoom level
                Path p = s as Path;
                if (p != null)
                {
                    p.StrokeThickness = 1/(96/25.4*ZoomControl.Value/100);
                }
            }
        }

        #endregion

        #endregion

        #region Events

        private enum MirrorStatus
        {
            None,
            Vertical,
            Horizontal
        }

        /// <summary>
        /// Fills the engraving list and prefers Tahoma, falling back to the first name; an empty
        /// list leaves nothing selected.
        /// </summary>
        private void TheEngravingFontSelector_Loaded(object sender, RoutedEventArgs e)
        {
            TheEngravingFontSelector.ItemsSource = m_engraving_font_utils.EngravingFontNames;
            if (m_engraving_font_utils.EngravingFontNames.Count > 0)
            {
                string def = "Tahoma";
                if (m_engraving_font_utils.EngravingFontNames.Contains(def))
                {
                    TheEngravingFontSelector.SelectedItem = def;
                }
                else
                {
                    TheEngravingFontSelector.SelectedItem = m_engraving_font_utils.EngravingFontNames[0];
                }
            }
        }
        
        private void TheSizeSelector_Loaded(object sender, RoutedEventArgs e)
        {
            reinitialise_size_selector_items();
        }

        /// <summary>
        /// Size edits redraw the preview except while reinitialise_size_selector_items is
        /// rebuilding the list.
        /// </summary>
        private void TheSizeSelector_TextChanged(object sender, TextChangedEventArgs e)
        {
            if (!reinit_size_selector)
            {
                UpdatePreview();
            }
        }
        #endregion

        /// <summary>
        /// Rebuilds the size choices for the host's units: an empty units string or "mm" gives 2.0
        /// to 10.0 in 0.5 steps with 5.0 selected, otherwise 0.10 to 0.40 in 0.05 steps with 0.20
        /// selected. The slightly raised loop limits keep the last step despite floating-point
        /// drift in the repeated additions.
        /// </summary>
        private void reinitialise_size_selector_items()
        {
            reinit_size_selector = true;
            TheSizeSelector.Items.Clear();
            string units = "";
            if (m_comms.ConnectedToPowerMILL) 
            {
                units = m_comms.get_pmill_info("Units");
            }
            if (units == "" || units == "mm")
            {
                for (double d = 2; d < 10.01; d += 0.5)
                {
                    TheSizeSelector.Items.Add(d.ToString("0.0"));
                }
                TheSizeSelector.Text = (5.0).ToString("0.0");
            }
            else // Inches
            {
                for (double d = 0.10; d < 0.401; d += 0.05)
                {
                    TheSizeSelector.Items.Add(d.ToString("0.00"));
                }
                TheSizeSelector.Text = (0.2).ToString("0.00");
            }
            reinit_size_selector = false;
        }

        /// <summary>
        /// Reads the size before rebuilding the list, since the rebuild resets the text to the
        /// default. The value is then converted for the new units, for example 5.0 mm becomes
        /// "0.197" inches and 0.20 inches becomes "5.08" mm. Text that cannot be parsed is treated
        /// as 4.0, and the arguments are expected to carry a "Units" entry.
        /// </summary>
        private void units_changed(string event_name, Dictionary<string, string> event_arguments)
        {
            string tmp = TheSizeSelector.Text;
            double val = 4.0;
            double tmpval;
            if (tmp != null && Double.TryParse(tmp, out tmpval))
            {
                val = tmpval;
            }
            reinitialise_size_selector_items();
            if (event_arguments["Units"] == "inches")
            {
                val = val / 25.4;
                TheSizeSelector.Text = val.ToString("0.000");
            }
            else
            {
                val = val * 25.4;
                TheSizeSelector.Text = val.ToString("0.00");
            }
        }

        private void mode_changed(string event_name, Dictionary<string, string> event_arguments)
        {
            reassess_apply_button_state();
        }

        /// <summary>
        /// Both create buttons are enabled only when there is text and the host reports an empty
        /// editing mode; without a connection the mode stays empty, so text alone decides.
        /// </summary>
        private void reassess_apply_button_state()
        {
            bool new_state = TheTextBox.Text.Length > 0;
            if (new_state)
            {
                string mode = "";
                if (m_comms.ConnectedToPowerMILL)
                {
                    mode = m_comms.get_pmill_info("EditingMode");
                }
                new_state = mode.Length == 0;
            }
            CreatePatternButton.IsEnabled = new_state;
            CreateToolpathButton.IsEnabled = new_state;
        }

        private void CreatePatternButton_Loaded(object sender, RoutedEventArgs e)
        {
            reassess_apply_button_state();
        }

        private void CreateToolpathButton_Loaded(object sender, RoutedEventArgs e)
        {
            reassess_apply_button_state();
        }

        private void HorizSpacing_ValueChanged(object sender, RoutedEventArgs e)
        {
            UpdatePreview();
        }

        private void VertSpacing_ValueChanged(object sender, RoutedEventArgs e)
        {
            UpdatePreview();
        }

        #region OutlineFontsInterface Members

        /// <summary>
        /// Setting this switches between the engraving and system font lists used by Settings and
        /// FontName, and redraws.
        /// </summary>
        public bool UseEngravingFonts
        {
            get
            {
                return EngraveButton.IsChecked == true;
            }
            set
            {
                EngraveButton.IsChecked = value;
                UpdatePreview();
            }
        }

        /// <summary>
        /// Returns the engraving name in engraving mode, otherwise the system family source name.
        /// The setter matches case-insensitively against the list for the current mode only, so
        /// UseEngravingFonts should be set first; null, empty or unmatched names leave the
        /// selection unchanged.
        /// </summary>
        public string FontName
        {
            get
            {
                FontFamily ff = TheFontSelector.SelectedItem as FontFamily;
                if (UseEngravingFonts)
                {
                    return TheEngravingFontSelector.SelectedValue as string;
                }
                return ff.Source; 
            }
            set
            {
                if (value == null || value.Length == 0)
                {
                    return;
                }
                if (UseEngravingFonts)
                {
                    List<string> names = m_engraving_font_utils.EngravingFontNames;
                    foreach (string s in names)
                    {
                        if (s.ToLower() == value.ToLower())
                        {
                            TheEngravingFontSelector.SelectedItem = s;
                            break;
                        }
                    }
                }
                else
                {
                    foreach (FontFamily f in Fonts.SystemFontFamilies)
                    {
                        if (f.Source.ToLower() == value.ToLower())
                        {
                            TheFontSelector.SelectedItem = f;
                            break;
                        }
                    }
                }
                UpdatePreview();
            }
        }

        /// <summary>
        /// Returns 0 before the size box exists. The text is parsed in the current culture first,
        /// then with an invariant decimal point, and falls back to 4.0. Any units other than "mm"
        /// are taken as inches and converted, so 0.20 inches is returned as 5.08: the result is
        /// always in millimetres.
        /// </summary>
        public double FontHeight
        {
            get
            {
                // selector not yet initialised
                if (TheSizeSelector == null)
                {
                    return 0;
                }
                string tmp = TheSizeSelector.Text;
                double val = 4.0;
                double tmpval;
                if (tmp != null)
                {
                    if (Double.TryParse(tmp, NumberStyles.Float, CultureInfo.CurrentCulture, out tmpval))
                    {
                        val = tmpval;
                    }
                    else if (Double.TryParse(tmp, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, out tmpval))
                    {
                        val = tmpval;
                    }
                }

                string units = "mm";
                if (m_comms.ConnectedToPowerMILL)
                {
                    units = m_comms.get_pmill_info("Units");
                }
                if (units != "mm")
                {
                    val *= 25.4;
                }
                return val;
            }
            set
            {
                // Writes the value as given, with no unit conversion, keeping up to three
                // decimals: 5 shows as "5.0" and 5.125 as "5.125".
                TheSizeSelector.Text = value.ToString("0.0##");
                UpdatePreview();
            }
        }

        public bool Bold
        {
            get
            {
                return BoldButton.IsChecked == true;
            }
            set
            {
                BoldButton.IsChecked = value;
                UpdatePreview();
            }
        }

        public bool Italic
        {
            get
            {
                return ItalicButton.IsChecked == true;
            }
            set
            {
                ItalicButton.IsChecked = value;
                UpdatePreview();
            }
        }

        public Color? FontColour
        {
            get
            {
                return m_text_colour;
            }
            set
            {
                m_text_colour = value;
                UpdatePreview();
            }
        }

        public FontSettings.FontMirror Mirror
        {
            get
            {
                return m_mirror_status;
            }
            set
            {
                m_mirror_status = value;
                UpdatePreview();
            }
        }

        /// <summary>
        /// Text that does not parse in the current culture yields 1. The setter clamps to the range
        /// 0 to 5, so 7.3 is shown as "5.0" and -1 as "0.0".
        /// </summary>
        public double VerticalSpacingFactor
        {
            get
            {
                string tmp = VertSpacing.Text;
                double ret = 1;
                if (!Double.TryParse(tmp, out ret))
                {
                    ret = 1;
                }
                return ret;
            }
            set
            {
                double var = value;
                if (var < 0)
                {
                    var = 0;
                }
                if (var > 5)
                {
                    var = 5;
                }
                VertSpacing.Text = var.ToString("0.0#");
                UpdatePreview();
            }
        }

        /// <summary>
        /// Same parsing and 0 to 5 clamp as the vertical factor, applied to the horizontal spacing
        /// box.
        /// </summary>
        public double HorizontalSpacingFactor
        {
            get
            {
                string tmp = HorizSpacing.Text;
                double ret = 1;
                if (!Double.TryParse(tmp, out ret))
                {
                    ret = 1;
                }
                return ret;
            }
            set
            {
                double var = value;
                if (var < 0)
                {
                    var = 0;
                }
                if (var > 5)
                {
                    var = 5;
                }
                HorizSpacing.Text = var.ToString("0.0#");
                UpdatePreview();
            }
        }

        public string Text
        {
            get
            {
                return TheTextBox.Text;
            }
            set
            {
                TheTextBox.Text = value;
                UpdatePreview();
            }
        }

        /// <summary>
        /// Exports the text as a pattern only when connected to the host; no tool, depth or
        /// tolerance is passed.
        /// </summary>
        public void CreatePattern()
        {
            if (m_comms.ConnectedToPowerMILL && TheTextBox != null)
            {
                m_font_export_utils.Export(TheTextBox.Text, Settings, false, "", 0, 0);
            }
        }

        /// <summary>
        /// Exports the text as a toolpath with the given tool, depth and tolerance, using the same
        /// settings snapshot as the preview.
        /// </summary>
        public void CreateToolpath(string tool_name, double depth, double tolerance)
        {
            m_font_export_utils.Export(TheTextBox.Text, Settings, true, tool_name, depth, tolerance);
        }

        /// <summary>
        /// Engraving mode is turned off first so the default font and bold state apply to the
        /// system font list. Colour and mirror are reset through their fields, so the single
        /// UpdatePreview at the end redraws everything with the defaults.
        /// </summary>
        public void Reset()
        {
            EngraveButton.IsChecked = false;
            ResetFont();
            reinitialise_size_selector_items();
            BoldButton.IsChecked = false;
            ItalicButton.IsChecked = false;
            m_text_colour = null;
            m_mirror_status = FontSettings.FontMirror.None;
            VertSpacing.Text = (1.0).ToString("0.0#");
            HorizSpacing.Text = (1.0).ToString("0.0#");
            TheTextBox.Text = "";
            UpdatePreview();
        }

        public TranslationManager Translator
        {
            get
            {
                return m_comms.TranslationUtils;
            }
        }
        #endregion
    }
}
