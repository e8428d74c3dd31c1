/*
 * Holds the per-user settings; FAboutFormLocn is a Point that reads 0, 0 until a saved value
 * replaces it.
 */
using System.Configuration;
using System.Drawing;

namespace BellaVia.My_Project
{
    /// <summary>
    /// The program's user settings (My.Settings).
    /// </summary>
    internal sealed class Settings : ApplicationSettingsBase
    {
        /// <summary>
        /// Synchronized wraps the single shared instance so that access from several threads is
        /// locked.
        /// </summary>
        public static Settings Default { get; } = (Settings)Synchronized(new Settings());

        [UserScopedSetting]
        [DefaultSettingValue("0, 0")]
        public Point FAboutFormLocn
        {
            get { return (Point)this["FAboutFormLocn"]; }
            set { this["FAboutFormLocn"] = value; }
        }
    }
}
