/*
 * Hosts a zoomable preview that can be scrolled by dragging. A left-button drag on ThePreviewPane
 * captures the mouse and moves the scroll viewer opposite to the pointer, measured from the
 * offsets recorded at the press. Zoom lives in ZoomSlider, which is set by the plus and minus
 * buttons or by the ZoomPopup callback. Every slider change calls UpdateZoomedPreview, which
 * scales the pane and thins path strokes to match. The translation manager given at construction
 * is exposed through Translator.
 */
using System.IO;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Shapes;
using Veltelio.Plugins.Localisation;

namespace OutlineFonts
{
    /// <summary>
    /// Interaction logic for PreviewWindow.xaml
    /// </summary>
    public partial class PreviewWindow : Window, ZoomPreviewInterface, ITranslationSupporter
    {
        public PreviewWindow(Veltelio.Plugins.Localisation.TranslationManager tm)
        {
            // Stored before InitializeComponent, so Translator already returns it while the XAML
            // content is being loaded.
            m_tm = tm;

            InitializeComponent();
        }

        private Veltelio.Plugins.Localisation.TranslationManager m_tm;

        #region mouse scroll functions

        /// <summary>
        /// These hold the pointer position and scroll offsets at the button press; each move is
        /// measured from them, not from the previous move.
        /// </summary>
        private Point mouseDragStartPoint;
        private Point scrollStartOffset;

        private void ThePreviewPane_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            mouseDragStartPoint = e.GetPosition(this);

            scrollStartOffset.X = ThePreviewPaneScrollViewer.HorizontalOffset;
            scrollStartOffset.Y = ThePreviewPaneScrollViewer.VerticalOffset;

            // Capture keeps move and button-up events coming to the pane even after the pointer
            // leaves it, and IsMouseCaptured then marks that a drag is in progress.
            ThePreviewPane.CaptureMouse();
        }

        private void ThePreviewPane_PreviewMouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            ThePreviewPane.ReleaseMouseCapture();
        }

        private void ThePreviewPane_PreviewMouseMove(object sender, MouseEventArgs e)
        {
            if (ThePreviewPane.IsMouseCaptured)
            {
                Point point = e.GetPosition(this);
                // Both branches give start minus current, so dragging right from X=100 to X=130
                // yields -30, and the horizontal offset drops by 30, moving the content along with
                // the pointer.
                Point delta = new Point(point.X > mouseDragStartPoint.X ? -(point.X - mouseDragStartPoint.X) : mouseDragStartPoint.X - point.X,
                    point.Y > mouseDragStartPoint.Y ? -(point.Y - mouseDragStartPoint.Y) : mouseDragStartPoint.Y - point.Y);

                ThePreviewPaneScrollViewer.ScrollToHorizontalOffset(scrollStartOffset.X + delta.X);
                ThePreviewPaneScrollViewer.ScrollToVerticalOffset(scrollStartOffset.Y + delta.Y);
            }
        }

        private void ThePreviewPane_MouseLeave(object sender, MouseEventArgs e)
        {
            this.Cursor = Cursors.Arrow;
        }

        private void ThePreviewPane_MouseEnter(object sender, MouseEventArgs e)
        {
            // The scroll cursor shows only when the content is larger than the visible area in at
            // least one direction, that is, when dragging can actually move it.
            this.Cursor = ThePreviewPaneScrollViewer.ExtentWidth > ThePreviewPaneScrollViewer.ViewportWidth ||
                ThePreviewPaneScrollViewer.ExtentHeight > ThePreviewPaneScrollViewer.ViewportHeight ? Cursors.ScrollAll : Cursors.Arrow;
        }

        #endregion

        #region zooming

        ZoomPopup m_zoom_popup = null;

        private void ZoomSelectorPopup_Loaded(object sender, RoutedEventArgs e)
        {
            m_zoom_popup = sender as ZoomPopup;

            if (m_zoom_popup != null)
            {
                // The popup reports a picked zoom through this callback, which only sets the
                // slider, so the usual ValueChanged path does the rest.
                m_zoom_popup.Setup(new ZoomPopup.ZoomChangeNotify(ZoomNotification));
            }
        }

        private void ZoomNotification(int zoom)
        {
            ZoomSlider.Value = zoom;
        }

        private void ZoomOutButton_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            // Zoom moves in steps of 25; the slider keeps its value inside its own minimum and
            // maximum.
            ZoomSlider.Value -= 25d;
        }

        private void ZoomInButton_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            ZoomSlider.Value += 25d;
        }

        private void ZoomSlider_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            UpdateZoomedPreview();
        }

        #endregion

        #region ZoomPreviewInterface Members

        //Automatically required definitions
        public System.Windows.Controls.Grid ZoomedContent
        {
            get
            {
                return this.ThePreviewPane;
            }

        }

        public System.Windows.Controls.Slider ZoomControl
        {
            get
            {
                return this.ZoomSlider;
            }
        }

        public void UpdateZoomedPreview()
        {
            if (ZoomedContent.Children == null || ZoomControl == null)
            {
                return;
            }

            // The pane is scaled by the zoom as a layout transform, so the scroll extent grows with it.
            ZoomedContent.LayoutTransform = new System.Windows.Media.ScaleTransform(ZoomControl.Value / 100, ZoomControl.Value / 100);

            // Only Path children get their stroke adjusted; other elements are simply scaled along
            // with the pane.
            foreach (FrameworkElement element in ZoomedContent.Children)
            {
                System.Windows.Shapes.Path path = element as System.Windows.Shapes.Path;

                if (path != null)
                {
                    // Dividing by the scale keeps the drawn width the same on screen: at zoom 100
                    // the thickness is about 0.265, at 200 about 0.132, and thickness times scale
                    // stays constant.
                    path.StrokeThickness = 1.0 / (3.7795275590551185 * ZoomControl.Value / 100);
                }
            }
        }

        #endregion

        #region ITranslationSupporter Members

        public TranslationManager Translator
        {
            get { return m_tm; }
        }

        #endregion
    }
}
