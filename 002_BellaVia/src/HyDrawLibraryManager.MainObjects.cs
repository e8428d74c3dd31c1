using System;
using System.Diagnostics;
using System.Security.Cryptography;
using System.Windows.Forms;
using FenroVel;
using VestLocalization;
using HyDrawLibraryManager_Utility;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : Form
    {
        private Form ChildForm;
        private Form mainActiveWindow;
        private ResManager OresManager;
        private ComponentLibraryManager windManageComponents;
        private ComponentLibraryManager windManageSubsystem;
        private ManageModelData windManageComponentModels;
        private ManageModelData windManageSubsytemModels;
        private ManageModelData windManageAccessories;
        private fManageExternalPorts windManageExternalPorts;
        private fManageConnectionLines windManageConnection;
        private bool IsOpeningModelDataView;
        private bool ModelVwFirstTimeClick;
        private bool IsSubSystem;
        private ToolStripButton activeMainObjectToolButton;
        private string strOnlineHelp;
        private ICryptoTransform encryptor;
        private ICryptoTransform decryptor;

        private void butMangeCompLibrary_Click(object sender, EventArgs e)
        {
            ShowMainObject(tsbComponents, null, sender, e);
        }

        private void butManageAccryLibrary_Click(object sender, EventArgs e)
        {
            ShowMainObject(tsbAccessories, windManageAccessories, sender, e);
        }

        private void butManageExternalPorts_Click(object sender, EventArgs e)
        {
            ShowMainObject(tsbExternalPorts, windManageExternalPorts, sender, e);
        }

        private void butManagerConnectionLines_Click(object sender, EventArgs e)
        {
            ShowMainObject(tsbConnections, windManageConnection, sender, e);
        }

        private void butManageSubsystem_Click(object sender, EventArgs e)
        {
            ShowMainObject(tsbSubSystems, null, sender, e);
        }

        /// <summary>
        /// Makes the button's category the current one: the child tool bar shows the commands of
        /// that category, and its window opens (components and sub-systems in the symbol or model
        /// view last chosen).
        /// </summary>
        private void ShowMainObject(ToolStripButton button, Form wind, object sender, EventArgs e)
        {
            if (mainActiveWindow != null)
            {
                if (!SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                    return;
                mainActiveWindow.Visible = false;
            }

            activeMainObjectToolButton = button;
            foreach (ToolStripButton tsb in new[] { tsbComponents, tsbAccessories, tsbExternalPorts, tsbConnections, tsbSubSystems })
                tsb.Checked = tsb == button;
            IsSubSystem = tsbSubSystems.Checked;
            EnableOrDisableMainButtons(false);
            PictureBoxHome.Visible = false;
            ChildWindowToolBarPanel.Visible = true;
            tsbHome.Enabled = true;

            bool withSymbols = tsbComponents.Checked || tsbSubSystems.Checked;
            tsbutSymbolView.Visible = withSymbols;
            tsbutModelDataView.Visible = withSymbols;
            tsbComponentTypes.Visible = !tsbExternalPorts.Checked;
            tsbConnectionLine.Visible = tsbConnections.Checked;
            tsbChildWindowName.Visible = false;
            ButDocClose_Click(sender, e);

            if (withSymbols && tsbutModelDataView.Checked)
                tsbutModelDataView_Click(sender, e);
            else if (withSymbols)
                tsbutSymbolView_Click(sender, e);
            else
            {
                mainActiveWindow = wind;
                if (wind != null)
                    wind.Visible = true;
            }
        }

        /// <summary>
        /// On the home page every category button is enabled; while a category is open only its
        /// own button is, and Home leads to the others.
        /// </summary>
        private void EnableOrDisableMainButtons(bool Enable)
        {
            foreach (ToolStripItem item in ToolStrip1.Items)
            {
                if (item is ToolStripButton)
                    item.Enabled = Enable || item == activeMainObjectToolButton;
            }
        }

        /// <summary>
        /// Loads the windows of the categories that have no symbol view (accessories, external ports, connections);
        /// they stay hidden until their category button shows them.
        /// </summary>
        private void LoadMainObjectWindows()
        {
            ManageModelData.SetResourceManager(OresManager);
            windManageAccessories = new ManageModelData(false, false);
            windManageAccessories.Text = OresManager.GetString("Accessories");
            fManageExternalPorts.SetResourceManager(OresManager);
            windManageExternalPorts = new fManageExternalPorts();
            windManageExternalPorts.Text = OresManager.GetString("ExternalPorts");
            fManageConnectionLines.SetResourceManager(OresManager);
            windManageConnection = new fManageConnectionLines();
            windManageConnection.Text = OresManager.GetString("Connections");
            foreach (Form wind in new Form[] { windManageAccessories, windManageExternalPorts, windManageConnection })
            {
                wind.MdiParent = this;
                wind.ControlBox = false;
                wind.WindowState = FormWindowState.Maximized;
            }
        }

        /// <summary>
        /// Options: after a change of library the windows that read the former one are loaded again.
        /// </summary>
        private void SetLibraryPathMenuItem_Click(object sender, EventArgs e)
        {
            if (mainActiveWindow != null && !SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                return;

            Settings oSettings = My.MyProject.Forms.Settings;
            oSettings.ShowDialog(this);
            if (!oSettings.IsDatabaseChanged)
                return;

            if (tsbHome.Enabled)
                tsbHome_Click(sender, e);
            foreach (Form wind in new Form[] { windManageComponents, windManageSubsystem, windManageComponentModels, windManageSubsytemModels, windManageAccessories, windManageExternalPorts, windManageConnection })
                wind?.Dispose();
            windManageComponents = windManageSubsystem = null;
            windManageComponentModels = windManageSubsytemModels = null;
            mainActiveWindow = null;
            MExplorer.oUtility = new CUtility();
            FenroVel.MComponent.DataFodlerPath = MExplorer.oUtility.DataPath;
            LoadMainObjectWindows();
        }

        private string GetUserManualDetails()
        {
            // HLM Config.xml (read in Load) may name another manual.
            return "https://vendor.example/user-manual.htm";
        }

        /// <summary>
        /// Opens a document or web address with the program the desktop uses for it. Returns more
        /// than 32 on success, as the Windows call did.
        /// </summary>
        private static int ShellExecute(int hwnd, string lpOperation, string lpFile, string lpParameters, string lpDirectory, int nShowCmd)
        {
            try
            {
                Process.Start(new ProcessStartInfo(lpFile, lpParameters) { UseShellExecute = true, WorkingDirectory = lpDirectory });
                return 33;
            }
            catch (Exception)
            {
                return 0;
            }
        }
    }
}
