using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel.Design;
using System.Diagnostics;

[DebuggerNonUserCode]
[StandardModule]
[HideModuleName]
internal sealed class SettingsModule
{
    [HelpKeyword("My.Settings")]
    internal static VikingUpdate.My.MySettings AppSettings
    {
        get
        {
            return VikingUpdate.My.MySettings.Default;
        }
    }
}
