/*
 * Exposes the single synchronized MySettings instance through a static Settings property, so
 * callers share the same user-scoped values.
 */
using Paises.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.CodeDom.Compiler;
using System.ComponentModel.Design;
using System.Diagnostics;
namespace AppHost
{
    [StandardModule, DebuggerNonUserCode, HideModuleName]
    internal sealed class SettingsModule
    {
        [HelpKeyword("My.Settings")]
        internal static MySettings Settings
        {
            get
            {
                // Returns the instance created once by MySettings, never a new copy.
                return MySettings.Default;
            }
        }
    }
}
