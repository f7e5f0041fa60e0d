using System.CodeDom.Compiler;
using System.Configuration;
using System.Runtime.CompilerServices;

// My.Settings of LogUtilities: the part keeps no settings of its own, so the class holds only
// its Default instance.
namespace LogUtilities.My {
    [CompilerGenerated()]
    [GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0")]
    internal sealed partial class MySettings : ApplicationSettingsBase {
        private static MySettings defaultInstance = (MySettings)Synchronized(new MySettings());

        public static MySettings Default {
            get {
                return defaultInstance;
            }
        }
    }
}
