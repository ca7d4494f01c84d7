using System.Windows.Forms;

namespace prjPRISATROPushMessage
{
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0")]
    public sealed partial class PushMessageConfig : global::System.Configuration.ApplicationSettingsBase
    {

        private static PushMessageConfig defaultInstance = ((PushMessageConfig)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new PushMessageConfig())));

        public static PushMessageConfig Default
        {
            get
            {
                return defaultInstance;
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("http://messages.example/PushMesaage.aspx")]
        public string PushMessageURI
        {
            get
            {
                return ((string)(this["PushMessageURI"]));
            }
        }
    }
}
