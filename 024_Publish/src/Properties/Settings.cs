using System.Configuration;

namespace Publish.Properties
{
    /// <summary>
    /// The addresses of the 3D viewer: its web site (links to publications) and the servers the
    /// action talks to. They point at this machine unless the configuration says otherwise.
    /// </summary>
    internal sealed class Settings : ApplicationSettingsBase
    {
        public static Settings Default { get; } = (Settings)Synchronized(new Settings());

        [ApplicationScopedSetting, DefaultSettingValue("http://localhost:8024/")]
        public string m3dp_prod => (string)this["m3dp_prod"];

        [ApplicationScopedSetting, DefaultSettingValue("http://localhost:8024/api/")]
        public string m3dp_api => (string)this["m3dp_api"];

        [ApplicationScopedSetting, DefaultSettingValue("http://localhost:8024/converter/")]
        public string cadconverter_api => (string)this["cadconverter_api"];
    }
}
