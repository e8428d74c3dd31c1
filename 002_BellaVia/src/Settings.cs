/*
 * Options dialog that loads, checks and saves units, library locations (three Access folders, or a
 * SQL Server connection plus two folders), proxy settings and language. Settings_Load fills the
 * units, library and proxy tabs from CUtility and HyDrawGenData, then snapshots the Access paths.
 * butOK_Click validates paths, the SQL connection and proxy fields, runs Access data migrations
 * when needed, and only then saves each group in a fixed order. The SQL user name and password are
 * stored as base64 ciphertext made with the transforms EncDec_Data builds. The public
 * IsDatabaseChanged flag tells the caller whether the library source changed.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;

namespace BellaVia
{
    /// <summary>
    /// Fixed-size dialog whose OK button is the AcceptButton and whose Cancel button is the
    /// CancelButton, so Enter runs butOK_Click and Esc runs butCancel_Click. After it closes, the
    /// caller can read IsDatabaseChanged.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class Settings : System.Windows.Forms.Form
    {
        /// <summary>
        /// Replaces the static resManager shared by every instance of this form, so the new manager
        /// also serves instances created later. Call it before the form loads: Settings_Load
        /// localizes the captions and tooltips through whichever manager is set at that moment.
        /// </summary>
        public static void SetResourceManager(VestLocalization.ResManager oResManager)
        {
            resManager = oResManager;
        }
        /// <summary>
        /// Source of every message string on this form and of localized control captions; it is
        /// also passed on to MigrateDatabase and FDefineUnit before those dialogs are shown.
        /// </summary>
        private static VestLocalization.ResManager resManager = new VestLocalization.ResManager();
        private global::HyDrawLibraryManager_Utility.CUtility objUtil = new global::HyDrawLibraryManager_Utility.CUtility();
        /// <summary>
        /// General data connection for the units tab. LoadTabUnits opens it, PopulateUnits replaces
        /// it each time the unit radio changes, SaveUnitSetting writes through it, and
        /// Settings_FormClosed disposes it.
        /// </summary>
        private FenroVel.HyDrawGenData mvarHydGenData = null;
        /// <summary>
        /// Unit type read from the database when the form loads. SaveUnitSetting compares the radio
        /// choice with it to decide whether a conversion is needed; it stays 0 if the connection
        /// was closed at load.
        /// </summary>
        private HyDrawSystem.Utilities.EnumUnitType CurrentUnitType = 0;
        /// <summary>
        /// Set by the browse handlers when a path text changes, by the two
        /// CheckIs...DatabaseChanged methods, and by SaveLibraryPaths when the backend switches
        /// between Access and SQL. Cancel clears it. When it is true at OK,
        /// Public_Module.CheckPKForDocNCAD runs.
        /// </summary>
        public bool IsDatabaseChanged = false;
        /// <summary>
        /// Holds whether English was in effect when the form opened or when a tab was last clicked;
        /// SaveLanguageSettings compares it with RadEN to decide whether to ask for a restart.
        /// </summary>
        bool LanguageChanged = false;
        private global::HyDrawLibraryManager_Utility.Settings oSettings = new global::HyDrawLibraryManager_Utility.Settings();
        /// <summary>
        /// Both transforms come from the same key and IV in EncDec_Data, so text written by
        /// EncryptText can be read back by DecryptText.
        /// </summary>
        ICryptoTransform encryptor;
        ICryptoTransform decryptor;
        /// <summary>
        /// These four hold the stored SQL settings as loaded by loadSQLLibraryPath, with user name
        /// and password already decrypted. CheckIsSQLDatabaseChanged compares them with the text
        /// boxes on OK.
        /// </summary>
        private string SServer = string.Empty;
        private string Susername = string.Empty;
        private string SPassword = string.Empty;
        private string Sdatabase = string.Empty;

        /// <summary>
        /// One UTF-8 encoding serves both directions, so the bytes EncryptText writes decode to the
        /// same text in DecryptText.
        /// </summary>
        UTF8Encoding enc = new UTF8Encoding();

        /// <summary>
        /// Access paths as stored in the configuration, captured at the end of Settings_Load.
        /// CheckIsMSAcessDatabaseChanged compares the edited boxes against them.
        /// </summary>
        private string AccessDataPath = string.Empty;
        private string AccessSymbolLibPath = string.Empty;
        private string AccessSubSystemPath = string.Empty;

        /// <summary>
        /// Chooses the language radio from the stored language: only "it-IT" selects Italian, and
        /// any other value, including an empty one, selects English.
        /// </summary>
        public Settings()
        {
            InitializeComponent();

            if (MExplorer.oUtility.Language == "it-IT")
            {
                RadIT.Checked = true;
            }
            else
            {
                RadEN.Checked = true;
            }
            // Records whether English was selected at open; SaveLanguageSettings shows the restart
            // notice when RadEN no longer matches this value.
            LanguageChanged = RadEN.Checked;

            // The backend radio is set definitively later, by LoadTabLibraryPaths during Load.
            if (!MExplorer.oUtility.UseSQLLibrary)
            {
                rdbbtnMSAcess.Checked = false;
            }

            // Each assignment goes through the property setter. For boxes and buttons with
            // handlers, the setter removes the handler that InitializeComponent attached and then
            // adds it again, so exactly one subscription remains.
            TextCompDataPath = _TextCompDataPath;

            CommandCompDataPathBrowse = _CommandCompDataPathBrowse;

            TextLibraryDataPath = _TextLibraryDataPath;

            CommandLibraryDataPathBrowse = _CommandLibraryDataPathBrowse;

            TextStackDataPath = _TextStackDataPath;

            CommandStackDataPathBrowse = _CommandStackDataPathBrowse;

            TextLibraryDataPathSQL = _TextLibraryDataPathSQL;

            CommandLibraryDataPathBrowseSQL = _CommandLibraryDataPathBrowseSQL;

            TextStackDataPathSQL = _TextStackDataPathSQL;

            CommandStackDataPathBrowseSQL = _CommandStackDataPathBrowseSQL;

            // Sets each control's Name to the form without the leading underscore, matching the
            // AccessibleName values given in InitializeComponent.
            _TextCompDataPath.Name = "TextCompDataPath";
            _CommandCompDataPathBrowse.Name = "CommandCompDataPathBrowse";
            _TextLibraryDataPath.Name = "TextLibraryDataPath";
            _CommandLibraryDataPathBrowse.Name = "CommandLibraryDataPathBrowse";
            _TextStackDataPath.Name = "TextStackDataPath";
            _CommandStackDataPathBrowse.Name = "CommandStackDataPathBrowse";
            _TextLibraryDataPathSQL.Name = "TextLibraryDataPathSQL";
            _CommandLibraryDataPathBrowseSQL.Name = "CommandLibraryDataPathBrowseSQL";
            _TextStackDataPathSQL.Name = "TextStackDataPathSQL";
            _CommandStackDataPathBrowseSQL.Name = "CommandStackDataPathBrowseSQL";
        }

        #region Form Event Functions

        /// <summary>
        /// Every validation step returns early and leaves the dialog open with nothing saved.
        /// SaveLibraryPaths must run before SaveLanguageSettings: in SQL mode it reads
        /// MExplorer.oUtility.UseSQLLibrary, and SaveLanguageSettings replaces MExplorer.oUtility
        /// with a new instance. The change checks also have to run before SaveLibraryPaths alters
        /// the stored backend.
        /// </summary>
        private void butOK_Click(System.Object sender, System.EventArgs e)
        {
            // check if library paths are valid
            if (!ValidateLibraryPaths())
            {
                //library path are not valid
                return;
            }

            // Opens a test connection with the entered server, database and credentials; a failure
            // shows the error and keeps the form open.
            if (rdbbtnMSSQL.Checked == true)
            {
                if (Checkconnection() == false) { return; }
            }

            // check if internet connection settings are valid
            if (!ValidateInternetConSettinsData())
            {
                // settings not valid
                return;
            }
            // Runs two migration checks on the chosen data folder. If the first reports no
            // migration, the MigrateDatabase dialog must end with OK, or the save is abandoned. If
            // the second reports no migration, FUpdateData is shown and its result is ignored.
            if (rdbbtnMSAcess.Checked)
            {
                FenroVel.ComponentData objComp = new FenroVel.ComponentData(TextCompDataPath.Text.Trim());

                var isdatamigration = objComp.isDataAlreadyMigratedIn700();

                if (!isdatamigration)
                {
                    FenroVel.MigrateDatabase.SetResourceManager(resManager);
                    FenroVel.MigrateDatabase oMgDatabase = new FenroVel.MigrateDatabase(TextCompDataPath.Text.Trim());
                    if (oMgDatabase.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                    {
                        objComp.Dispose();
                        return;
                    }
                }


                if (!objComp.IsDataAlreadyMigratedInCAD2018())
                {
                    FenroVel.FUpdateData objfrmDataUpdate = new FenroVel.FUpdateData(string.Empty);
                    objfrmDataUpdate.ShowDialog();
                    objfrmDataUpdate.Dispose();
                    objfrmDataUpdate = null;
                }
                objComp.Dispose();
                objComp = null;
             
                // Updates the connection lines for the chosen data path only while the general
                // data connection is open. Any exception here is caught and ignored, so the saves
                // below still run.
                try
                {
                    FenroVel.HyDrawGenData HydrawGenData = new FenroVel.HyDrawGenData(string.Empty);
                    if (HydrawGenData.oConn.State != ConnectionState.Closed) { HydrawGenData.UpdateConnectionLineAsperISO(TextCompDataPath.Text.Trim()); }

                    HydrawGenData.Dispose();
                    HydrawGenData = null;
                }
                catch (Exception ex)
                {

                }
            }


            // save internet settings
            SaveInternetConSettings();

            // Only the active backend's fields are compared, so edits in the hidden panel never
            // set the flag here.
            if (rdbbtnMSSQL.Checked)
            {
                CheckIsSQLDatabaseChanged();
            }
            if (rdbbtnMSAcess.Checked)
            {
                CheckIsMSAcessDatabaseChanged();
            }


            // save library paths
            SaveLibraryPaths();


            // The flag is true here if any browse handler, change check or backend switch set it
            // during this session.
            if (IsDatabaseChanged) { FenroVel.Public_Module.CheckPKForDocNCAD(); }
            // save unit settings
            SaveUnitSetting();
            // save language settings
            SaveLanguageSettings();

            Close();

        }

        /// <summary>
        /// Assigns the flag outright, so it also clears a value a browse handler set earlier.
        /// Snapshot and box text are both lowercased and the box text is trimmed. For example
        /// "D:\Lib\Data" against "d:\lib\data " is equal, so if the other two paths also match the
        /// flag becomes false.
        /// </summary>
        private void CheckIsMSAcessDatabaseChanged()
        {
            IsDatabaseChanged = (!AccessDataPath.ToLowerInvariant().Equals(TextCompDataPath.Text.ToLowerInvariant().Trim())
                || !AccessSubSystemPath.ToLowerInvariant().Equals(TextStackDataPath.Text.ToLowerInvariant().Trim())
                || !AccessSymbolLibPath.ToLowerInvariant().Equals(TextLibraryDataPath.Text.ToLowerInvariant().Trim()));
        }

        /// <summary>
        /// Only ever sets the flag to true. The comparison is trimmed but case-sensitive, so server
        /// "SRV01" against "srv01" counts as a change. User name and password are compared as
        /// decrypted plain text.
        /// </summary>
        private void CheckIsSQLDatabaseChanged()
        {
            if ((SServer.Trim() ?? "") != (TextServerName.Text.Trim() ?? ""))
            {
                IsDatabaseChanged = true;
            }
            if ((Susername.Trim() ?? "") != (TextUserName.Text.Trim() ?? ""))
            {
                IsDatabaseChanged = true;
            }
            if ((SPassword.Trim() ?? "") != (TextPassword.Text.Trim() ?? ""))
            {
                IsDatabaseChanged = true;
            }
            if ((Sdatabase.Trim() ?? "") != (TextDataBaseName.Text.Trim() ?? ""))
            {
                IsDatabaseChanged = true;
            }
        }

        /// <summary>
        /// Clears the flag so the caller sees no change even if a browse button set it; nothing on
        /// any tab is saved.
        /// </summary>
        private void butCancel_Click(System.Object sender, System.EventArgs e)
        {
            IsDatabaseChanged = false;
            Close();
        }

        /// <summary>
        /// The tabs load before localization, so the resource texts overwrite the designer
        /// captions. The Access snapshot is taken last, after LoadTabLibraryPaths has filled the
        /// boxes from the stored configuration. Width is forced to 475 on every load.
        /// </summary>
        private void Settings_Load(System.Object sender, System.EventArgs e)
        {
            LoadTabUnits();
            LoadTabLibraryPaths();
            LoadTabInternetConSetting();
            Width = 475;
            string oCaption = Text;
            // The caption is passed by ref so the resource manager can replace it along with the
            // child controls' texts.
            resManager.UpdateFromResourceFile(Controls, ref oCaption);
            this.Text = oCaption;

            var oToolTip = ToolTip1;
            resManager.UpdateToolTipFromResourseFile(Controls, ref oToolTip);
            ToolTip1 = oToolTip;

            AccessDataPath = TextCompDataPath.Text;
            AccessSubSystemPath = TextStackDataPath.Text;
            AccessSymbolLibPath = TextLibraryDataPath.Text;
        }

        /// <summary>
        /// Runs after OK (once all saves are done) and after Cancel, releasing the connection that
        /// LoadTabUnits or PopulateUnits left open.
        /// </summary>
        private void Settings_FormClosed(object sender, FormClosedEventArgs e)
        {
            if (mvarHydGenData != null)
            {
                mvarHydGenData.Dispose();
                mvarHydGenData = null;
            }
            objUtil = null;
            CurrentUnitType = 0;
        }
        #endregion

        #region Private Functions


        /// <summary>
        /// If the connection is closed, it returns with both unit radios unchecked, an empty grid
        /// and CurrentUnitType still 0. Otherwise, checking a radio raises CheckedChanged, and
        /// PopulateUnits fills the grid and replaces mvarHydGenData with a new instance.
        /// </summary>
        private void LoadTabUnits()
        {
            mvarHydGenData = new FenroVel.HyDrawGenData(string.Empty);
            if (mvarHydGenData.oConn.State == System.Data.ConnectionState.Closed) { return; }
            CurrentUnitType = mvarHydGenData.GetCurrentDataUnitType();
            if (CurrentUnitType == HyDrawSystem.Utilities.EnumUnitType.Metric)
            {
                rbMetric.Checked = true;
            }
            else
            {
                rbImperial.Checked = true;
            }
        }

        /// <summary>
        /// Does nothing unless the radio choice differs from the unit loaded at open. If either the
        /// subsystem or the general connection is closed, it gives up without changing anything.
        /// Otherwise it converts the connection lines first and then records the new unit in both
        /// stores.
        /// </summary>
        private void SaveUnitSetting()
        {
            HyDrawSystem.Utilities.EnumUnitType CurrentUnit;

            if (rbMetric.Checked)
            {
                CurrentUnit = HyDrawSystem.Utilities.EnumUnitType.Metric;
            }
            else
            {
                CurrentUnit = HyDrawSystem.Utilities.EnumUnitType.Imperial;
            }

            if (CurrentUnitType != CurrentUnit)
            {
                // The SubSystemsData instance is needed only to set the unit in the subsystem
                // store and is disposed on every path out of this block.
                FenroVel.SubSystemsData objSubSystem = new FenroVel.SubSystemsData(string.Empty, string.Empty, null, 1);
                if (objSubSystem.oConn.State == System.Data.ConnectionState.Closed) { objSubSystem.Dispose(); return; }
                if (mvarHydGenData.oConn.State == System.Data.ConnectionState.Closed) { objSubSystem.Dispose(); return; }

                UpdateConnectionLines(CurrentUnit);

                mvarHydGenData.SetCurrentUnit(CurrentUnit);
                objSubSystem.SetCurrentUnit(CurrentUnit);

                objSubSystem.Dispose();
                objSubSystem = null;

            }
        }

        private void UpdateConnectionLines(HyDrawSystem.Utilities.EnumUnitType Tounit)
        {
            FenroVel.ConnectionLineData objConnectionLine = new FenroVel.ConnectionLineData(string.Empty);
            DataTable dtbl = objConnectionLine.GetConnectionTypes(Tounit);
            for (int rowcount = 0, loopTo = dtbl.Rows.Count - 1; rowcount <= loopTo; rowcount++)
                objConnectionLine.UpdateConnectionLine(dtbl.Rows[rowcount]["InternalName"].ToString(), dtbl.Rows[rowcount]["ConnectionType"].ToString(), dtbl.Rows[rowcount]["Color"].ToString(), dtbl.Rows[rowcount]["LinePattern"].ToString(), Conversions.ToDouble(dtbl.Rows[rowcount]["LineWeight"].ToString()), dtbl.Rows[rowcount]["ApplicationID"].ToString(), 1);
            objConnectionLine.Dispose();
            objConnectionLine = null;
        }

        /// <summary>
        /// Reopens the general data connection and refills the grid with the unit categories of the
        /// selected system. If the connection is closed, the grid keeps its previous rows. Cells
        /// are filled by column name, so every DataTable column must match a grid column name
        /// (UnitCategory, Unit); otherwise the cell lookup throws.
        /// </summary>
        private void PopulateUnits()
        {
            HyDrawSystem.Utilities.EnumUnitType CurrentUnit;

            if (rbMetric.Checked)
            {
                CurrentUnit = HyDrawSystem.Utilities.EnumUnitType.Metric;
            }
            else
            {
                CurrentUnit = HyDrawSystem.Utilities.EnumUnitType.Imperial;
            }
            if (mvarHydGenData != null)
            {
                mvarHydGenData.Dispose();
                mvarHydGenData = null;
            }
            mvarHydGenData = new FenroVel.HyDrawGenData(string.Empty, null, 1);

            if (mvarHydGenData.oConn.State == System.Data.ConnectionState.Closed) { return; }
            DataTable oDT = mvarHydGenData.GetUnitCategories(CurrentUnit);

            DGVUnitCategories.Rows.Clear();

            if (oDT != null)
            {
                if (oDT.Rows.Count > 0)
                {

                    DataGridViewColumn oGridViewColumn;
                    for (int i = 0, loopTo = oDT.Rows.Count - 1; i <= loopTo; i++)
                    {
                        int oRowIndex = this.DGVUnitCategories.Rows.Add();
                        for (int j = 0, loopTo1 = oDT.Columns.Count - 1; j <= loopTo1; j++)
                            DGVUnitCategories.Rows[oRowIndex].Cells[oDT.Columns[j].ColumnName].Value = oDT.Rows[i][j].ToString();
                    }
                    // Keeps the user's sort column across refreshes; on the first fill it sorts by
                    // the first column (UnitCategory), ascending.
                    oGridViewColumn = DGVUnitCategories.SortedColumn;
                    if (oGridViewColumn is null)
                    {
                        DGVUnitCategories.Sort(DGVUnitCategories.Columns[0], ListSortDirection.Ascending);
                    }
                    else
                    {
                        DGVUnitCategories.Sort(oGridViewColumn, ListSortDirection.Ascending);
                    }

                    // Clears the selection the grid gives its first row, so Edit Units opens
                    // unfiltered until the user picks a row.
                    DGVUnitCategories.Rows[0].Selected = false;
                }

                oDT = null;
            }
        }

        /// <summary>
        /// Both unit radios sit in GroupBox1. A switch raises CheckedChanged on the radio that is
        /// unchecked and on the one that is checked, so PopulateUnits runs twice per switch.
        /// </summary>
        private void rbImperial_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            PopulateUnits();
        }

        private void rbMetric_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            PopulateUnits();
        }

        /// <summary>
        /// Passes the first cell (the unit category) of the selected row as the filter, or an empty
        /// string when no row is selected, then refreshes the grid to show any edits.
        /// </summary>
        private void butEditUnits_Click(System.Object sender, System.EventArgs e)
        {
            string sFilter = string.Empty;
            if (DGVUnitCategories.SelectedRows.Count > 0)
            {
                sFilter = DGVUnitCategories.SelectedRows[0].Cells[0].Value.ToString();
            }
            FenroVel.FDefineUnit.SetResourceManager(resManager);
            FenroVel.FDefineUnit ofDefineUnit = new FenroVel.FDefineUnit(sFilter);
            ofDefineUnit.ShowDialog();
            ofDefineUnit.Dispose();
            PopulateUnits();
        }

        /// <summary>
        /// Reads the three stored Access folders into the boxes; Settings_Load snapshots these
        /// values right after.
        /// </summary>
        private void loadAccessLibraryPath()
        {
            global::HyDrawLibraryManager_Utility.CUtility objUtil = new global::HyDrawLibraryManager_Utility.CUtility();

            TextCompDataPath.Text = objUtil.DataPath;
            TextLibraryDataPath.Text = objUtil.SymbolLibraryPath;
            TextStackDataPath.Text = objUtil.SubSystemDataPath;

            objUtil = null;
        }

        /// <summary>
        /// Builds CBC encryptor and decryptor transforms from one key and IV. The array lengths
        /// give a 256-bit key and a 128-bit IV, matching the default 128-bit block.
        /// loadSQLLibraryPath calls this every time; EncryptText calls it only when no encryptor
        /// exists yet.
        /// </summary>
        private void EncDec_Data()
        {
            byte[] key = new byte[32]; // placeholder: supply the real 256-bit key
            byte[] iv = new byte[16]; // placeholder: supply the real initialization vector

            var rijndael = new RijndaelManaged();
            rijndael.Mode = CipherMode.CBC;

            enc = new UTF8Encoding();
            encryptor = rijndael.CreateEncryptor(key, iv);
            decryptor = rijndael.CreateDecryptor(key, iv);

        }

        /// <summary>
        /// EncDec_Data runs first because DecryptText depends on the decryptor. Null settings show
        /// as empty boxes. The server and database snapshots are taken only when the setting is
        /// non-null. A blank stored user name or password leaves both the box and the snapshot
        /// empty.
        /// </summary>
        private void loadSQLLibraryPath()
        {
            try
            {
                EncDec_Data();

                global::HyDrawLibraryManager_Utility.CUtility objUtil = new global::HyDrawLibraryManager_Utility.CUtility();
                if (objUtil.SQLSymbolLibrary != null)
                {
                    TextLibraryDataPathSQL.Text = objUtil.SQLSymbolLibrary;
                }
                else
                {
                    TextLibraryDataPathSQL.Text = string.Empty;
                }
                if (objUtil.SQLSubSystemLibrary != null)
                {
                    TextStackDataPathSQL.Text = objUtil.SQLSubSystemLibrary;
                }
                else
                {
                    TextStackDataPathSQL.Text = string.Empty;
                }
                if (!(objUtil.SQLServerName is null))
                {
                    TextServerName.Text = objUtil.SQLServerName;
                    SServer = objUtil.SQLServerName;
                }
                else
                {
                    TextServerName.Text = string.Empty;
                }

                if (!(objUtil.SQLComponentData is null))
                {
                    TextDataBaseName.Text = objUtil.SQLComponentData;
                    Sdatabase = objUtil.SQLComponentData;
                }
                else
                {
                    TextDataBaseName.Text = string.Empty;
                }

                // Stored credentials are base64 ciphertext; DecryptText turns them back into the
                // plain text shown in the boxes and used for comparison.
                if (objUtil.SQLUserName != null && !string.IsNullOrEmpty(objUtil.SQLUserName.Trim()))
                {
                    var sUsername = DecryptText(objUtil.SQLUserName);
                    TextUserName.Text = sUsername;
                    Susername = sUsername;
                }
                if (objUtil.SQLPassword != null && !string.IsNullOrEmpty(objUtil.SQLPassword.Trim()))
                {
                    var sPassword = DecryptText(objUtil.SQLPassword);
                    TextPassword.Text = sPassword;
                    SPassword = sPassword;
                }

                objUtil = null;
            }
            catch (Exception ex)
            {
                if (rdbbtnMSSQL.Checked == true)
                {
                    MessageBox.Show(ex.Message, "In Load");
                }

            }

        }

        /// <summary>
        /// Sets the backend radio first, which raises CheckedChanged and shows the matching panel.
        /// It then loads both the Access and the SQL values, so switching backends inside the
        /// dialog shows the stored values for either one.
        /// </summary>
        private void LoadTabLibraryPaths()
        {
            try
            {
                global::HyDrawLibraryManager_Utility.CUtility objUtil = new global::HyDrawLibraryManager_Utility.CUtility();

                try
                {
                    if (objUtil.UseSQLLibrary)
                    {
                        rdbbtnMSSQL.Checked = true;
                    }
                    else
                    {
                        rdbbtnMSAcess.Checked = true;
                    }
                }
                catch (Exception Ex)
                {
                    MessageBox.Show(Ex.Message, this.Text);
                }

                // Load settings for the MS Access Database
                loadAccessLibraryPath();
                // Load Settings for the SQL Server Database;
                loadSQLLibraryPath();

                objUtil = null;
            }
            catch (Exception Ex)
            {
                MessageBox.Show(Ex.Message, this.Text);
            }
        }

        /// <summary>
        /// Blank input returns an empty string without using the decryptor. Otherwise the base64
        /// text is decoded, run through the decryptor and read back as UTF-8. Invalid base64 throws
        /// FormatException to the caller.
        /// </summary>
        private string DecryptText(string cipherText)
        {
            if (cipherText == null || cipherText.Trim() == "") return string.Empty;
            byte[] cipher = Convert.FromBase64String(cipherText);
            using (var ms = new MemoryStream(cipher))
            using (var cryptoStream = new CryptoStream(ms, decryptor, CryptoStreamMode.Read))
            using (var sReader = new StreamReader(cryptoStream, enc))
            {
                return sReader.ReadToEnd();
            }
        }

        /// <summary>
        /// Validate if Library Path are Valid
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        private bool ValidateLibraryPaths()
        {
            // Creates the shared utility if it is missing, because SaveLibraryPaths and
            // SaveLanguageSettings later use MExplorer.oUtility.
            if (MExplorer.oUtility is null)
            {
                MExplorer.oUtility = new global::HyDrawLibraryManager_Utility.CUtility();
            }

            // Each folder is checked in turn for being non-empty, for existing, and for holding a
            // required item. The first failure shows a message, focuses its box and returns false.
            // If neither backend radio is checked, the method returns true.
            if (rdbbtnMSAcess.Checked)
            {
                if (string.IsNullOrEmpty(TextCompDataPath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("DataLibraryPathIsEmpty"), this.Text);
                    TextCompDataPath.Focus();
                    return false;
                }
                else if (!System.IO.Directory.Exists(TextCompDataPath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("DataLibraryFolderDoesNotExist"),
                                    this.Text);
                    TextCompDataPath.Focus();
                    return false;
                }
                else
                {
                    {
                        // The folder and file name are joined with a backslash: "D:\Lib\Data"
                        // becomes "D:\Lib\Data\HyDrawData.mdb".
                        bool bValid = System.IO.File.Exists(TextCompDataPath.Text.Trim() + "\\HyDrawData.mdb");
                        if (!bValid)
                        {
                            MessageBox.Show(resManager.GetString("InvalidDataLibraryFolderDataFileDoesNotExist"),
                                                  this.Text);
                            TextCompDataPath.Focus();
                            return false;
                        }
                        else
                        {
                            // This check uses isDataAlreadyMigrated, not the two checks used later
                            // in butOK_Click. If the migration dialog does not end with OK, the
                            // whole form closes and OK stops here, so nothing is saved.
                            FenroVel.ComponentData objComp = new FenroVel.ComponentData(TextCompDataPath.Text.Trim());

                            var isdatamigration = objComp.isDataAlreadyMigrated;
                            objComp.Dispose();
                            objComp = null;

                            if (!isdatamigration)
                            {
                                FenroVel.MigrateDatabase.SetResourceManager(resManager);
                                FenroVel.MigrateDatabase oMgDatabase = new FenroVel.MigrateDatabase(TextCompDataPath.Text.Trim());
                                if (oMgDatabase.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                                {
                                    Close();
                                    return false;
                                }

                            }
                        }
                    }
                }

                if (string.IsNullOrEmpty(TextLibraryDataPath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SymbolLibraryPathIsEmpty"), this.Text);
                    TextLibraryDataPath.Focus();
                    return false;
                }
                else if (!System.IO.Directory.Exists(TextLibraryDataPath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SymbolLibraryFolderDoesNotExist"), this.Text);
                    TextLibraryDataPath.Focus();
                    return false;
                }
                else
                {
                    {
                        // A symbol folder must contain a "Miscellaneous Symbols" subfolder to be
                        // accepted.
                        var bValid = System.IO.Directory.Exists(TextLibraryDataPath.Text.Trim() + "\\Miscellaneous Symbols");
                        if (!bValid)
                        {
                            MessageBox.Show(resManager.GetString("InvalidSymbolLibraryFolderHydrawSymbolsFolderDoesNotExist"),
                                                         this.Text);
                            TextLibraryDataPath.Focus();
                            return false;
                        }
                    }
                }
                if (string.IsNullOrEmpty(TextStackDataPath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SubSystemsPathIsEmpty"), this.Text);
                    TextStackDataPath.Focus();
                    return false;
                }
                else if (!System.IO.Directory.Exists(TextStackDataPath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SubSystemsFolderDoesNotExist"), this.Text);
                    TextStackDataPath.Focus();
                    return false;
                }
                else
                {
                    {
                        // For Access, the sub-systems folder must contain
                        // MenuData\SubsystemData.mdb.
                        bool bValid = System.IO.File.Exists(TextStackDataPath.Text.Trim() + "\\MenuData\\SubsystemData.mdb");
                        if (!bValid)
                        {
                            MessageBox.Show(
                                            resManager.GetString("InvalidSubSystemsFolderSubSystemDataDoesNotExist"),
                                            this.Text);
                            TextStackDataPath.Focus();
                            return false;
                        }
                    }
                }
            }
            else if (rdbbtnMSSQL.Checked)
            {
                // In SQL mode, all four connection fields must be non-blank after trimming before
                // the folder checks run.
                if (string.IsNullOrEmpty(TextServerName.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("ServerNameIsEmpty"), this.Text);
                    TextServerName.Focus();
                    return false;
                }
                if (string.IsNullOrEmpty(TextUserName.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("UserNameIsEmpty"), this.Text);
                    TextUserName.Focus();
                    return false;
                }
                if (string.IsNullOrEmpty(TextPassword.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("PasswordIsEmpty"), this.Text);
                    TextPassword.Focus();
                    return false;
                }
                if (string.IsNullOrEmpty(TextDataBaseName.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("DatabaseNameIsEmpty"), this.Text);
                    TextDataBaseName.Focus();
                    return false;
                }
                if (string.IsNullOrEmpty(TextLibraryDataPathSQL.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SymbolLibraryPathIsEmpty"), this.Text);
                    TextLibraryDataPathSQL.Focus();
                    return false;
                }
                else if (!System.IO.Directory.Exists(TextLibraryDataPathSQL.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SymbolLibraryFolderDoesNotExist"), this.Text);
                    TextLibraryDataPathSQL.Focus();
                    return false;
                }
                else
                {
                    {
                        var bValid = System.IO.Directory.Exists(TextLibraryDataPathSQL.Text.Trim() + "\\Miscellaneous Symbols");
                        if (!bValid)
                        {
                            MessageBox.Show(resManager.GetString("InvalidSymbolLibraryFolderHydrawSymbolsFolderDoesNotExist"),
                                                         this.Text);
                            TextLibraryDataPathSQL.Focus();
                            return false;
                        }
                    }
                }
                if (string.IsNullOrEmpty(TextStackDataPathSQL.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SubSystemsPathIsEmpty"), this.Text);
                    TextStackDataPathSQL.Focus();
                    return false;
                }
                else if (!System.IO.Directory.Exists(TextStackDataPathSQL.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SubSystemsFolderDoesNotExist"), this.Text);
                    TextStackDataPathSQL.Focus();
                    return false;
                }
                else
                {
                    {
                        // For SQL, the sub-systems folder is accepted when it has a "Symbols"
                        // subfolder, not the Access database file.
                        var bValid = System.IO.Directory.Exists(TextStackDataPathSQL.Text.Trim() + "\\Symbols");
                        if (!bValid)
                        {
                            MessageBox.Show(
                                            resManager.GetString("InvalidSubSystemsFolderSubSystemDataDoesNotExist"),
                                            this.Text);
                            TextStackDataPathSQL.Focus();
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// In Access mode, the flag is set when the stored configuration was SQL, and UseSQLLibrary
        /// is then switched off. The trimmed paths are written through CUtility's property setters.
        /// </summary>
        private void SaveLibraryPaths()
        {
            if (rdbbtnMSAcess.Checked)
            {
                global::HyDrawLibraryManager_Utility.CUtility objUtil = new global::HyDrawLibraryManager_Utility.CUtility();

                if (objUtil.UseSQLLibrary)
                {
                    IsDatabaseChanged = true;
                }

                objUtil.UseSQLLibrary = false;
                { var withBlock = objUtil;
                    withBlock.DataPath = Strings.Trim(TextCompDataPath.Text);
                    withBlock.SymbolLibraryPath = Strings.Trim(TextLibraryDataPath.Text);
                    withBlock.SubSystemDataPath = Strings.Trim(TextStackDataPath.Text);
                }
                objUtil = null;
            }
            else if (rdbbtnMSSQL.Checked)
            {
                // In SQL mode, the flag is set when the shared utility says Access was in use. The
                // user name and password are encrypted before storing. The trimmed database name
                // is written to all three database settings. The folder paths and server name are
                // written untrimmed.
                var objUtil = new global::HyDrawLibraryManager_Utility.CUtility();

                if (!MExplorer.oUtility.UseSQLLibrary)
                {
                    IsDatabaseChanged = true;
                }

                objUtil.UseSQLLibrary = true;
                objUtil.SQLSymbolLibrary = TextLibraryDataPathSQL.Text;
                objUtil.SQLSubSystemLibrary = TextStackDataPathSQL.Text;

                var Username = EncryptText(TextUserName.Text);
                objUtil.SQLUserName = Username;
                var password = EncryptText(TextPassword.Text);
                objUtil.SQLPassword = password;
                objUtil.SQLServerName = TextServerName.Text;
                objUtil.SQLComponentData = TextDataBaseName.Text.Trim();
                objUtil.SQLHyDrawData = TextDataBaseName.Text.Trim();
                objUtil.SQLGeometryData = TextDataBaseName.Text.Trim();
                objUtil.SaveConfigFile("");
                objUtil = null;

            }
        }

        /// <summary>
        /// Returns true only if an OLE DB connection with the entered values opens. The connection
        /// is disposed right away in the finally block. The password is the only value that is not
        /// trimmed.
        /// </summary>
        private bool Checkconnection()
        {
            string SQLServerName;
            string SQLUserName;
            string SQLPassword;
            string SQLDataBase;

            SQLServerName = TextServerName.Text.Trim();
            SQLUserName = TextUserName.Text.Trim();
            SQLPassword = TextPassword.Text;
            SQLDataBase = TextDataBaseName.Text.Trim();

            // The builder quotes values as needed, so a password containing ';' stays one value. A
            // null provider setting becomes an empty provider.
            var builder = new System.Data.OleDb.OleDbConnectionStringBuilder();
            builder.Provider = MExplorer.oUtility.SQLProvider ?? string.Empty;
            builder.DataSource = SQLServerName;
            builder["Initial Catalog"] = SQLDataBase;
            builder["User ID"] = SQLUserName;
            builder["Password"] = SQLPassword;
            string connectionString = builder.ConnectionString;

            var oConn = new System.Data.OleDb.OleDbConnection(connectionString);
            try
            {
                oConn.Open();
            }
            catch (Exception Ex)
            {
                
                // The text must match exactly. For user "user1" the expected text is "Login failed
                // for user 'user1'.", and only then is the wrong-credentials hint added.
                if(Ex.Message.Equals("Login failed for user '" + SQLUserName + "'."))
                {
                    MessageBox.Show("Error : " + Ex.Message+ "\r\nEither user name or password is incorrect. ", this.Text);
                }
                else
                {
                    MessageBox.Show("Error : " + Ex.Message, this.Text);
                }
                
                return false;

            }
            finally
            {
                oConn.Dispose();
                oConn = null;
            }

            return true;
        }

        /// <summary>
        /// Writes the UTF-8 bytes through the encryptor. FlushFinalBlock adds the final padded
        /// block, and the result is returned as base64. For example, "user1" is 5 bytes, padded to
        /// one 16-byte block, which gives 24 base64 characters. Text of exactly 16 bytes grows to
        /// 32 bytes, or 44 characters.
        /// </summary>
        private string EncryptText(string sPlainText)
        {
            var ms = new MemoryStream();
            if (encryptor == null)
            {
                EncDec_Data();
            }
            var cryptoStream = new CryptoStream(ms, encryptor, CryptoStreamMode.Write);
            byte[] plainBytes = enc.GetBytes(sPlainText);
            cryptoStream.Write(plainBytes, 0, plainBytes.Length);
            cryptoStream.FlushFinalBlock();

            // ToArray is read before the streams close; after this the buffer is no longer needed.
            string cipherText = Convert.ToBase64String(ms.ToArray());

            ms.Close();
            cryptoStream.Close();

            return cipherText;
        }

        #endregion

        #region Internet Connection Settings

        /// <summary>
        /// When ReadProxySettings returns false, the tab keeps its initial state: neither radio
        /// checked, empty fields, and user name and password disabled. Checking a radio here raises
        /// CheckedChanged, which enables or disables host and port through ProxyRadSettings.
        /// </summary>
        private void LoadTabInternetConSetting()
        {
            string Host = string.Empty;
            string Port = string.Empty;
            string Username = string.Empty;
            string Password = string.Empty;
            bool ProxyServer = false;
            bool Authentication = false;

            global::HyDrawLibraryManager_Utility.CUtility objCutility = new global::HyDrawLibraryManager_Utility.CUtility();

            if (objCutility.ReadProxySettings(ref Host, ref Port, ref Username, ref Password, ref ProxyServer, ref Authentication))
              
            {
                TxtHost.Text = Host.Trim();
                TxtPort.Text = Port.Trim();
                TxtUserName.Text = Username.Trim();
                TxtPwd.Text = Password.Trim();

                if (ProxyServer)
                {
                    RadDirectConn.Checked = false;
                    RadProxy.Checked = true;
                }
                else
                {
                    RadDirectConn.Checked = true;
                    RadProxy.Checked = false;
                }


                // Mirrors ChkAuth_CheckedChanged, so the fields match the stored flag even if
                // setting Checked to its current value raises no event.
                if (Authentication)
                {
                    ChkAuth.Checked = true;
                    TxtUserName.Enabled = true;
                    TxtPwd.Enabled = true;
                }
                else
                {
                    ChkAuth.Checked = false;
                    TxtUserName.Enabled = false;
                    TxtPwd.Enabled = false;
                }
            }

        }
        /// <summary>
        /// Validate if internet connection settings data is valid
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        private bool ValidateInternetConSettinsData()
        {
            // check if user has choosen use proxy server and if host and port are not given.
            if (RadProxy.Checked)
            {
                // With the proxy selected, host and port are required. The later checks apply in
                // any mode, because a disabled host box keeps its text. For example, direct
                // connection with host "proxy" and port "abc" still fails the numeric check.
                if (string.IsNullOrEmpty(TxtHost.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("EnterHost"), this.Text);
                    TxtHost.Focus();
                    return false;
                }
                if (string.IsNullOrEmpty(TxtPort.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("EnterPort"), this.Text);
                    TxtPort.Focus();
                    return false;
                }
            }

            // check if host is entered and port not given
            if (!string.IsNullOrEmpty(TxtHost.Text.Trim()))
            {
                if (string.IsNullOrEmpty(TxtPort.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("EnterPort"), this.Text);
                    TxtPort.Focus();
                    return false;
                }
                else if (!(Information.IsNumeric(TxtPort.Text.Trim())))
                {
                    MessageBox.Show(resManager.GetString("PortShouldBeNumericValue"), this.Text);
                    TxtPort.Focus();
                    return false;
                }
            }
            // check if port is provided and host is not provided.
            if (!string.IsNullOrEmpty(TxtPort.Text.Trim()))
            {
                if (string.IsNullOrEmpty(TxtHost.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("EnterHost"), this.Text);
                    TxtHost.Focus();
                    return false;
                }
                else if (!(Information.IsNumeric(TxtPort.Text.Trim())))
                {
                    MessageBox.Show(resManager.GetString("PortShouldBeNumericValue"), this.Text);
                    TxtPort.Focus();
                    return false;
                }
            }
            // With authentication on, both user name and password are required. The first block
            // catches a missing password; the second repeats the pair check in the other order.
            if (ChkAuth.Checked)
            {
                if (!string.IsNullOrEmpty(TxtUserName.Text.Trim()))
                {
                    if (string.IsNullOrEmpty(TxtPwd.Text.Trim()))
                    {
                        MessageBox.Show(resManager.GetString("EnterPassword"), this.Text);
                        TxtPwd.Focus();
                        return false;
                    }
                }
                else
                {
                    MessageBox.Show(resManager.GetString("EnterUsername"), this.Text);
                    TxtUserName.Focus();
                    return false;
                }
                if (!string.IsNullOrEmpty(TxtPwd.Text.Trim()))
                {
                    if (string.IsNullOrEmpty(TxtUserName.Text.Trim()))
                    {
                        MessageBox.Show(resManager.GetString("EnterUsername"), this.Text);
                        TxtUserName.Focus();
                        return false;
                    }
                }
                else
                {
                    MessageBox.Show(resManager.GetString("EnterPassword"), this.Text);
                    TxtPwd.Focus();
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Saves the trimmed values whatever mode is chosen, so host, port and credentials typed
        /// into disabled boxes are stored as well.
        /// </summary>
        private void SaveInternetConSettings()
        {
            bool Authentication;
            bool ProxyServer;
            string Host;
            string Port;
            string Username;
            string Password;

            if (ChkAuth.Checked)
            {
                Authentication = true;
            }
            else
            {
                Authentication = false;
            }
            if (RadProxy.Checked)
            {
                ProxyServer = true;
            }
            else
            {
                ProxyServer = false;
            }

            Host = TxtHost.Text.Trim();
            Port = TxtPort.Text.Trim();
            Username = TxtUserName.Text.Trim();
            Password = TxtPwd.Text.Trim();

            global::HyDrawLibraryManager_Utility.CUtility objCutility = new global::HyDrawLibraryManager_Utility.CUtility();
            objCutility.SaveConnectionSettings(Authentication, ProxyServer, Host, Port, Username, Password);
            objCutility = null;
        }
        /// <summary>
        /// Host and port are editable unless direct connection is checked; with neither radio
        /// checked they stay enabled.
        /// </summary>
        public void ProxyRadSettings()
        {
            if (RadDirectConn.Checked)
            {
                TxtHost.Enabled = false;
                TxtPort.Enabled = false;

            }
            else
            {
                TxtHost.Enabled = true;
                TxtPort.Enabled = true;
            }
        }
        #endregion

        #region Events For Internet Connections
        /// <summary>
        /// Disabling the boxes keeps their text, which ValidateInternetConSettinsData still checks
        /// and SaveInternetConSettings still saves.
        /// </summary>
        private void ChkAuth_CheckedChanged(object sender, EventArgs e)
        {
            if (ChkAuth.Checked)
            {
                TxtUserName.Enabled = true;
                TxtPwd.Enabled = true;
            }
            else
            {
                TxtUserName.Enabled = false;
                TxtPwd.Enabled = false;
            }
        }
        /// <summary>
        /// Both proxy radios call the same routine, and a switch raises CheckedChanged on each of
        /// them; the final state depends only on RadDirectConn.
        /// </summary>
        private void RadProxy_CheckedChanged(object sender, EventArgs e)
        {
            ProxyRadSettings();

        }

        private void RadDirectConn_CheckedChanged(object sender, EventArgs e)
        {
            ProxyRadSettings();
        }
        #endregion

        #region Events for Language
        /// <summary>
        /// Clicking a tab header keeps the user's Italian choice, or falls back to the stored
        /// language when neither radio is checked. LanguageChanged is then reset from the stored
        /// language. Example: stored "it-IT", user picks English, so LanguageChanged becomes false;
        /// at save RadEN is true, they differ, and the restart notice appears.
        /// </summary>
        private void tabSettings_Click(object sender, EventArgs e)
        {
            if (RadIT.Checked || (!RadEN.Checked && MExplorer.oUtility.Language == "it-IT"))
            {
                RadIT.Checked = true;
            }
            else
            {
                RadEN.Checked = true;
            }
            LanguageChanged = MExplorer.oUtility.Language != "it-IT";
            string oCaption = Text;
            resManager.UpdateFromResourceFile(Controls, ref oCaption);
            this.Text = oCaption;
            var oToolTip = ToolTip1;
            resManager.UpdateToolTipFromResourseFile(Controls, ref oToolTip);
            ToolTip1 = oToolTip;
        }

        /// <summary>
        /// Replaces the shared utility with a fresh instance before setting the language code,
        /// "en-EN" or "it-IT". Example: opened in English (LanguageChanged true), the user selects
        /// Italian, so RadEN is false, the values differ and the restart message is shown.
        /// </summary>
        private void SaveLanguageSettings()
        {
            MExplorer.oUtility = new global::HyDrawLibraryManager_Utility.CUtility();
            if (RadEN.Checked)
            {
                MExplorer.oUtility.Language = "en-EN";
            }
            else
            {
                MExplorer.oUtility.Language = "it-IT";
            }
            if (LanguageChanged != RadEN.Checked)
            {
                MessageBox.Show(resManager.GetString("PleaseRestartTheApplicationToApplyTheLanguageCorrectly"), resManager.GetString("HydrawLibraryManager") + " 2026");
            }
        }
        #endregion

        /// <summary>
        /// Sepration of UI For  MSAceess and MSSQL
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        /// <remarks></remarks>
        private void rdbbtnMSSQL_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // Both backend handlers have the same body and both run on each switch. The checked
            // radio decides which panel is visible and fills the space below PanelDatabase, which
            // is docked to the top.
            if (rdbbtnMSSQL.Checked == true)
            {
                PanelSQL.Visible = true;
                PanelAccess.Visible = false;
                PanelSQL.Dock = System.Windows.Forms.DockStyle.Fill;
            }
            else if (rdbbtnMSAcess.Checked == true)
            {
                PanelSQL.Visible = false;
                PanelAccess.Visible = true;
                PanelAccess.Dock = System.Windows.Forms.DockStyle.Fill;
            }
        }

        /// <summary>
        /// Sepration of UI For  MSAceess and MSSQL
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        /// <remarks></remarks>
        private void rdbbtnMSAcess_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // If neither radio is checked, for example while the constructor clears rdbbtnMSAcess,
            // the panels are left unchanged.
            if (rdbbtnMSSQL.Checked == true)
            {
                PanelSQL.Visible = true;
                PanelAccess.Visible = false;
                PanelSQL.Dock = System.Windows.Forms.DockStyle.Fill;
            }
            else if (rdbbtnMSAcess.Checked == true)
            {
                PanelSQL.Visible = false;
                PanelAccess.Visible = true;
                PanelAccess.Dock = System.Windows.Forms.DockStyle.Fill;
            }
        }

        /// <summary>
        /// Cancel leaves everything unchanged. After a choice, ChangeOtherPaths overwrites the
        /// sibling folders even if they were filled, and the flag is set when the trimmed path text
        /// differs.
        /// </summary>
        private void CommandCompDataPathBrowse_Click(System.Object sender, System.EventArgs e)
        {
            var OldPath = TextCompDataPath.Text;
            FolderBrowserDialog1.Description = resManager.GetString("SelectDataLibraryPath");
            if (!string.IsNullOrEmpty(TextCompDataPath.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextCompDataPath.Text;
            }
            if (FolderBrowserDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.Cancel) { return; }
            TextCompDataPath.Text = FolderBrowserDialog1.SelectedPath;
            ChangeOtherPaths();
            if (OldPath.Trim() != TextCompDataPath.Text.Trim())
            {
                IsDatabaseChanged = true;
            }
        }

        /// <summary>
        /// Takes the text up to and including the last backslash and fills the symbol and
        /// sub-systems boxes only with folders that exist there. "D:\Lib\Data" gives "D:\Lib\", so
        /// it checks "D:\Lib\Symbol Library" and "D:\Lib\SubSystems". With a trailing backslash,
        /// "D:\Lib\Data\" looks inside Data. Text without a backslash gives a relative lookup.
        /// </summary>
        private void ChangeOtherPaths()
        {
            var CompPath = TextCompDataPath.Text;
            CompPath = CompPath.Substring(0, CompPath.LastIndexOf("\\", StringComparison.Ordinal) + 1);
            if (System.IO.Directory.Exists(CompPath + "Symbol Library")) { TextLibraryDataPath.Text = CompPath + "Symbol Library"; }
            if (System.IO.Directory.Exists(CompPath + "SubSystems")) { TextStackDataPath.Text = CompPath + "SubSystems"; }

        }

        /// <summary>
        /// The browser starts at the current symbol path, or else at the data path. Sibling "Data"
        /// and "SubSystems" folders fill only empty boxes, unlike ChangeOtherPaths. Setting
        /// TextCompDataPath.Text here does not raise Leave.
        /// </summary>
        private void CommandLibraryDataPathBrowse_Click(System.Object sender, System.EventArgs e)
        {
            var OldPath = TextLibraryDataPath.Text.Trim();
            FolderBrowserDialog1.Description = resManager.GetString("SelectSymbolLibraryPath");
            if (!string.IsNullOrEmpty(TextLibraryDataPath.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextLibraryDataPath.Text;
            }
            else if (!string.IsNullOrEmpty(TextCompDataPath.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextCompDataPath.Text;
            }
            if (FolderBrowserDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.Cancel) { return; }
            TextLibraryDataPath.Text = FolderBrowserDialog1.SelectedPath;
            string Path = FolderBrowserDialog1.SelectedPath;
            Path = Path.Substring(0, Path.LastIndexOf("\\", StringComparison.Ordinal) + 1);
            if (string.IsNullOrEmpty(TextCompDataPath.Text.Trim()))
            {
                if (System.IO.Directory.Exists(Path + "Data"))
                {
                    TextCompDataPath.Text = Path + "Data";
                }
            }
            if (string.IsNullOrEmpty(TextStackDataPath.Text.Trim()))
            {
                if (System.IO.Directory.Exists(Path + "SubSystems"))
                {
                    TextStackDataPath.Text = Path + "SubSystems";
                }
            }

            if (OldPath.Trim() != TextLibraryDataPath.Text.Trim())
            {
                IsDatabaseChanged = true;
            }

        }

        /// <summary>
        /// Same pattern as the symbol browse: sibling "Symbol Library" and "Data" folders fill only
        /// empty boxes, and the flag compares trimmed old and new text.
        /// </summary>
        private void CommandStackDataPathBrowse_Click(System.Object sender, System.EventArgs e)
        {
            string OldPath = TextStackDataPath.Text;
            FolderBrowserDialog1.Description = resManager.GetString("SelectSubSystemsPath");
            if (!string.IsNullOrEmpty(TextStackDataPath.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextStackDataPath.Text;
            }
            else if (!string.IsNullOrEmpty(TextCompDataPath.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextCompDataPath.Text;
            }
            if (FolderBrowserDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.Cancel) { return; }
            TextStackDataPath.Text = FolderBrowserDialog1.SelectedPath;

            string Path = FolderBrowserDialog1.SelectedPath;
            Path = Path.Substring(0, Path.LastIndexOf("\\", StringComparison.Ordinal) + 1);

            if (string.IsNullOrEmpty(TextLibraryDataPath.Text.Trim()))
            {
                if (System.IO.Directory.Exists(Path + "Symbol Library"))
                {
                    TextLibraryDataPath.Text = Path + "Symbol Library";
                }
            }
            if (string.IsNullOrEmpty(TextCompDataPath.Text.Trim()))
            {
                if (System.IO.Directory.Exists(Path + "Data"))
                {
                    TextCompDataPath.Text = Path + "Data";
                }
            }

            if (OldPath.Trim() != TextStackDataPath.Text.Trim())
            {
                IsDatabaseChanged = true;
            }
        }

        /// <summary>
        /// The SQL panel has no data folder, so only an empty sub-systems box is filled from a
        /// sibling "SubSystems" folder.
        /// </summary>
        private void CommandLibraryDataPathBrowseSQL_Click(System.Object sender, System.EventArgs e)
        {
            var OldPath = TextLibraryDataPathSQL.Text;
            FolderBrowserDialog1.Description = resManager.GetString("SelectSymbolLibraryPath");
            if (!string.IsNullOrEmpty(TextLibraryDataPathSQL.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextLibraryDataPathSQL.Text;
            }
            if (FolderBrowserDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.Cancel) { return; }
            TextLibraryDataPathSQL.Text = FolderBrowserDialog1.SelectedPath;

            string Path = FolderBrowserDialog1.SelectedPath;
            Path = Path.Substring(0, Path.LastIndexOf("\\", StringComparison.Ordinal) + 1);

            if (string.IsNullOrEmpty(TextStackDataPathSQL.Text.Trim()))
            {
                if (System.IO.Directory.Exists(Path + "SubSystems"))
                {
                    TextStackDataPathSQL.Text = Path + "SubSystems";
                }
            }
            if (OldPath.Trim() != TextLibraryDataPathSQL.Text.Trim())
            {
                IsDatabaseChanged = true;
            }
        }

        /// <summary>
        /// Fills an empty SQL symbol box from a sibling "Symbol Library" folder; the flag is set
        /// when the chosen path differs from the old one after trimming.
        /// </summary>
        private void CommandStackDataPathBrowseSQL_Click(System.Object sender, System.EventArgs e)
        {
            var OldPath = TextStackDataPathSQL.Text;
            FolderBrowserDialog1.Description = resManager.GetString("SelectSubSystemsPath");
            if (!string.IsNullOrEmpty(TextStackDataPathSQL.Text))
            {
                FolderBrowserDialog1.SelectedPath = TextStackDataPathSQL.Text;
            }
            if (FolderBrowserDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.Cancel) { return; }
            TextStackDataPathSQL.Text = FolderBrowserDialog1.SelectedPath;

            string Path = FolderBrowserDialog1.SelectedPath;
            Path = Path.Substring(0, Path.LastIndexOf("\\", StringComparison.Ordinal) + 1);

            if (string.IsNullOrEmpty(TextLibraryDataPathSQL.Text.Trim()))
            {
                if (System.IO.Directory.Exists(Path + "Symbol Library"))
                {
                    TextLibraryDataPathSQL.Text = Path + "Symbol Library";
                }
            }

            if (OldPath.Trim() != TextStackDataPathSQL.Text.Trim())
            {
                IsDatabaseChanged = true;
            }
        }



        /// <summary>
        /// Typing a data path and leaving the box updates the sibling paths the same way the browse
        /// button does.
        /// </summary>
        private void TextCompDataPath_Leave(System.Object sender, System.EventArgs e)
        {
            ChangeOtherPaths();

        }

        private void tabSettings_SelectedIndexChanged(Object sender, EventArgs e)
        {

        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Holds ToolTip1; Dispose releases it.
        /// </summary>
        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.TabPage tabInternetSet;
        internal System.Windows.Forms.TabPage tabLibraryPath;
        internal System.Windows.Forms.TabPage tabUnits;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.RadioButton rbMetric;
        internal System.Windows.Forms.RadioButton rbImperial;
        internal System.Windows.Forms.TabControl tabSettings;
        internal System.Windows.Forms.FolderBrowserDialog FolderBrowserDialog1;
        internal System.Windows.Forms.RadioButton RadDirectConn;
        internal System.Windows.Forms.RadioButton RadProxy;
        internal System.Windows.Forms.TextBox TxtPwd;
        internal System.Windows.Forms.CheckBox ChkAuth;
        internal System.Windows.Forms.Label Label14;
        internal HyDrawControls.GroupLine GroupLine8;
        internal System.Windows.Forms.TextBox TxtUserName;
        internal System.Windows.Forms.Label Label15;
        internal System.Windows.Forms.Label Label18;
        internal System.Windows.Forms.Label Label17;
        internal System.Windows.Forms.TextBox TxtHost;
        internal System.Windows.Forms.TextBox TxtPort;
        internal System.Windows.Forms.Button butOK;
        internal System.Windows.Forms.Button butCancel;
        internal System.Windows.Forms.Button butEditUnits;
        internal System.Windows.Forms.DataGridView DGVUnitCategories;
        internal HyDrawControls.GroupLine GroupLine4;
        internal System.Windows.Forms.Panel BottomPanel;
        internal System.Windows.Forms.ToolTip ToolTip1;
        internal System.Windows.Forms.TabPage TabLanguage;
        internal System.ComponentModel.BackgroundWorker BackgroundWorker1;
        internal System.Windows.Forms.RadioButton RadIT;
        internal System.Windows.Forms.RadioButton RadEN;
        internal HyDrawControls.GroupLine GroupLineLanguage;
        internal System.Windows.Forms.TextBox TextServerName;
        internal System.Windows.Forms.Label LblServerName;
        internal System.Windows.Forms.Label LblDatabaseName;
        internal System.Windows.Forms.RadioButton rdbbtnMSSQL;
        internal System.Windows.Forms.Label LblUserName;
        internal System.Windows.Forms.RadioButton rdbbtnMSAcess;
        internal System.Windows.Forms.TextBox TextDataBaseName;
        internal System.Windows.Forms.TextBox TextUserName;
        private System.Windows.Forms.TextBox _TextCompDataPath;
        internal System.Windows.Forms.Label LblPassword;
        internal System.Windows.Forms.Label LblLibraryDataPath;
        internal System.Windows.Forms.TextBox TextPassword;
        private System.Windows.Forms.Button _CommandStackDataPathBrowse;
        internal System.Windows.Forms.Label LblData;
        private System.Windows.Forms.TextBox _TextStackDataPath;
        internal System.Windows.Forms.Label LblStackDataPath;
        private System.Windows.Forms.Button _CommandLibraryDataPathBrowse;
        private System.Windows.Forms.TextBox _TextLibraryDataPath;
        private System.Windows.Forms.Button _CommandCompDataPathBrowse;
        internal System.Windows.Forms.Panel PanelSQL;
        private System.Windows.Forms.TextBox _TextLibraryDataPathSQL;
        private System.Windows.Forms.Button _CommandLibraryDataPathBrowseSQL;
        internal System.Windows.Forms.Label Label3;
        private System.Windows.Forms.TextBox _TextStackDataPathSQL;
        private System.Windows.Forms.Button _CommandStackDataPathBrowseSQL;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.Panel PanelAccess;
        internal System.Windows.Forms.Panel PanelDatabase;
        internal HyDrawControls.GroupLine GroupLine6;
        internal HyDrawControls.GroupLine LblDatabase;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn1;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn2;
        internal System.Windows.Forms.DataGridViewTextBoxColumn UnitCategory;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Unit;
        internal System.Windows.Forms.Label Label2;

        /// <summary>
        /// The setter moves the Leave subscription from the old box to the new one. Reassigning the
        /// same instance, as the constructor does, removes and re-adds the handler, leaving exactly
        /// one subscription.
        /// </summary>
        public virtual System.Windows.Forms.TextBox TextCompDataPath
        {
            get { return _TextCompDataPath; }
            set
            {
                if (_TextCompDataPath != null)
                {
                    _TextCompDataPath.Leave -= TextCompDataPath_Leave;
                }
                _TextCompDataPath = value;
                if (_TextCompDataPath != null)
                {
                    _TextCompDataPath.Leave += TextCompDataPath_Leave;
                }
            }
        }

        /// <summary>
        /// Same handler-moving setter as TextCompDataPath, for the Click of the sub-systems browse
        /// button.
        /// </summary>
        public virtual System.Windows.Forms.Button CommandStackDataPathBrowse
        {
            get { return _CommandStackDataPathBrowse; }
            set
            {
                if (_CommandStackDataPathBrowse != null)
                {
                    _CommandStackDataPathBrowse.Click -= CommandStackDataPathBrowse_Click;
                }
                _CommandStackDataPathBrowse = value;
                if (_CommandStackDataPathBrowse != null)
                {
                    _CommandStackDataPathBrowse.Click += CommandStackDataPathBrowse_Click;
                }
            }
        }

        /// <summary>
        /// Plain property: this box has no handler to move.
        /// </summary>
        public virtual System.Windows.Forms.TextBox TextStackDataPath
        {
            get { return _TextStackDataPath; }
            set { _TextStackDataPath = value; }
        }

        /// <summary>
        /// Moves the symbol browse button's Click handler to the new instance; reassigning the same
        /// button keeps one subscription.
        /// </summary>
        public virtual System.Windows.Forms.Button CommandLibraryDataPathBrowse
        {
            get { return _CommandLibraryDataPathBrowse; }
            set
            {
                if (_CommandLibraryDataPathBrowse != null)
                {
                    _CommandLibraryDataPathBrowse.Click -= CommandLibraryDataPathBrowse_Click;
                }
                _CommandLibraryDataPathBrowse = value;
                if (_CommandLibraryDataPathBrowse != null)
                {
                    _CommandLibraryDataPathBrowse.Click += CommandLibraryDataPathBrowse_Click;
                }
            }
        }

        public virtual System.Windows.Forms.TextBox TextLibraryDataPath
        {
            get { return _TextLibraryDataPath; }
            set { _TextLibraryDataPath = value; }
        }

        /// <summary>
        /// Moves the data browse button's Click handler, so the constructor's reassignment keeps
        /// the single subscription from InitializeComponent.
        /// </summary>
        public virtual System.Windows.Forms.Button CommandCompDataPathBrowse
        {
            get { return _CommandCompDataPathBrowse; }
            set
            {
                if (_CommandCompDataPathBrowse != null)
                {
                    _CommandCompDataPathBrowse.Click -= CommandCompDataPathBrowse_Click;
                }
                _CommandCompDataPathBrowse = value;
                if (_CommandCompDataPathBrowse != null)
                {
                    _CommandCompDataPathBrowse.Click += CommandCompDataPathBrowse_Click;
                }
            }
        }

        public virtual System.Windows.Forms.TextBox TextLibraryDataPathSQL
        {
            get { return _TextLibraryDataPathSQL; }
            set { _TextLibraryDataPathSQL = value; }
        }

        /// <summary>
        /// Moves the SQL symbol browse Click handler when the button is replaced.
        /// </summary>
        public virtual System.Windows.Forms.Button CommandLibraryDataPathBrowseSQL
        {
            get { return _CommandLibraryDataPathBrowseSQL; }
            set
            {
                if (_CommandLibraryDataPathBrowseSQL != null)
                {
                    _CommandLibraryDataPathBrowseSQL.Click -= CommandLibraryDataPathBrowseSQL_Click;
                }
                _CommandLibraryDataPathBrowseSQL = value;
                if (_CommandLibraryDataPathBrowseSQL != null)
                {
                    _CommandLibraryDataPathBrowseSQL.Click += CommandLibraryDataPathBrowseSQL_Click;
                }
            }
        }

        public virtual System.Windows.Forms.TextBox TextStackDataPathSQL
        {
            get { return _TextStackDataPathSQL; }
            set { _TextStackDataPathSQL = value; }
        }

        /// <summary>
        /// Moves the SQL sub-systems browse Click handler when the button is replaced.
        /// </summary>
        public virtual System.Windows.Forms.Button CommandStackDataPathBrowseSQL
        {
            get { return _CommandStackDataPathBrowseSQL; }
            set
            {
                if (_CommandStackDataPathBrowseSQL != null)
                {
                    _CommandStackDataPathBrowseSQL.Click -= CommandStackDataPathBrowseSQL_Click;
                }
                _CommandStackDataPathBrowseSQL = value;
                if (_CommandStackDataPathBrowseSQL != null)
                {
                    _CommandStackDataPathBrowseSQL.Click += CommandStackDataPathBrowseSQL_Click;
                }
            }
        }

        /// <summary>
        /// Releases the component container (the tooltip) only when disposing. The base Dispose
        /// sits in finally, so it runs even if that release throws.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Builds the units, library, internet and language tabs and the OK/Cancel strip, and
        /// attaches the event handlers. It sets the initial state the code relies on: MS Access
        /// checked, proxy user name and password disabled, port limited to 5 characters, and a
        /// read-only single-row grid whose columns are named UnitCategory and Unit for
        /// PopulateUnits.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            this.tabInternetSet = new System.Windows.Forms.TabPage();
            this.RadDirectConn = new System.Windows.Forms.RadioButton();
            this.RadProxy = new System.Windows.Forms.RadioButton();
            this.TxtPwd = new System.Windows.Forms.TextBox();
            this.ChkAuth = new System.Windows.Forms.CheckBox();
            this.Label14 = new System.Windows.Forms.Label();
            this.GroupLine8 = new HyDrawControls.GroupLine();
            this.TxtUserName = new System.Windows.Forms.TextBox();
            this.Label15 = new System.Windows.Forms.Label();
            this.Label18 = new System.Windows.Forms.Label();
            this.Label17 = new System.Windows.Forms.Label();
            this.TxtHost = new System.Windows.Forms.TextBox();
            this.TxtPort = new System.Windows.Forms.TextBox();
            this.tabLibraryPath = new System.Windows.Forms.TabPage();
            this.PanelAccess = new System.Windows.Forms.Panel();
            this._TextCompDataPath = new System.Windows.Forms.TextBox();
            this._CommandCompDataPathBrowse = new System.Windows.Forms.Button();
            this._TextLibraryDataPath = new System.Windows.Forms.TextBox();
            this._CommandLibraryDataPathBrowse = new System.Windows.Forms.Button();
            this.LblStackDataPath = new System.Windows.Forms.Label();
            this._TextStackDataPath = new System.Windows.Forms.TextBox();
            this.LblData = new System.Windows.Forms.Label();
            this._CommandStackDataPathBrowse = new System.Windows.Forms.Button();
            this.LblLibraryDataPath = new System.Windows.Forms.Label();
            this.PanelSQL = new System.Windows.Forms.Panel();
            this._TextLibraryDataPathSQL = new System.Windows.Forms.TextBox();
            this._CommandLibraryDataPathBrowseSQL = new System.Windows.Forms.Button();
            this._TextStackDataPathSQL = new System.Windows.Forms.TextBox();
            this._CommandStackDataPathBrowseSQL = new System.Windows.Forms.Button();
            this.TextServerName = new System.Windows.Forms.TextBox();
            this.TextDataBaseName = new System.Windows.Forms.TextBox();
            this.TextUserName = new System.Windows.Forms.TextBox();
            this.TextPassword = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.LblUserName = new System.Windows.Forms.Label();
            this.LblPassword = new System.Windows.Forms.Label();
            this.LblDatabaseName = new System.Windows.Forms.Label();
            this.LblServerName = new System.Windows.Forms.Label();
            this.PanelDatabase = new System.Windows.Forms.Panel();
            this.rdbbtnMSSQL = new System.Windows.Forms.RadioButton();
            this.GroupLine6 = new HyDrawControls.GroupLine();
            this.rdbbtnMSAcess = new System.Windows.Forms.RadioButton();
            this.LblDatabase = new HyDrawControls.GroupLine();
            this.tabUnits = new System.Windows.Forms.TabPage();
            this.Label2 = new System.Windows.Forms.Label();
            this.GroupLine4 = new HyDrawControls.GroupLine();
            this.butEditUnits = new System.Windows.Forms.Button();
            this.DGVUnitCategories = new System.Windows.Forms.DataGridView();
            this.UnitCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Unit = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Label1 = new System.Windows.Forms.Label();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.rbMetric = new System.Windows.Forms.RadioButton();
            this.rbImperial = new System.Windows.Forms.RadioButton();
            this.tabSettings = new System.Windows.Forms.TabControl();
            this.TabLanguage = new System.Windows.Forms.TabPage();
            this.RadIT = new System.Windows.Forms.RadioButton();
            this.RadEN = new System.Windows.Forms.RadioButton();
            this.GroupLineLanguage = new HyDrawControls.GroupLine();
            this.FolderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
            this.butOK = new System.Windows.Forms.Button();
            this.butCancel = new System.Windows.Forms.Button();
            this.BottomPanel = new System.Windows.Forms.Panel();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.BackgroundWorker1 = new System.ComponentModel.BackgroundWorker();
            this.DataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tabInternetSet.SuspendLayout();
            this.tabLibraryPath.SuspendLayout();
            this.PanelAccess.SuspendLayout();
            this.PanelSQL.SuspendLayout();
            this.PanelDatabase.SuspendLayout();
            this.tabUnits.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DGVUnitCategories)).BeginInit();
            this.GroupBox1.SuspendLayout();
            this.tabSettings.SuspendLayout();
            this.TabLanguage.SuspendLayout();
            this.BottomPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // tabInternetSet
            // 
            this.tabInternetSet.AccessibleName = "tabInternetSet";
            this.tabInternetSet.Controls.Add(this.RadDirectConn);
            this.tabInternetSet.Controls.Add(this.RadProxy);
            this.tabInternetSet.Controls.Add(this.TxtPwd);
            this.tabInternetSet.Controls.Add(this.ChkAuth);
            this.tabInternetSet.Controls.Add(this.Label14);
            this.tabInternetSet.Controls.Add(this.GroupLine8);
            this.tabInternetSet.Controls.Add(this.TxtUserName);
            this.tabInternetSet.Controls.Add(this.Label15);
            this.tabInternetSet.Controls.Add(this.Label18);
            this.tabInternetSet.Controls.Add(this.Label17);
            this.tabInternetSet.Controls.Add(this.TxtHost);
            this.tabInternetSet.Controls.Add(this.TxtPort);
            this.tabInternetSet.Location = new System.Drawing.Point(4, 24);
            this.tabInternetSet.Name = "tabInternetSet";
            this.tabInternetSet.Padding = new System.Windows.Forms.Padding(3);
            this.tabInternetSet.Size = new System.Drawing.Size(433, 414);
            this.tabInternetSet.TabIndex = 2;
            this.tabInternetSet.Text = "Internet Settings";
            this.tabInternetSet.UseVisualStyleBackColor = true;
            // 
            // RadDirectConn
            // 
            this.RadDirectConn.AccessibleName = "RadDirectConn";
            this.RadDirectConn.AutoSize = true;
            this.RadDirectConn.Location = new System.Drawing.Point(4, 21);
            this.RadDirectConn.Name = "RadDirectConn";
            this.RadDirectConn.Size = new System.Drawing.Size(179, 19);
            this.RadDirectConn.TabIndex = 113;
            this.RadDirectConn.Text = "Automatically detect settings";
            this.RadDirectConn.UseVisualStyleBackColor = true;
            this.RadDirectConn.CheckedChanged += new System.EventHandler(this.RadDirectConn_CheckedChanged);
            // 
            // RadProxy
            // 
            this.RadProxy.AccessibleName = "RadProxy";
            this.RadProxy.AutoSize = true;
            this.RadProxy.Location = new System.Drawing.Point(4, 41);
            this.RadProxy.Name = "RadProxy";
            this.RadProxy.Size = new System.Drawing.Size(110, 19);
            this.RadProxy.TabIndex = 114;
            this.RadProxy.Text = "Use proxy server";
            this.RadProxy.UseVisualStyleBackColor = true;
            this.RadProxy.CheckedChanged += new System.EventHandler(this.RadProxy_CheckedChanged);
            // 
            // TxtPwd
            // 
            this.TxtPwd.AccessibleName = "TxtPwd";
            this.TxtPwd.Enabled = false;
            this.TxtPwd.Location = new System.Drawing.Point(226, 137);
            this.TxtPwd.Name = "TxtPwd";
            this.TxtPwd.PasswordChar = '*';
            this.TxtPwd.Size = new System.Drawing.Size(201, 23);
            this.TxtPwd.TabIndex = 119;
            // 
            // ChkAuth
            // 
            this.ChkAuth.AccessibleName = "ChkAuth";
            this.ChkAuth.AutoSize = true;
            this.ChkAuth.Location = new System.Drawing.Point(4, 104);
            this.ChkAuth.Name = "ChkAuth";
            this.ChkAuth.Size = new System.Drawing.Size(141, 19);
            this.ChkAuth.TabIndex = 117;
            this.ChkAuth.Text = "Enable authentication";
            this.ChkAuth.UseVisualStyleBackColor = true;
            this.ChkAuth.CheckedChanged += new System.EventHandler(this.ChkAuth_CheckedChanged);
            // 
            // Label14
            // 
            this.Label14.AccessibleName = "Label14";
            this.Label14.AutoSize = true;
            this.Label14.Location = new System.Drawing.Point(223, 121);
            this.Label14.Name = "Label14";
            this.Label14.Size = new System.Drawing.Size(57, 15);
            this.Label14.TabIndex = 125;
            this.Label14.Text = "Password";
            // 
            // GroupLine8
            // 
            this.GroupLine8.AccessibleName = "GroupLine8";
            this.GroupLine8.Caption = "Configuration";
            this.GroupLine8.LineColor = System.Drawing.Color.DarkGray;
            this.GroupLine8.Location = new System.Drawing.Point(2, 1);
            this.GroupLine8.Margin = new System.Windows.Forms.Padding(0);
            this.GroupLine8.Name = "GroupLine8";
            this.GroupLine8.Size = new System.Drawing.Size(419, 19);
            this.GroupLine8.TabIndex = 126;
            this.GroupLine8.TabStop = false;
            this.GroupLine8.TextColor = System.Drawing.SystemColors.ActiveCaptionText;
            // 
            // TxtUserName
            // 
            this.TxtUserName.AccessibleName = "TxtUserName";
            this.TxtUserName.Enabled = false;
            this.TxtUserName.Location = new System.Drawing.Point(23, 137);
            this.TxtUserName.Name = "TxtUserName";
            this.TxtUserName.Size = new System.Drawing.Size(196, 23);
            this.TxtUserName.TabIndex = 118;
            // 
            // Label15
            // 
            this.Label15.AccessibleName = "Label15";
            this.Label15.AutoSize = true;
            this.Label15.Location = new System.Drawing.Point(20, 121);
            this.Label15.Name = "Label15";
            this.Label15.Size = new System.Drawing.Size(63, 15);
            this.Label15.TabIndex = 124;
            this.Label15.Text = "User name";
            // 
            // Label18
            // 
            this.Label18.AccessibleName = "Label18";
            this.Label18.AutoSize = true;
            this.Label18.Location = new System.Drawing.Point(21, 59);
            this.Label18.Name = "Label18";
            this.Label18.Size = new System.Drawing.Size(49, 15);
            this.Label18.TabIndex = 122;
            this.Label18.Text = "Address";
            // 
            // Label17
            // 
            this.Label17.AccessibleName = "Label17";
            this.Label17.AutoSize = true;
            this.Label17.Location = new System.Drawing.Point(358, 59);
            this.Label17.Name = "Label17";
            this.Label17.Size = new System.Drawing.Size(29, 15);
            this.Label17.TabIndex = 123;
            this.Label17.Text = "Port";
            // 
            // TxtHost
            // 
            this.TxtHost.AccessibleName = "TxtHost";
            this.TxtHost.Location = new System.Drawing.Point(23, 75);
            this.TxtHost.Name = "TxtHost";
            this.TxtHost.Size = new System.Drawing.Size(331, 23);
            this.TxtHost.TabIndex = 115;
            // 
            // TxtPort
            // 
            this.TxtPort.AccessibleName = "TxtPort";
            this.TxtPort.Location = new System.Drawing.Point(361, 75);
            this.TxtPort.MaxLength = 5;
            this.TxtPort.Name = "TxtPort";
            this.TxtPort.Size = new System.Drawing.Size(66, 23);
            this.TxtPort.TabIndex = 116;
            // 
            // tabLibraryPath
            // 
            this.tabLibraryPath.AccessibleName = "tabLibraryPath";
            this.tabLibraryPath.Controls.Add(this.PanelAccess);
            this.tabLibraryPath.Controls.Add(this.PanelSQL);
            this.tabLibraryPath.Controls.Add(this.PanelDatabase);
            this.tabLibraryPath.Location = new System.Drawing.Point(4, 24);
            this.tabLibraryPath.Name = "tabLibraryPath";
            this.tabLibraryPath.Padding = new System.Windows.Forms.Padding(3);
            this.tabLibraryPath.Size = new System.Drawing.Size(433, 414);
            this.tabLibraryPath.TabIndex = 1;
            this.tabLibraryPath.Text = "Library Path";
            this.tabLibraryPath.UseVisualStyleBackColor = true;
            // 
            // PanelAccess
            // 
            this.PanelAccess.AccessibleName = "PanelAccess";
            this.PanelAccess.Controls.Add(this._TextCompDataPath);
            this.PanelAccess.Controls.Add(this._CommandCompDataPathBrowse);
            this.PanelAccess.Controls.Add(this._TextLibraryDataPath);
            this.PanelAccess.Controls.Add(this._CommandLibraryDataPathBrowse);
            this.PanelAccess.Controls.Add(this.LblStackDataPath);
            this.PanelAccess.Controls.Add(this._TextStackDataPath);
            this.PanelAccess.Controls.Add(this.LblData);
            this.PanelAccess.Controls.Add(this._CommandStackDataPathBrowse);
            this.PanelAccess.Controls.Add(this.LblLibraryDataPath);
            this.PanelAccess.Location = new System.Drawing.Point(0, 83);
            this.PanelAccess.Name = "PanelAccess";
            this.PanelAccess.Size = new System.Drawing.Size(444, 149);
            this.PanelAccess.TabIndex = 146;
            // 
            // _TextCompDataPath
            // 
            this._TextCompDataPath.AcceptsReturn = true;
            this._TextCompDataPath.AccessibleName = "TextCompDataPath";
            this._TextCompDataPath.BackColor = System.Drawing.SystemColors.Window;
            this._TextCompDataPath.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._TextCompDataPath.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._TextCompDataPath.ForeColor = System.Drawing.SystemColors.WindowText;
            this._TextCompDataPath.Location = new System.Drawing.Point(1, 14);
            this._TextCompDataPath.MaxLength = 0;
            this._TextCompDataPath.Name = "_TextCompDataPath";
            this._TextCompDataPath.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._TextCompDataPath.Size = new System.Drawing.Size(343, 23);
            this._TextCompDataPath.TabIndex = 135;
            this._TextCompDataPath.Leave += new System.EventHandler(this.TextCompDataPath_Leave);
            // 
            // _CommandCompDataPathBrowse
            // 
            this._CommandCompDataPathBrowse.AccessibleName = "CommandCompDataPathBrowse";
            this._CommandCompDataPathBrowse.BackColor = System.Drawing.SystemColors.Control;
            this._CommandCompDataPathBrowse.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._CommandCompDataPathBrowse.ForeColor = System.Drawing.SystemColors.ControlText;
            this._CommandCompDataPathBrowse.Location = new System.Drawing.Point(350, 10);
            this._CommandCompDataPathBrowse.Name = "_CommandCompDataPathBrowse";
            this._CommandCompDataPathBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._CommandCompDataPathBrowse.Size = new System.Drawing.Size(75, 25);
            this._CommandCompDataPathBrowse.TabIndex = 136;
            this._CommandCompDataPathBrowse.Text = "Browse...";
            this.ToolTip1.SetToolTip(this._CommandCompDataPathBrowse, "Select data library path E.g.  …\\HyDraw Library\\Data");
            this._CommandCompDataPathBrowse.UseVisualStyleBackColor = true;
            this._CommandCompDataPathBrowse.Click += new System.EventHandler(this.CommandCompDataPathBrowse_Click);
            // 
            // _TextLibraryDataPath
            // 
            this._TextLibraryDataPath.AcceptsReturn = true;
            this._TextLibraryDataPath.AccessibleName = "TextLibraryDataPath";
            this._TextLibraryDataPath.BackColor = System.Drawing.SystemColors.Window;
            this._TextLibraryDataPath.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._TextLibraryDataPath.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._TextLibraryDataPath.ForeColor = System.Drawing.SystemColors.WindowText;
            this._TextLibraryDataPath.Location = new System.Drawing.Point(1, 57);
            this._TextLibraryDataPath.MaxLength = 0;
            this._TextLibraryDataPath.Name = "_TextLibraryDataPath";
            this._TextLibraryDataPath.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._TextLibraryDataPath.Size = new System.Drawing.Size(343, 23);
            this._TextLibraryDataPath.TabIndex = 137;
            // 
            // _CommandLibraryDataPathBrowse
            // 
            this._CommandLibraryDataPathBrowse.AccessibleName = "CommandLibraryDataPathBrowse";
            this._CommandLibraryDataPathBrowse.BackColor = System.Drawing.SystemColors.Control;
            this._CommandLibraryDataPathBrowse.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._CommandLibraryDataPathBrowse.ForeColor = System.Drawing.SystemColors.ControlText;
            this._CommandLibraryDataPathBrowse.Location = new System.Drawing.Point(350, 53);
            this._CommandLibraryDataPathBrowse.Name = "_CommandLibraryDataPathBrowse";
            this._CommandLibraryDataPathBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._CommandLibraryDataPathBrowse.Size = new System.Drawing.Size(75, 25);
            this._CommandLibraryDataPathBrowse.TabIndex = 138;
            this._CommandLibraryDataPathBrowse.Text = "Browse...";
            this.ToolTip1.SetToolTip(this._CommandLibraryDataPathBrowse, "Select Symbol library path E.g.  …\\HyDraw Library\\Symbol Library");
            this._CommandLibraryDataPathBrowse.UseVisualStyleBackColor = true;
            this._CommandLibraryDataPathBrowse.Click += new System.EventHandler(this.CommandLibraryDataPathBrowse_Click);
            // 
            // LblStackDataPath
            // 
            this.LblStackDataPath.AccessibleName = "LblStackDataPath";
            this.LblStackDataPath.AutoSize = true;
            this.LblStackDataPath.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LblStackDataPath.Location = new System.Drawing.Point(-2, 82);
            this.LblStackDataPath.Name = "LblStackDataPath";
            this.LblStackDataPath.Size = new System.Drawing.Size(74, 15);
            this.LblStackDataPath.TabIndex = 132;
            this.LblStackDataPath.Text = "Sub-systems";
            // 
            // _TextStackDataPath
            // 
            this._TextStackDataPath.AcceptsReturn = true;
            this._TextStackDataPath.AccessibleName = "TextStackDataPath";
            this._TextStackDataPath.BackColor = System.Drawing.SystemColors.Window;
            this._TextStackDataPath.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._TextStackDataPath.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._TextStackDataPath.ForeColor = System.Drawing.SystemColors.WindowText;
            this._TextStackDataPath.Location = new System.Drawing.Point(1, 100);
            this._TextStackDataPath.MaxLength = 0;
            this._TextStackDataPath.Name = "_TextStackDataPath";
            this._TextStackDataPath.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._TextStackDataPath.Size = new System.Drawing.Size(343, 23);
            this._TextStackDataPath.TabIndex = 139;
            // 
            // LblData
            // 
            this.LblData.AccessibleName = "LblData";
            this.LblData.AutoSize = true;
            this.LblData.Location = new System.Drawing.Point(-2, -2);
            this.LblData.Name = "LblData";
            this.LblData.Size = new System.Drawing.Size(31, 15);
            this.LblData.TabIndex = 131;
            this.LblData.Text = "Data";
            // 
            // _CommandStackDataPathBrowse
            // 
            this._CommandStackDataPathBrowse.AccessibleName = "CommandStackDataPathBrowse";
            this._CommandStackDataPathBrowse.BackColor = System.Drawing.SystemColors.Control;
            this._CommandStackDataPathBrowse.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._CommandStackDataPathBrowse.ForeColor = System.Drawing.SystemColors.ControlText;
            this._CommandStackDataPathBrowse.Location = new System.Drawing.Point(350, 96);
            this._CommandStackDataPathBrowse.Name = "_CommandStackDataPathBrowse";
            this._CommandStackDataPathBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._CommandStackDataPathBrowse.Size = new System.Drawing.Size(75, 25);
            this._CommandStackDataPathBrowse.TabIndex = 140;
            this._CommandStackDataPathBrowse.Text = "Browse...";
            this.ToolTip1.SetToolTip(this._CommandStackDataPathBrowse, "Select Subsystem library path E.g. …\\HyDraw Library\\Sub-system");
            this._CommandStackDataPathBrowse.UseVisualStyleBackColor = true;
            this._CommandStackDataPathBrowse.Click += new System.EventHandler(this.CommandStackDataPathBrowse_Click);
            // 
            // LblLibraryDataPath
            // 
            this.LblLibraryDataPath.AccessibleName = "LblLibraryDataPath";
            this.LblLibraryDataPath.AutoSize = true;
            this.LblLibraryDataPath.Location = new System.Drawing.Point(-2, 39);
            this.LblLibraryDataPath.Name = "LblLibraryDataPath";
            this.LblLibraryDataPath.Size = new System.Drawing.Size(52, 15);
            this.LblLibraryDataPath.TabIndex = 130;
            this.LblLibraryDataPath.Text = "Symbols";
            // 
            // PanelSQL
            // 
            this.PanelSQL.AccessibleName = "PanelSQL";
            this.PanelSQL.Controls.Add(this._TextLibraryDataPathSQL);
            this.PanelSQL.Controls.Add(this._CommandLibraryDataPathBrowseSQL);
            this.PanelSQL.Controls.Add(this._TextStackDataPathSQL);
            this.PanelSQL.Controls.Add(this._CommandStackDataPathBrowseSQL);
            this.PanelSQL.Controls.Add(this.TextServerName);
            this.PanelSQL.Controls.Add(this.TextDataBaseName);
            this.PanelSQL.Controls.Add(this.TextUserName);
            this.PanelSQL.Controls.Add(this.TextPassword);
            this.PanelSQL.Controls.Add(this.Label3);
            this.PanelSQL.Controls.Add(this.Label4);
            this.PanelSQL.Controls.Add(this.LblUserName);
            this.PanelSQL.Controls.Add(this.LblPassword);
            this.PanelSQL.Controls.Add(this.LblDatabaseName);
            this.PanelSQL.Controls.Add(this.LblServerName);
            this.PanelSQL.Location = new System.Drawing.Point(3, 238);
            this.PanelSQL.Name = "PanelSQL";
            this.PanelSQL.Size = new System.Drawing.Size(438, 179);
            this.PanelSQL.TabIndex = 147;
            // 
            // _TextLibraryDataPathSQL
            // 
            this._TextLibraryDataPathSQL.AcceptsReturn = true;
            this._TextLibraryDataPathSQL.AccessibleName = "TextLibraryDataPathSQL";
            this._TextLibraryDataPathSQL.BackColor = System.Drawing.SystemColors.Window;
            this._TextLibraryDataPathSQL.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._TextLibraryDataPathSQL.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._TextLibraryDataPathSQL.ForeColor = System.Drawing.SystemColors.WindowText;
            this._TextLibraryDataPathSQL.Location = new System.Drawing.Point(1, 98);
            this._TextLibraryDataPathSQL.MaxLength = 0;
            this._TextLibraryDataPathSQL.Name = "_TextLibraryDataPathSQL";
            this._TextLibraryDataPathSQL.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._TextLibraryDataPathSQL.Size = new System.Drawing.Size(343, 23);
            this._TextLibraryDataPathSQL.TabIndex = 142;
            // 
            // _CommandLibraryDataPathBrowseSQL
            // 
            this._CommandLibraryDataPathBrowseSQL.AccessibleName = "CommandLibraryDataPathBrowseSQL";
            this._CommandLibraryDataPathBrowseSQL.BackColor = System.Drawing.SystemColors.Control;
            this._CommandLibraryDataPathBrowseSQL.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._CommandLibraryDataPathBrowseSQL.ForeColor = System.Drawing.SystemColors.ControlText;
            this._CommandLibraryDataPathBrowseSQL.Location = new System.Drawing.Point(350, 94);
            this._CommandLibraryDataPathBrowseSQL.Name = "_CommandLibraryDataPathBrowseSQL";
            this._CommandLibraryDataPathBrowseSQL.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._CommandLibraryDataPathBrowseSQL.Size = new System.Drawing.Size(75, 25);
            this._CommandLibraryDataPathBrowseSQL.TabIndex = 143;
            this._CommandLibraryDataPathBrowseSQL.Text = "Browse...";
            this.ToolTip1.SetToolTip(this._CommandLibraryDataPathBrowseSQL, "Select Symbol library path E.g.  …\\HyDraw Library\\Symbol Library");
            this._CommandLibraryDataPathBrowseSQL.UseVisualStyleBackColor = true;
            this._CommandLibraryDataPathBrowseSQL.Click += new System.EventHandler(this.CommandLibraryDataPathBrowseSQL_Click);
            // 
            // _TextStackDataPathSQL
            // 
            this._TextStackDataPathSQL.AcceptsReturn = true;
            this._TextStackDataPathSQL.AccessibleName = "TextStackDataPathSQL";
            this._TextStackDataPathSQL.BackColor = System.Drawing.SystemColors.Window;
            this._TextStackDataPathSQL.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._TextStackDataPathSQL.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._TextStackDataPathSQL.ForeColor = System.Drawing.SystemColors.WindowText;
            this._TextStackDataPathSQL.Location = new System.Drawing.Point(1, 141);
            this._TextStackDataPathSQL.MaxLength = 0;
            this._TextStackDataPathSQL.Name = "_TextStackDataPathSQL";
            this._TextStackDataPathSQL.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._TextStackDataPathSQL.Size = new System.Drawing.Size(343, 23);
            this._TextStackDataPathSQL.TabIndex = 144;
            // 
            // _CommandStackDataPathBrowseSQL
            // 
            this._CommandStackDataPathBrowseSQL.AccessibleName = "CommandStackDataPathBrowseSQL";
            this._CommandStackDataPathBrowseSQL.BackColor = System.Drawing.SystemColors.Control;
            this._CommandStackDataPathBrowseSQL.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._CommandStackDataPathBrowseSQL.ForeColor = System.Drawing.SystemColors.ControlText;
            this._CommandStackDataPathBrowseSQL.Location = new System.Drawing.Point(350, 137);
            this._CommandStackDataPathBrowseSQL.Name = "_CommandStackDataPathBrowseSQL";
            this._CommandStackDataPathBrowseSQL.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._CommandStackDataPathBrowseSQL.Size = new System.Drawing.Size(75, 25);
            this._CommandStackDataPathBrowseSQL.TabIndex = 145;
            this._CommandStackDataPathBrowseSQL.Text = "Browse...";
            this.ToolTip1.SetToolTip(this._CommandStackDataPathBrowseSQL, "Select Subsystem library path E.g. …\\HyDraw Library\\Sub-system");
            this._CommandStackDataPathBrowseSQL.UseVisualStyleBackColor = true;
            this._CommandStackDataPathBrowseSQL.Click += new System.EventHandler(this.CommandStackDataPathBrowseSQL_Click);
            // 
            // TextServerName
            // 
            this.TextServerName.AccessibleName = "TextServerName";
            this.TextServerName.Location = new System.Drawing.Point(1, 14);
            this.TextServerName.Name = "TextServerName";
            this.TextServerName.Size = new System.Drawing.Size(271, 23);
            this.TextServerName.TabIndex = 138;
            // 
            // TextDataBaseName
            // 
            this.TextDataBaseName.AccessibleName = "TextDataBaseName";
            this.TextDataBaseName.Location = new System.Drawing.Point(279, 14);
            this.TextDataBaseName.Name = "TextDataBaseName";
            this.TextDataBaseName.Size = new System.Drawing.Size(145, 23);
            this.TextDataBaseName.TabIndex = 139;
            // 
            // TextUserName
            // 
            this.TextUserName.AccessibleName = "TextUserName";
            this.TextUserName.Location = new System.Drawing.Point(1, 55);
            this.TextUserName.Name = "TextUserName";
            this.TextUserName.Size = new System.Drawing.Size(132, 23);
            this.TextUserName.TabIndex = 140;
            // 
            // TextPassword
            // 
            this.TextPassword.AccessibleName = "TextPassword";
            this.TextPassword.Location = new System.Drawing.Point(140, 55);
            this.TextPassword.Name = "TextPassword";
            this.TextPassword.PasswordChar = '*';
            this.TextPassword.Size = new System.Drawing.Size(132, 23);
            this.TextPassword.TabIndex = 141;
            // 
            // Label3
            // 
            this.Label3.AccessibleName = "Label3";
            this.Label3.AutoSize = true;
            this.Label3.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label3.Location = new System.Drawing.Point(-2, 123);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(74, 15);
            this.Label3.TabIndex = 148;
            this.Label3.Text = "Sub-systems";
            // 
            // Label4
            // 
            this.Label4.AccessibleName = "Label4";
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(-2, 80);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(52, 15);
            this.Label4.TabIndex = 147;
            this.Label4.Text = "Symbols";
            // 
            // LblUserName
            // 
            this.LblUserName.AccessibleName = "LblUserName";
            this.LblUserName.AutoSize = true;
            this.LblUserName.Location = new System.Drawing.Point(-2, 39);
            this.LblUserName.Name = "LblUserName";
            this.LblUserName.Size = new System.Drawing.Size(65, 15);
            this.LblUserName.TabIndex = 136;
            this.LblUserName.Text = "User Name";
            // 
            // LblPassword
            // 
            this.LblPassword.AccessibleName = "LblPassword";
            this.LblPassword.AutoSize = true;
            this.LblPassword.Location = new System.Drawing.Point(137, 39);
            this.LblPassword.Name = "LblPassword";
            this.LblPassword.Size = new System.Drawing.Size(57, 15);
            this.LblPassword.TabIndex = 135;
            this.LblPassword.Text = "Password";
            // 
            // LblDatabaseName
            // 
            this.LblDatabaseName.AccessibleName = "LblDatabaseName";
            this.LblDatabaseName.AutoSize = true;
            this.LblDatabaseName.Location = new System.Drawing.Point(276, -2);
            this.LblDatabaseName.Name = "LblDatabaseName";
            this.LblDatabaseName.Size = new System.Drawing.Size(90, 15);
            this.LblDatabaseName.TabIndex = 140;
            this.LblDatabaseName.Text = "Database Name";
            // 
            // LblServerName
            // 
            this.LblServerName.AccessibleName = "LblServerName";
            this.LblServerName.AutoSize = true;
            this.LblServerName.Location = new System.Drawing.Point(-2, -2);
            this.LblServerName.Name = "LblServerName";
            this.LblServerName.Size = new System.Drawing.Size(74, 15);
            this.LblServerName.TabIndex = 137;
            this.LblServerName.Text = "Server Name";
            // 
            // PanelDatabase
            // 
            this.PanelDatabase.AccessibleName = "PanelDatabase";
            this.PanelDatabase.Controls.Add(this.rdbbtnMSSQL);
            this.PanelDatabase.Controls.Add(this.GroupLine6);
            this.PanelDatabase.Controls.Add(this.rdbbtnMSAcess);
            this.PanelDatabase.Controls.Add(this.LblDatabase);
            this.PanelDatabase.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelDatabase.Location = new System.Drawing.Point(3, 3);
            this.PanelDatabase.Name = "PanelDatabase";
            this.PanelDatabase.Size = new System.Drawing.Size(427, 80);
            this.PanelDatabase.TabIndex = 145;
            // 
            // rdbbtnMSSQL
            // 
            this.rdbbtnMSSQL.AccessibleName = "rdbbtnMSSQL";
            this.rdbbtnMSSQL.AutoSize = true;
            this.rdbbtnMSSQL.Location = new System.Drawing.Point(1, 38);
            this.rdbbtnMSSQL.Name = "rdbbtnMSSQL";
            this.rdbbtnMSSQL.Size = new System.Drawing.Size(66, 19);
            this.rdbbtnMSSQL.TabIndex = 134;
            this.rdbbtnMSSQL.TabStop = true;
            this.rdbbtnMSSQL.Text = "MS SQL";
            this.rdbbtnMSSQL.UseVisualStyleBackColor = true;
            this.rdbbtnMSSQL.CheckedChanged += new System.EventHandler(this.rdbbtnMSSQL_CheckedChanged);
            // 
            // GroupLine6
            // 
            this.GroupLine6.AccessibleName = "LblLibrary";
            this.GroupLine6.Caption = "Library";
            this.GroupLine6.LineColor = System.Drawing.Color.DarkGray;
            this.GroupLine6.Location = new System.Drawing.Point(-2, 58);
            this.GroupLine6.Margin = new System.Windows.Forms.Padding(0);
            this.GroupLine6.Name = "GroupLine6";
            this.GroupLine6.Size = new System.Drawing.Size(426, 19);
            this.GroupLine6.TabIndex = 144;
            this.GroupLine6.TabStop = false;
            this.GroupLine6.TextColor = System.Drawing.SystemColors.ActiveCaptionText;
            // 
            // rdbbtnMSAcess
            // 
            this.rdbbtnMSAcess.AccessibleName = "rdbbtnMSAcess";
            this.rdbbtnMSAcess.AutoSize = true;
            this.rdbbtnMSAcess.Checked = true;
            this.rdbbtnMSAcess.Location = new System.Drawing.Point(1, 18);
            this.rdbbtnMSAcess.Name = "rdbbtnMSAcess";
            this.rdbbtnMSAcess.Size = new System.Drawing.Size(81, 19);
            this.rdbbtnMSAcess.TabIndex = 133;
            this.rdbbtnMSAcess.TabStop = true;
            this.rdbbtnMSAcess.Text = "MS Access";
            this.rdbbtnMSAcess.UseVisualStyleBackColor = true;
            this.rdbbtnMSAcess.CheckedChanged += new System.EventHandler(this.rdbbtnMSAcess_CheckedChanged);
            // 
            // LblDatabase
            // 
            this.LblDatabase.AccessibleName = "LblDatabase";
            this.LblDatabase.Caption = "Database";
            this.LblDatabase.LineColor = System.Drawing.Color.DarkGray;
            this.LblDatabase.Location = new System.Drawing.Point(-2, -2);
            this.LblDatabase.Margin = new System.Windows.Forms.Padding(0);
            this.LblDatabase.Name = "LblDatabase";
            this.LblDatabase.Size = new System.Drawing.Size(426, 19);
            this.LblDatabase.TabIndex = 143;
            this.LblDatabase.TabStop = false;
            this.LblDatabase.TextColor = System.Drawing.SystemColors.ActiveCaptionText;
            // 
            // tabUnits
            // 
            this.tabUnits.AccessibleName = "tabUnits";
            this.tabUnits.Controls.Add(this.Label2);
            this.tabUnits.Controls.Add(this.GroupLine4);
            this.tabUnits.Controls.Add(this.butEditUnits);
            this.tabUnits.Controls.Add(this.DGVUnitCategories);
            this.tabUnits.Controls.Add(this.Label1);
            this.tabUnits.Controls.Add(this.GroupBox1);
            this.tabUnits.Location = new System.Drawing.Point(4, 24);
            this.tabUnits.Name = "tabUnits";
            this.tabUnits.Padding = new System.Windows.Forms.Padding(3);
            this.tabUnits.Size = new System.Drawing.Size(433, 414);
            this.tabUnits.TabIndex = 0;
            this.tabUnits.Text = "Units";
            this.tabUnits.UseVisualStyleBackColor = true;
            // 
            // Label2
            // 
            this.Label2.AccessibleName = "Label2";
            this.Label2.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0);
            this.Label2.Location = new System.Drawing.Point(165, 20);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(252, 49);
            this.Label2.TabIndex = 11;
            this.Label2.Text = "Data already entered in the library will not be automatically converted on changing the units.";
            // 
            // GroupLine4
            // 
            this.GroupLine4.AccessibleName = "GroupLine4";
            this.GroupLine4.Caption = "Advanced units";
            this.GroupLine4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.GroupLine4.LineColor = System.Drawing.Color.DarkGray;
            this.GroupLine4.Location = new System.Drawing.Point(1, 69);
            this.GroupLine4.Margin = new System.Windows.Forms.Padding(0);
            this.GroupLine4.Name = "GroupLine4";
            this.GroupLine4.Size = new System.Drawing.Size(426, 18);
            this.GroupLine4.TabIndex = 10;
            this.GroupLine4.TabStop = false;
            this.GroupLine4.TextColor = System.Drawing.SystemColors.ActiveCaptionText;
            // 
            // butEditUnits
            // 
            this.butEditUnits.AccessibleName = "butEditUnits";
            this.butEditUnits.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.butEditUnits.Location = new System.Drawing.Point(353, 387);
            this.butEditUnits.Name = "butEditUnits";
            this.butEditUnits.Size = new System.Drawing.Size(75, 25);
            this.butEditUnits.TabIndex = 1;
            this.butEditUnits.Text = "Edit Units";
            this.butEditUnits.UseVisualStyleBackColor = true;
            this.butEditUnits.Click += new System.EventHandler(this.butEditUnits_Click);
            // 
            // DGVUnitCategories
            // 
            this.DGVUnitCategories.AccessibleName = "DGVUnitCategories";
            this.DGVUnitCategories.AllowUserToAddRows = false;
            this.DGVUnitCategories.AllowUserToDeleteRows = false;
            this.DGVUnitCategories.AllowUserToResizeRows = false;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke;
            this.DGVUnitCategories.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.DGVUnitCategories.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells;
            this.DGVUnitCategories.BackgroundColor = System.Drawing.SystemColors.Window;
            this.DGVUnitCategories.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.DGVUnitCategories.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.DGVUnitCategories.ColumnHeadersHeight = 25;
            this.DGVUnitCategories.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.UnitCategory,
            this.Unit});
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.DGVUnitCategories.DefaultCellStyle = dataGridViewCellStyle3;
            this.DGVUnitCategories.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.DGVUnitCategories.Location = new System.Drawing.Point(4, 91);
            this.DGVUnitCategories.MultiSelect = false;
            this.DGVUnitCategories.Name = "DGVUnitCategories";
            this.DGVUnitCategories.ReadOnly = true;
            this.DGVUnitCategories.RowHeadersVisible = false;
            this.DGVUnitCategories.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.DGVUnitCategories.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.DGVUnitCategories.ShowCellErrors = false;
            this.DGVUnitCategories.ShowEditingIcon = false;
            this.DGVUnitCategories.ShowRowErrors = false;
            this.DGVUnitCategories.Size = new System.Drawing.Size(423, 290);
            this.DGVUnitCategories.TabIndex = 0;
            // 
            // UnitCategory
            // 
            this.UnitCategory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.UnitCategory.HeaderText = "Unit Category";
            this.UnitCategory.MinimumWidth = 125;
            this.UnitCategory.Name = "UnitCategory";
            this.UnitCategory.ReadOnly = true;
            // 
            // Unit
            // 
            this.Unit.HeaderText = "Units";
            this.Unit.MinimumWidth = 100;
            this.Unit.Name = "Unit";
            this.Unit.ReadOnly = true;
            // 
            // Label1
            // 
            this.Label1.AccessibleName = "Label1";
            this.Label1.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label1.ForeColor = System.Drawing.Color.Red;
            this.Label1.Location = new System.Drawing.Point(165, 2);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(97, 21);
            this.Label1.TabIndex = 8;
            this.Label1.Text = "Caution:";
            // 
            // GroupBox1
            // 
            this.GroupBox1.AccessibleName = "GroupBox1";
            this.GroupBox1.Controls.Add(this.rbMetric);
            this.GroupBox1.Controls.Add(this.rbImperial);
            this.GroupBox1.Location = new System.Drawing.Point(4, 4);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(155, 61);
            this.GroupBox1.TabIndex = 5;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Current units";
            // 
            // rbMetric
            // 
            this.rbMetric.AccessibleName = "rbMetric";
            this.rbMetric.AutoSize = true;
            this.rbMetric.Location = new System.Drawing.Point(8, 37);
            this.rbMetric.Name = "rbMetric";
            this.rbMetric.Size = new System.Drawing.Size(59, 19);
            this.rbMetric.TabIndex = 1;
            this.rbMetric.TabStop = true;
            this.rbMetric.Text = "Metric";
            this.rbMetric.UseVisualStyleBackColor = true;
            this.rbMetric.CheckedChanged += new System.EventHandler(this.rbMetric_CheckedChanged);
            // 
            // rbImperial
            // 
            this.rbImperial.AccessibleName = "rbImperial";
            this.rbImperial.AutoSize = true;
            this.rbImperial.Location = new System.Drawing.Point(8, 17);
            this.rbImperial.Name = "rbImperial";
            this.rbImperial.Size = new System.Drawing.Size(68, 19);
            this.rbImperial.TabIndex = 0;
            this.rbImperial.TabStop = true;
            this.rbImperial.Text = "Imperial";
            this.rbImperial.UseVisualStyleBackColor = true;
            this.rbImperial.CheckedChanged += new System.EventHandler(this.rbImperial_CheckedChanged);
            // 
            // tabSettings
            // 
            this.tabSettings.AccessibleName = "tabSettings";
            this.tabSettings.Controls.Add(this.tabUnits);
            this.tabSettings.Controls.Add(this.tabLibraryPath);
            this.tabSettings.Controls.Add(this.tabInternetSet);
            this.tabSettings.Controls.Add(this.TabLanguage);
            this.tabSettings.Location = new System.Drawing.Point(10, 8);
            this.tabSettings.Name = "tabSettings";
            this.tabSettings.SelectedIndex = 0;
            this.tabSettings.Size = new System.Drawing.Size(441, 442);
            this.tabSettings.TabIndex = 0;
            this.tabSettings.Click += new System.EventHandler(this.tabSettings_Click);
            // 
            // TabLanguage
            // 
            this.TabLanguage.AccessibleName = "TabLanguage";
            this.TabLanguage.Controls.Add(this.RadIT);
            this.TabLanguage.Controls.Add(this.RadEN);
            this.TabLanguage.Controls.Add(this.GroupLineLanguage);
            this.TabLanguage.Location = new System.Drawing.Point(4, 24);
            this.TabLanguage.Name = "TabLanguage";
            this.TabLanguage.Padding = new System.Windows.Forms.Padding(3);
            this.TabLanguage.Size = new System.Drawing.Size(433, 414);
            this.TabLanguage.TabIndex = 3;
            this.TabLanguage.Text = "Language";
            this.TabLanguage.UseVisualStyleBackColor = true;
            // 
            // RadIT
            // 
            this.RadIT.AccessibleName = "RadIT";
            this.RadIT.AutoSize = true;
            this.RadIT.Location = new System.Drawing.Point(4, 41);
            this.RadIT.Name = "RadIT";
            this.RadIT.Size = new System.Drawing.Size(57, 19);
            this.RadIT.TabIndex = 2;
            this.RadIT.TabStop = true;
            this.RadIT.Text = "Italian";
            this.RadIT.UseVisualStyleBackColor = true;
            // 
            // RadEN
            // 
            this.RadEN.AccessibleName = "RadEN";
            this.RadEN.AutoSize = true;
            this.RadEN.Location = new System.Drawing.Point(4, 21);
            this.RadEN.Name = "RadEN";
            this.RadEN.Size = new System.Drawing.Size(63, 19);
            this.RadEN.TabIndex = 1;
            this.RadEN.TabStop = true;
            this.RadEN.Text = "English";
            this.RadEN.UseVisualStyleBackColor = true;
            // 
            // GroupLineLanguage
            // 
            this.GroupLineLanguage.AccessibleName = "GroupLineLanguage";
            this.GroupLineLanguage.Caption = "Choose Language";
            this.GroupLineLanguage.LineColor = System.Drawing.Color.DarkGray;
            this.GroupLineLanguage.Location = new System.Drawing.Point(2, 1);
            this.GroupLineLanguage.Margin = new System.Windows.Forms.Padding(0);
            this.GroupLineLanguage.Name = "GroupLineLanguage";
            this.GroupLineLanguage.Size = new System.Drawing.Size(425, 19);
            this.GroupLineLanguage.TabIndex = 0;
            this.GroupLineLanguage.TextColor = System.Drawing.SystemColors.ActiveCaptionText;
            // 
            // butOK
            // 
            this.butOK.AccessibleName = "butOK";
            this.butOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.butOK.Location = new System.Drawing.Point(285, 12);
            this.butOK.Name = "butOK";
            this.butOK.Size = new System.Drawing.Size(75, 25);
            this.butOK.TabIndex = 146;
            this.butOK.Text = "OK";
            this.butOK.UseVisualStyleBackColor = true;
            this.butOK.Click += new System.EventHandler(this.butOK_Click);
            // 
            // butCancel
            // 
            this.butCancel.AccessibleName = "butCancel";
            this.butCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.butCancel.Location = new System.Drawing.Point(365, 12);
            this.butCancel.Name = "butCancel";
            this.butCancel.Size = new System.Drawing.Size(75, 25);
            this.butCancel.TabIndex = 147;
            this.butCancel.Text = "Cancel";
            this.butCancel.UseVisualStyleBackColor = true;
            this.butCancel.Click += new System.EventHandler(this.butCancel_Click);
            // 
            // BottomPanel
            // 
            this.BottomPanel.AccessibleName = "BottomPanel";
            this.BottomPanel.Controls.Add(this.butCancel);
            this.BottomPanel.Controls.Add(this.butOK);
            this.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.BottomPanel.Location = new System.Drawing.Point(10, 450);
            this.BottomPanel.Name = "BottomPanel";
            this.BottomPanel.Size = new System.Drawing.Size(441, 46);
            this.BottomPanel.TabIndex = 14;
            // 
            // DataGridViewTextBoxColumn1
            // 
            this.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.DataGridViewTextBoxColumn1.HeaderText = "Unit Category";
            this.DataGridViewTextBoxColumn1.MinimumWidth = 125;
            this.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1";
            this.DataGridViewTextBoxColumn1.ReadOnly = true;
            // 
            // DataGridViewTextBoxColumn2
            // 
            this.DataGridViewTextBoxColumn2.HeaderText = "Units";
            this.DataGridViewTextBoxColumn2.MinimumWidth = 100;
            this.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2";
            this.DataGridViewTextBoxColumn2.ReadOnly = true;
            // 
            // Settings
            // 
            this.AcceptButton = this.butOK;
            this.AccessibleName = "Settings";
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoSize = true;
            this.CancelButton = this.butCancel;
            this.ClientSize = new System.Drawing.Size(459, 496);
            this.Controls.Add(this.tabSettings);
            this.Controls.Add(this.BottomPanel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "Settings";
            this.Padding = new System.Windows.Forms.Padding(10, 8, 8, 0);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Options";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Settings_FormClosed);
            this.Load += new System.EventHandler(this.Settings_Load);
            this.tabInternetSet.ResumeLayout(false);
            this.tabInternetSet.PerformLayout();
            this.tabLibraryPath.ResumeLayout(false);
            this.PanelAccess.ResumeLayout(false);
            this.PanelAccess.PerformLayout();
            this.PanelSQL.ResumeLayout(false);
            this.PanelSQL.PerformLayout();
            this.PanelDatabase.ResumeLayout(false);
            this.PanelDatabase.PerformLayout();
            this.tabUnits.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.DGVUnitCategories)).EndInit();
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.tabSettings.ResumeLayout(false);
            this.TabLanguage.ResumeLayout(false);
            this.TabLanguage.PerformLayout();
            this.BottomPanel.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion
    }

}
