// Stand-in for the maker's plug-in framework: docks a WPF pane in the host window that the host
// gives to InitialisePane (a child HwndSource). WPF does not run under Mono, so this part is only
// reached on Windows.
using System;
using System.Windows.Controls;
using System.Windows.Interop;

namespace Veltelio.Plugins.Framework
{
    internal sealed class PaneHost : IDisposable
    {
        private const int WS_CHILD = 0x40000000;
        private const int WS_VISIBLE = 0x10000000;
        private const int WS_CLIPCHILDREN = 0x02000000;

        private HwndSource m_source;
        private readonly UserControl m_control;

        public PaneHost(UserControl control, int parent_window, int width, int height)
        {
            m_control = control;
            HwndSourceParameters parameters = new HwndSourceParameters("PluginPane", width, height);
            parameters.ParentWindow = new IntPtr(parent_window);
            parameters.WindowStyle = WS_CHILD | WS_VISIBLE | WS_CLIPCHILDREN;
            m_source = new HwndSource(parameters);
            m_source.RootVisual = control;
            Resize(width, height);
        }

        public void Resize(int width, int height)
        {
            m_control.Width = width;
            m_control.Height = height;
        }

        public void Dispose()
        {
            if (m_source != null)
            {
                m_source.RootVisual = null;
                m_source.Dispose();
                m_source = null;
            }
        }
    }
}
