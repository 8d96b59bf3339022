namespace CSharpShell.Properties
{
    // Generated from CSharpSettings.settings, which holds no settings.
    internal sealed partial class Settings : System.Configuration.ApplicationSettingsBase
    {
        static readonly Settings defaultInstance = (Settings)Synchronized(new Settings());

        public static Settings Default
        {
            get { return defaultInstance; }
        }
    }
}
