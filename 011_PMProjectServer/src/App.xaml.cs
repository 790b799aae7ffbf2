using PMProjectServer.Localisation;
using PMProjectServer.Properties;
using PMProjectServer.ViewModels;
using System.Globalization;
using System.Windows;

namespace PMProjectServer
{
    /// <summary>
    /// Starts the program: brings the settings of an earlier version forward, sets the language,
    /// and queues the project of the command line (/proj=&lt;folder&gt; /macro=&lt;macro&gt;).
    /// </summary>
    public partial class App : Application
    {
        private void Application_Startup(object sender, StartupEventArgs e)
        {
            if (!Settings.Default.SettingsUpgraded)
            {
                Settings.Default.Upgrade();
                Settings.Default.SettingsUpgraded = true;
                Settings.Default.Save();
            }
            TranslationManager.Instance().CurrentLanguage = CultureInfo.CurrentUICulture;
            ((ViewModelLocator)Resources["Locator"]).Main.Start(e.Args);
        }

        private void Application_Exit(object sender, ExitEventArgs e)
        {
            ViewModelLocator.Cleanup();
        }
    }
}
