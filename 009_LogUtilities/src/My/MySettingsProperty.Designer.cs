using System.CodeDom.Compiler;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;


namespace LogUtilities.My {
    [StandardModule(), HideModuleName(), DebuggerNonUserCode()]
    sealed class MySettingsProperty {
        [global::System.ComponentModel.Design.HelpKeyword("My.Settings")]
        internal static MySettings Settings {
            get {
                return global::LogUtilities.My.MySettings.Default;
            }
        }
    }
}
