namespace VikingUpdate.My
{
    [global::Microsoft.VisualBasic.CompilerServices.StandardModuleAttribute()]
    [global::Microsoft.VisualBasic.HideModuleNameAttribute()]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class MySettingsProperty
    {

        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
        internal static global::VikingUpdate.My.MySettings Settings
        {
            get
            {
                return global::VikingUpdate.My.MySettings.Default;
            }
        }
    }
}
