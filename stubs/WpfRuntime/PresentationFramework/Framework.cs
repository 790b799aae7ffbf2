// Run-time stand-in for WPF's PresentationFramework under Mono, which has no WPF: the members the
// additive and electrode plug-ins' code calls, so that their classes load and their window logic
// runs without a screen. A window does not load its XAML and draws nothing; Show and Close only
// change IsVisible and raise Closing. MessageBox writes the message to the console, and an
// OpenFileDialog is cancelled, as in a run without a user.
using System.ComponentModel;

[assembly: System.Windows.ThemeInfo(System.Windows.ResourceDictionaryLocation.None, System.Windows.ResourceDictionaryLocation.SourceAssembly)]

namespace System.Windows
{
    public enum ResourceDictionaryLocation
    {
        None = 0,
        SourceAssembly = 1,
        ExternalAssembly = 2
    }

    [AttributeUsage(AttributeTargets.Assembly)]
    public sealed class ThemeInfoAttribute : Attribute
    {
        public ThemeInfoAttribute(ResourceDictionaryLocation themeDictionaryLocation, ResourceDictionaryLocation genericDictionaryLocation)
        {
        }
    }

    public class FrameworkElement : UIElement
    {
        public object DataContext { get; set; }
    }

    public class Window : Controls.ContentControl
    {
        public string Title { get; set; }

        public event CancelEventHandler Closing;

        public void Show()
        {
            IsVisible = true;
        }

        public bool Activate()
        {
            return IsVisible;
        }

        public void Close()
        {
            Closing?.Invoke(this, new CancelEventArgs());
            IsVisible = false;
        }
    }

    public class Application
    {
        /// <summary>XAML is not loaded: the window keeps what its code sets.</summary>
        public static void LoadComponent(object component, Uri resourceLocator)
        {
        }
    }

    public enum MessageBoxResult
    {
        None = 0,
        OK = 1
    }

    public static class MessageBox
    {
        public static MessageBoxResult Show(string messageBoxText)
        {
            Console.WriteLine("MessageBox: " + messageBoxText);
            return MessageBoxResult.OK;
        }
    }
}

namespace System.Windows.Controls
{
    public class ContentControl : FrameworkElement
    {
        public object Content { get; set; }
    }

    public class TextBlock : FrameworkElement
    {
        public string Text { get; set; }
    }

    public class Button : ContentControl
    {
    }

    public class StackPanel : FrameworkElement
    {
    }
}

namespace System.Windows.Interop
{
    public sealed class WindowInteropHelper
    {
        public WindowInteropHelper(Window window)
        {
        }

        public IntPtr Owner { get; set; }
    }
}

namespace Microsoft.Win32
{
    public abstract class CommonDialog
    {
        /// <summary>No user picks a file here: the dialog is cancelled.</summary>
        public bool? ShowDialog()
        {
            return false;
        }
    }

    public abstract class FileDialog : CommonDialog
    {
        public string DefaultExt { get; set; }

        public string FileName { get; set; } = "";

        public string Filter { get; set; }

        public string InitialDirectory { get; set; }
    }

    public sealed class OpenFileDialog : FileDialog
    {
    }
}
