using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Configuration;
using System.Diagnostics;
using System.Runtime.CompilerServices;

namespace VikingUpdate.My
{
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    [CompilerGenerated]
    [GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0")]
    internal sealed class MySettings : ApplicationSettingsBase
    {
        private static MySettings defaultInstance;

        public static MySettings Default
        {
            [DebuggerNonUserCode]
            get
            {
                return defaultInstance;
            }
        }
    }
}
