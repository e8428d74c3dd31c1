using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using FenroVel;
using VestLocalization;
using Microsoft.VisualBasic;
using HyDrawLibraryManager_Utility;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : System.Windows.Forms.Form
    {
        private void tsbutSymbolView_Click(object sender, EventArgs e)
        {
            if (mainActiveWindow != null)
            {
                if (!SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                    return;
                mainActiveWindow.Visible = false;
            }

            if (this.tsbComponents.Checked)
            {
                if (windManageComponents == null)
                {
                    ComponentLibraryManager.SetResourceManager(OresManager);
                    windManageComponents = new ComponentLibraryManager(false, "Hydraulic Symbols", false);
                    windManageComponents.Text = OresManager.GetString("ComponentsSymbols");
                    windManageComponents.MdiParent = this;
                    windManageComponents.BringToFront();
                    windManageComponents.Show();
                }
                else
                {
                    windManageComponents.Text = OresManager.GetString("ComponentsSymbols");
                    // Shown again maximized, not docked: Mono lays a docked maximized MDI child out
                    // again and again (the window hangs).
                    windManageComponents.FormBorderStyle = FormBorderStyle.None;
                }

                windManageComponents.ControlBox = false;
                windManageComponents.WindowState = FormWindowState.Maximized;
                mainActiveWindow = windManageComponents;
            }
            else
            {
                if (windManageSubsystem == null)
                {
                    ComponentLibraryManager.SetResourceManager(OresManager);
                    windManageSubsystem = new ComponentLibraryManager(false, "SubSystems", true);
                    windManageSubsystem.Text = OresManager.GetString("SubSystemSymbol");
                    windManageSubsystem.MdiParent = this;
                    windManageSubsystem.BringToFront();
                    windManageSubsystem.Show();
                }
                else
                {
                    windManageSubsystem.Text = OresManager.GetString("SubSystemSymbol");
                    windManageSubsystem.FormBorderStyle = FormBorderStyle.None;
                }

                tsbComponentTypes.Text = OresManager.GetString("SubSystemTypes");
                tsbComponentTypes.ToolTipText = OresManager.GetString("SubSystemTypes");
                windManageSubsystem.ControlBox = false;
                windManageSubsystem.WindowState = FormWindowState.Maximized;
                mainActiveWindow = windManageSubsystem;
            }

            mainActiveWindow.Visible = true;
            tsbutSymbolView.Checked = true;
            tsbutModelDataView.Checked = false;
        }

        private void tsbutModelDataView_Click(object sender, EventArgs e)
        {
            if (IsOpeningModelDataView) return;
            IsOpeningModelDataView = true;

            if (mainActiveWindow != null)
            {
                if (!SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                {
                    IsOpeningModelDataView = false;
                    return;
                }
                mainActiveWindow.Visible = false;
            }

            if (this.tsbComponents.Checked)
            {
                if (windManageComponentModels == null)
                {
                    ModelVwFirstTimeClick = true;
                    ManageModelData.SetResourceManager(OresManager);
                    windManageComponentModels = new ManageModelData(true, false);
                    windManageComponentModels.Text = OresManager.GetString("ComponentsModelData");
                    windManageComponentModels.MdiParent = this;
                    windManageComponentModels.ControlBox = false;
                    windManageComponentModels.BringToFront();
                    windManageComponentModels.Show();
                }
                else
                {
                    ModelVwFirstTimeClick = false;
                    windManageComponentModels.Text = OresManager.GetString("ComponentsModelData");
                    windManageComponentModels.FormBorderStyle = FormBorderStyle.None;
                }

                windManageComponentModels.ControlBox = false;
                windManageComponentModels.WindowState = FormWindowState.Maximized;
                mainActiveWindow = windManageComponentModels;
                mainActiveWindow.Visible = true;
                windManageComponentModels.RefreshModelData();

                if (!ModelVwFirstTimeClick)
                {
                    windManageComponentModels.SelectDGVRow();
                }
            }
            else
            {
                if (windManageSubsytemModels == null)
                {
                    ModelVwFirstTimeClick = true;
                    ManageModelData.SetResourceManager(OresManager);
                    windManageSubsytemModels = new ManageModelData(true, true);
                    windManageSubsytemModels.Text = OresManager.GetString("SubSystemModelData");
                    tsbComponentTypes.Text = OresManager.GetString("SubSystemTypes");
                    windManageSubsytemModels.MdiParent = this;
                    windManageSubsytemModels.ControlBox = false;
                    windManageSubsytemModels.BringToFront();
                    windManageSubsytemModels.Show();
                }
                else
                {
                    ModelVwFirstTimeClick = false;
                    windManageSubsytemModels.Text = OresManager.GetString("SubSystemModelData");
                    tsbComponentTypes.Text = OresManager.GetString("SubSystemTypes");
                    windManageSubsytemModels.FormBorderStyle = FormBorderStyle.None;
                }

                windManageSubsytemModels.ControlBox = false;
                windManageSubsytemModels.WindowState = FormWindowState.Maximized;
                mainActiveWindow = windManageSubsytemModels;
                mainActiveWindow.Visible = true;
                windManageSubsytemModels.RefreshModelData();

                if (!ModelVwFirstTimeClick)
                {
                    windManageSubsytemModels.SelectDGVRow();
                }
            }

            tsbutModelDataView.Checked = true;
            tsbutSymbolView.Checked = false;
            IsOpeningModelDataView = false;
        }

        private void tsbHome_Click(object sender, EventArgs e)
        {
            if (mainActiveWindow != null)
            {
                if (!SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                    return;
                mainActiveWindow.Visible = false;
            }

            ChildFormClosedByUser = false;
            if (ChildForm != null)
            {
                ChildForm.Close();
                ChildForm = null;
            }
            ChildFormClosedByUser = true;

            ChildWindowToolBarPanel.Visible = false;
            tsbHome.Enabled = false;
            activeMainObjectToolButton.Checked = false;
            tsbutSymbolView.Checked = true;
            tsbutModelDataView.Checked = false;
            EnableOrDisableMainButtons(true);
            PictureBoxHome.Visible = true;
        }

        private bool CheckCurrentStateOfMigration()
        {
            try
            {
                registryPath1 = "SOFTWARE\\VEST\\HyDraw Library Manager 2026\\MigrationVariable";
                registryPath2 = "SOFTWARE\\WOW6432Node\\VEST\\HyDraw Library Manager 2026\\MigrationVariable";

                Microsoft.Win32.RegistryKey rgkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(registryPath1);
                registryPath = registryPath1;
                if (rgkey == null)
                {
                    rgkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(registryPath2);
                    registryPath = registryPath2;
                }

                if (rgkey != null)
                {
                    using (rgkey)
                    {
                        string IsNewInstallation = rgkey.GetValue("IsNewInstallation")!.ToString()!;
                        string IsMigrated = rgkey.GetValue("IsMigrated")!.ToString()!;
                        if (IsNewInstallation.Equals("True", StringComparison.OrdinalIgnoreCase) &&
                            IsMigrated.Equals("False", StringComparison.OrdinalIgnoreCase))
                        {
                            return true;
                        }
                    }
                }
            }
            catch (Exception)
            {
                return false;
            }
            return false;
        }

        private void HyDrawLibraryManager_Load(object sender, EventArgs e)
        {
            if (CheckCurrentStateOfMigration())
            {
                try
                {
                    Enabled = false;
                    this.Visible = false;
                    MigrateSettingsForFirstTime();
                    while (IsProcessRunning("HyDrawLibraryManager MigrateSettings"))
                    {
                        System.Threading.Thread.Sleep(1000);
                    }
                    Enabled = true;
                    this.Visible = true;
                    this.WindowState = FormWindowState.Normal;
                    this.TopMost = true;
                    this.TopMost = false;
                    this.BringToFront();

                    using (Microsoft.Win32.RegistryKey rgkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(registryPath, true))
                    {
                        rgkey!.SetValue("IsNewInstallation", "False", Microsoft.Win32.RegistryValueKind.String);
                    }
                }
                catch (Exception)
                { }
            }

            ToolStrip1.Renderer = new ToolStripProfessionalRenderer(new MyToolStripProfessionalColorTable());
            ToolStrip2.Renderer = new ToolStripProfessionalRenderer(new MyToolStripSmallProfessionalColorTable());

            const string processName = "HyDraw Library Manager 2026";
            int myHandle = (int)this.Handle;
            if (CheckForDuplicateProcess(processName, ref myHandle))
            {
                this.Close();
                return;
            }

            CUtility u = null;
            u = new CUtility();

            bool needsLibrarySetup = false;
            if (u.UseSQLLibrary == false)
            {
                if (u.IsValidLibraryPaths() == false)
                {
                    needsLibrarySetup = true;
                }
            }
            else
            {
                if (!Checkconnection(u.SQLServerName!, u.SQLComponentData!, DecryptText(u.SQLUserName) , DecryptText(u.SQLPassword)))
                {
                    needsLibrarySetup = true;
                }
            }

            if (needsLibrarySetup)
            {
                fSetLibraryPath.SetResourceManager(OresManager);
                FenroVel.fSetLibraryPath oSetLibraryPath = new FenroVel.fSetLibraryPath();
                if (oSetLibraryPath.ShowDialog()!= DialogResult.OK)
                {
                    this.Close();
                    return;
                }
            }

            ComponentData olComponentData = new ComponentData("", null!, 0);
            try
            {
                if (olComponentData.ErrorInDataConnection)
                {
                    this.Close();
                    return;
                }

                if (olComponentData.isDataAlreadyMigratedIn700() == false)
                {
                    MigrateDatabase.SetResourceManager(OresManager);
                    FenroVel.MigrateDatabase oMigrateDatabase = new FenroVel.MigrateDatabase(u.DataPath!);
                    if (oMigrateDatabase.ShowDialog() != DialogResult.OK)
                    {
                        olComponentData.Dispose();
                        olComponentData = null!;
                        this.Close();
                        return;
                    }
                }
            }
            catch (Exception)
            { }

            if (olComponentData.IsDataAlreadyMigratedInCAD2018() == false)
            {
                FUpdateData _FUpdateData = new FUpdateData("");
                _FUpdateData.ShowDialog();
                _FUpdateData.Dispose();
                _FUpdateData = null!;
            }

            if (u.UseSQLLibrary)
            {
                olComponentData.RemoveZeroLengthConstraints();
                ConnectionLineData olConnectionLineData = new ConnectionLineData("", null!, 0);
                olConnectionLineData.RemoveZeroLengthConstraints();
                ExternalPortData oExportData = new ExternalPortData("", null!);
                oExportData.RemoveZeroLengthConstraints();
                olConnectionLineData.Dispose();
                olConnectionLineData = null!;
                oExportData.Dispose();
                oExportData = null!;
            }

            u = null!;
            DataTable dt = olComponentData.GetPropertiesWithMasterList();
            if (dt != null)
            {
                for (int v = 0; v <= dt.Rows.Count - 1; v++)
                {
                    if (dt.Rows[v]["TableName"].ToString() != "CavityName" & dt.Rows[v]["TableName"].ToString() != "Manufacturer" & dt.Rows[v]["TableName"].ToString() != "PortSize")
                    {
                        string InternalName = dt.Rows[v]["InternalName"].ToString()!;
                        string DisplayName = dt.Rows[v]["DisplayName"].ToString()!;
                        bool isAvailable = false;
                        for (int Ctr = 0; Ctr <= v - 1; Ctr++)
                        {
                            if ((dt.Rows[v]["TableName"].ToString() ?? "") == (dt.Rows[Ctr]["TableName"].ToString() ?? ""))
                            {
                                isAvailable = true;
                                break;
                            }
                        }
                        if (!isAvailable)
                        {
                            AddEditListButton(InternalName, DisplayName);
                        }
                    }
                }
            }

            CUtility u1 = new CUtility();
            this.Text = "HyDraw Library Manager " + u1.ReleaseYear;
            LblCopyRightYear.Text = u1.CopyRightInfo;

            olComponentData.Dispose();
            olComponentData = null!;
            GetWebsiteLinkFromConfigurationFile();
            LoadMainObjectWindows();
        }

        private static bool Checkconnection(string SQLServerName, string SQlDatabase, string SQLUserName, string SQLPwds)
        {
            System.Data.OleDb.OleDbConnection oleDbConnection = null;
            string SQLConString = null;
            SQLConString = "Provider=" + MExplorer.oUtility.SQLProvider + ";Data Source=" + SQLServerName + ";Initial Catalog=" + SQlDatabase + ";User ID=" + SQLUserName + ";Password=" + SQLPwds + ";";
            oleDbConnection = new System.Data.OleDb.OleDbConnection(SQLConString);

            try
            {
                oleDbConnection.Open();
            }
            catch (Exception)
            {
                return false;
            }
            finally
            {
                oleDbConnection.Dispose();
                oleDbConnection = null;
            }
            return true;
        }

        private void EncDec_Data()
        {
            byte[] key = new byte[32]; //32 Bytes
            byte[] IV = new byte[16];//16 Bytes
            var rm = new System.Security.Cryptography.RijndaelManaged();
            rm.Mode = System.Security.Cryptography.CipherMode.CBC;
            enc = new System.Text.UTF8Encoding();
            encryptor = rm.CreateEncryptor(key, IV);
            decryptor = rm.CreateDecryptor(key, IV);
        }

        private string DecryptText(string cipherText)
        {
            if(cipherText == null || cipherText.Trim()=="")
            {
                return string.Empty;
            }
            byte[] bytes = System.Convert.FromBase64String(cipherText);
            if (decryptor == null)
            {
                EncDec_Data();
            }
            using var msDecrypt = new MemoryStream(bytes);
            using var csDecrypt = new System.Security.Cryptography.CryptoStream(msDecrypt, decryptor, System.Security.Cryptography.CryptoStreamMode.Read);
            using var srDecrypt = new StreamReader(csDecrypt, enc);
            return srDecrypt.ReadToEnd();
        }

        private bool GetWebsiteLinkFromConfigurationFile()
        {
            string path = System.Reflection.Assembly.GetExecutingAssembly().CodeBase;
            path = new Uri(path).LocalPath;
            string ApplicationPath = Path.GetDirectoryName(path)!;
            XmlDocument docPath = new XmlDocument();
            string filePath = ApplicationPath + "\\" + "HLM Config.xml";
            try
            {
                if(!File.Exists(filePath))
                {
                    return false;
                }
                docPath.Load(filePath);
                strOnlineHelp = docPath.SelectSingleNode("/PathConfig/UserManual/text()")!.Value!;
                strContactUS = docPath.SelectSingleNode("/PathConfig/ContactLink/text()")!.Value!;
                strWhatNew = docPath.SelectSingleNode("/PathConfig/WhatsNewLink/text()")!.Value!;
                return true;
            }
            catch
            {
                return false;
            }
        }

        private void UpdatesForCAD2018()
        { }

        public bool CheckForDuplicateProcess(string ProcessName, ref int WHandle)
        {
            Process[] objPrc;
            objPrc = Process.GetProcessesByName(ProcessName);
            if (objPrc.Count() > 1)
            {
                return true;
            }
            return false;
        }

        private void AddEditListButton(string InternalName, string DisplayName)
        {
            ToolStripItem tsi = tsbManageList.DropDownItems.Add(DisplayName, null, EditMasterPropertyList);
            tsi.Tag = InternalName;
        }

        private void ShowChildForm(string FormCaption)
        {
            try
            {
                ToolStripStatusLabel.Text = OresManager.GetString("Loading") + " " + FormCaption + " ...";
                ChildForm.MaximizeBox = false;
                ChildForm.Visible = false;
                ChildForm.FormBorderStyle = FormBorderStyle.SizableToolWindow;
                ChildForm.MdiParent = this;
                ChildForm.WindowState = FormWindowState.Maximized;
                ChildForm.Text = FormCaption;
                ChildForm.Show();
                ChildForm.Visible = true;
                ToolStrip2.BringToFront();
                return;
            }
            catch (Exception)
            {
            }
            finally
            {
                ToolStripStatusLabel.Text = string.Empty;
            }
        }

        private void tsbExit_Click(object sender, EventArgs e)
        {
            try
            {
                ChildForm.Close();
            }
            catch (Exception)
            { }
            this.Close();
        }
    }
}
