namespace OutlineFonts
{
    [System.ComponentModel.RunInstaller( true )]
    public class OutLineFontsInstaller : System.Configuration.Install.Installer
    {
        private static string plugin_guid = "{DB03D7F5-ACEC-4E4D-824B-094C7645975D}";

        public OutLineFontsInstaller() {
            InitializeComponent();
        }

        #region Component Designer generated code
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Called when the Windows Installer runs the installer when installing
        /// the assembly.  Execution of this method performs the following:
        /// 
        /// 1. Installer.Install() runs the base installation.
        /// 
        /// 2. The location of the assembly is determined and then used to call
        /// Veltelio.Plugins.Installation.InstallationUtils.Install() which installs
        /// the plugin-in to the local plugin manager.
        /// </summary>
        public override void Install( System.Collections.IDictionary stateSaver ) {
            base.Install(stateSaver);

            string location = System.Reflection.Assembly.GetExecutingAssembly().Location;
            Veltelio.Plugins.Installation.InstallationUtils.Install( plugin_guid, location );
        }

        public override void Uninstall( System.Collections.IDictionary savedState ) {
            base.Uninstall( savedState );

            // Uninstall the plugin as well.
            string location = System.Reflection.Assembly.GetExecutingAssembly().Location;
            Veltelio.Plugins.Installation.InstallationUtils.Uninstall( plugin_guid, location );
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing ) {
            if( disposing && (components != null) ) {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
        }

        #endregion
        #endregion
    }
}
