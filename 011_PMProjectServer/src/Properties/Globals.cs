namespace PMProjectServer.Properties
{
    class Globals
    {
        public const string CopyrightYear = "2026";
        public const string ProductYear = "2027";
        public const string HelpYear = "2026";
        public const string Version = "27.0.0.0";
        public const string CompanyName = "Autodesk";
        public const string Copyright = "Copyright © Autodesk 2026";
        public const string ProductName = "PowerMill Project Server";
        public const string FullProductName = "Autodesk PowerMill Project Server";
    }
}
