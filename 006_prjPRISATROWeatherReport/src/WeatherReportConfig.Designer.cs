namespace prjPRISATROWeatherReport
{
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0")]
    public sealed partial class WeatherReportConfig : global::System.Configuration.ApplicationSettingsBase
    {

        private static WeatherReportConfig defaultInstance = ((WeatherReportConfig)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new WeatherReportConfig())));

        public static WeatherReportConfig Default
        {
            get
            {
                return defaultInstance;
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("http://weather.example/WeatherReport.aspx")]
        public string WeatherReportURI
        {
            get
            {
                return ((string)(this["WeatherReportURI"]));
            }
        }
    }
}
