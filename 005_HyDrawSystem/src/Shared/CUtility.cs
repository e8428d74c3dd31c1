/*
 * The program's settings, shared by every part: which library the data classes open (Access files
 * or SQL Server catalogs), the library folders, the SQL Server connection (user name and password
 * arrive already encrypted by the Options dialog and are stored as given), the proxy for the web
 * update, and the user interface language.
 * Each instance reads the settings file once, when it is created; every property set writes its
 * value into the file at once, so a CUtility created later reads it back. The file is
 * Settings.xml in LocalSettingsPath (LocalApplicationData\VEST\HyDraw Library Manager <year>).
 * The library folders default to folders under HYDRAW_LIBRARY, or under "HyDraw Library" in the
 * user's home folder when that variable is not set.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;

namespace HyDrawLibraryManager_Utility
{
    public class CUtility
    {
        private const string SettingsFileName = "Settings.xml";
        private readonly Dictionary<string, string> mvarSettings;

        public CUtility()
        {
            mvarSettings = ReadSettingsFile(SettingsFile);
        }

        #region Product

        public string ReleaseYear
        {
            get { return "2026"; }
        }

        public string CopyRightInfo
        {
            get { return "Copyright © " + ReleaseYear; }
        }

        public string ProductVersion
        {
            get { return ProductAssemblyVersion.ToString(2); }
        }

        public string ProductBuildVersion
        {
            get { return ProductAssemblyVersion.ToString(); }
        }

        private static Version ProductAssemblyVersion
        {
            get { return (Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly()).GetName().Version; }
        }

        public string AccessProvider
        {
            get { return "Microsoft.ACE.OLEDB.16.0"; }
        }

        public string SQLProvider
        {
            get { return "MSOLEDBSQL"; }
        }

        #endregion

        #region Settings folders

        /// <summary>
        /// The user's own settings folder; the import screens keep their column mappings here.
        /// </summary>
        public string LocalSettingsPath
        {
            get
            {
                string sPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
                    "VEST", "HyDraw Library Manager " + ReleaseYear);
                Directory.CreateDirectory(sPath);
                return sPath;
            }
        }

        /// <summary>
        /// The settings that ship with the program (Migration\ComponentTypeGroup.xml): the Settings
        /// folder beside the program.
        /// </summary>
        public string GlobalSettingsPath
        {
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings"); }
        }

        private string SettingsFile
        {
            get { return Path.Combine(LocalSettingsPath, SettingsFileName); }
        }

        #endregion

        #region Library

        public bool UseSQLLibrary
        {
            get { return GetValue("UseSQLLibrary", "False") == "True"; }
            set { SetValue("UseSQLLibrary", value ? "True" : "False"); }
        }

        /// <summary>
        /// The folder of HyDrawData.mdb and ComponentData.mdb.
        /// </summary>
        public string DataPath
        {
            get { return GetValue("DataPath", Path.Combine(DefaultLibraryRoot, "Data")); }
            set { SetValue("DataPath", value); }
        }

        /// <summary>
        /// The folder that holds one sub-folder per symbol library.
        /// </summary>
        public string SymbolLibraryPath
        {
            get { return GetValue("SymbolLibraryPath", Path.Combine(DefaultLibraryRoot, "Symbol Library")); }
            set { SetValue("SymbolLibraryPath", value); }
        }

        /// <summary>
        /// The folder of the sub-systems: MenuData\SubsystemData.mdb and Symbols.
        /// </summary>
        public string SubSystemDataPath
        {
            get { return GetValue("SubSystemDataPath", Path.Combine(DefaultLibraryRoot, "SubSystems")); }
            set { SetValue("SubSystemDataPath", value); }
        }

        private static string DefaultLibraryRoot
        {
            get
            {
                string sRoot = Environment.GetEnvironmentVariable("HYDRAW_LIBRARY");
                if (string.IsNullOrEmpty(sRoot))
                {
                    sRoot = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "HyDraw Library");
                }
                return sRoot;
            }
        }

        /// <summary>
        /// True when the Access library folders hold what the program opens, as the Options dialog
        /// checks them.
        /// </summary>
        public bool IsValidLibraryPaths()
        {
            return File.Exists(DataPath + "\\HyDrawData.mdb")
                && Directory.Exists(SymbolLibraryPath + "\\Miscellaneous Symbols")
                && File.Exists(SubSystemDataPath + "\\MenuData\\SubsystemData.mdb");
        }

        #endregion

        #region SQL Server

        public string SQLServerName
        {
            get { return GetValue("SQLServerName", null); }
            set { SetValue("SQLServerName", value); }
        }

        /// <summary>
        /// Encrypted by the caller.
        /// </summary>
        public string SQLUserName
        {
            get { return GetValue("SQLUserName", null); }
            set { SetValue("SQLUserName", value); }
        }

        /// <summary>
        /// Encrypted by the caller.
        /// </summary>
        public string SQLPassword
        {
            get { return GetValue("SQLPassword", null); }
            set { SetValue("SQLPassword", value); }
        }

        public string SQLComponentData
        {
            get { return GetValue("SQLComponentData", null); }
            set { SetValue("SQLComponentData", value); }
        }

        public string SQLHyDrawData
        {
            get { return GetValue("SQLHyDrawData", null); }
            set { SetValue("SQLHyDrawData", value); }
        }

        public string SQLGeometryData
        {
            get { return GetValue("SQLGeometryData", null); }
            set { SetValue("SQLGeometryData", value); }
        }

        public string SQLSymbolLibrary
        {
            get { return GetValue("SQLSymbolLibrary", null); }
            set { SetValue("SQLSymbolLibrary", value); }
        }

        public string SQLSubSystemLibrary
        {
            get { return GetValue("SQLSubSystemLibrary", null); }
            set { SetValue("SQLSubSystemLibrary", value); }
        }

        #endregion

        #region Language and proxy

        /// <summary>
        /// "en-EN" or "it-IT"; empty until the program first chooses one.
        /// </summary>
        public string Language
        {
            get { return GetValue("Language", string.Empty); }
            set { SetValue("Language", value); }
        }

        /// <summary>
        /// Fills the saved proxy settings; false when none were ever saved.
        /// </summary>
        public bool ReadProxySettings(ref string Host, ref string Port, ref string UserName, ref string Password, ref bool ProxyServer, ref bool Authentication)
        {
            if (!mvarSettings.ContainsKey("ProxyServer"))
            {
                return false;
            }
            Host = GetValue("ProxyHost", string.Empty);
            Port = GetValue("ProxyPort", string.Empty);
            UserName = GetValue("ProxyUserName", string.Empty);
            Password = GetValue("ProxyPassword", string.Empty);
            ProxyServer = GetValue("ProxyServer", "False") == "True";
            Authentication = GetValue("ProxyAuthentication", "False") == "True";
            return true;
        }

        public void SaveConnectionSettings(bool Authentication, bool ProxyServer, string Host, string Port, string UserName, string Password)
        {
            SetValue("ProxyAuthentication", Authentication ? "True" : "False");
            SetValue("ProxyServer", ProxyServer ? "True" : "False");
            SetValue("ProxyHost", Host);
            SetValue("ProxyPort", Port);
            SetValue("ProxyUserName", UserName);
            SetValue("ProxyPassword", Password);
        }

        #endregion

        #region Settings file

        /// <summary>
        /// Writes every setting of this instance to FilePath, or to the settings file when it is
        /// empty.
        /// </summary>
        public void SaveConfigFile(string FilePath)
        {
            WriteSettingsFile(string.IsNullOrEmpty(FilePath) ? SettingsFile : FilePath, mvarSettings);
        }

        private string GetValue(string Name, string DefaultValue)
        {
            string sValue;
            return mvarSettings.TryGetValue(Name, out sValue) ? sValue : DefaultValue;
        }

        /// <summary>
        /// Other instances may have written the file since this one read it, so only this value
        /// is changed in the file as it is now.
        /// </summary>
        private void SetValue(string Name, string Value)
        {
            mvarSettings[Name] = Value ?? string.Empty;
            Dictionary<string, string> oSaved = ReadSettingsFile(SettingsFile);
            oSaved[Name] = Value ?? string.Empty;
            WriteSettingsFile(SettingsFile, oSaved);
        }

        private static Dictionary<string, string> ReadSettingsFile(string FilePath)
        {
            var oSettings = new Dictionary<string, string>();
            if (!File.Exists(FilePath))
            {
                return oSettings;
            }
            var oDoc = new XmlDocument();
            oDoc.Load(FilePath);
            foreach (XmlElement oSetting in oDoc.DocumentElement.ChildNodes.OfType<XmlElement>())
            {
                oSettings[oSetting.GetAttribute("name")] = oSetting.InnerText;
            }
            return oSettings;
        }

        private static void WriteSettingsFile(string FilePath, Dictionary<string, string> Settings)
        {
            var oDoc = new XmlDocument();
            XmlElement oRoot = oDoc.CreateElement("Settings");
            oDoc.AppendChild(oRoot);
            foreach (KeyValuePair<string, string> oPair in Settings)
            {
                XmlElement oSetting = oDoc.CreateElement("Setting");
                oSetting.SetAttribute("name", oPair.Key);
                oSetting.InnerText = oPair.Value;
                oRoot.AppendChild(oSetting);
            }
            oDoc.Save(FilePath);
        }

        #endregion

        #region Paths and screens

        /// <summary>
        /// The path without a trailing separator.
        /// </summary>
        public string UnqualifyPath(string FilePath)
        {
            return FilePath.TrimEnd('\\', '/');
        }

        /// <summary>
        /// The last part of a path, for either separator: C:\Lib\Pump.gif gives Pump.gif.
        /// </summary>
        public string GetFileName(string FilePath)
        {
            return FilePath.Substring(FilePath.LastIndexOfAny(new[] { '\\', '/' }) + 1);
        }

        /// <summary>
        /// A file name without its extension: Pump.gif gives Pump.
        /// </summary>
        public string GetFileNameWithOutExt(string FileName)
        {
            int iDot = FileName.LastIndexOf('.');
            return iDot < 0 ? FileName : FileName.Substring(0, iDot);
        }

        /// <summary>
        /// Scales a size given at 96 DPI to the DPI of the control's screen.
        /// </summary>
        public static double ChangeDimValueAccordingToDPI(double Value, Control oControl)
        {
            if (oControl is null)
            {
                return Value;
            }
            using (Graphics g = oControl.CreateGraphics())
            {
                return Value * g.DpiX / 96f;
            }
        }

        /// <summary>
        /// Moves a form that lies outside every screen (a location saved on another screen
        /// layout) back onto the nearest screen.
        /// </summary>
        public static void GetFormLocationAsPerScreen(Form oForm)
        {
            Rectangle oArea = Screen.GetWorkingArea(oForm);
            if (oArea.Contains(oForm.Bounds))
            {
                return;
            }
            int x = Math.Max(oArea.Left, Math.Min(oForm.Left, oArea.Right - oForm.Width));
            int y = Math.Max(oArea.Top, Math.Min(oForm.Top, oArea.Bottom - oForm.Height));
            oForm.Location = new Point(x, y);
        }

        #endregion
    }

    /// <summary>
    /// The unit systems as the data classes number them (cast from HyDrawGenData's
    /// GetCurrentDataUnitType), equal to HyDrawSystem.Utilities.EnumUnitType.
    /// </summary>
    public class Settings
    {
        public enum EnumUnitType
        {
            Metric = (int)HyDrawSystem.Utilities.EnumUnitType.Metric,
            Imperial = (int)HyDrawSystem.Utilities.EnumUnitType.Imperial,
            MetricSI = (int)HyDrawSystem.Utilities.EnumUnitType.MetricSI
        }
    }

    /// <summary>
    /// Brought in by the web update with "using static"; the files call no member of it.
    /// </summary>
    public static class GlobalDeclarations
    {
    }
}
