// The project's user settings (My.Settings).
using System.Configuration;

namespace GarleFen.My
{
    internal sealed class MySettings : ApplicationSettingsBase
    {
        /// <summary>Whether Web Update works on the Visio (.vss) files rather than the .dwg files.</summary>
        [UserScopedSetting]
        [DefaultSettingValue("False")]
        public bool UpdateVisioSymbols
        {
            get { return (bool)this["UpdateVisioSymbols"]; }
            set { this["UpdateVisioSymbols"] = value; }
        }
    }

    internal static class MySettingsProperty
    {
        internal static MySettings Settings { get; } = (MySettings)SettingsBase.Synchronized(new MySettings());
    }
}
