/*
 * Drives the main MDI window. It opens the Display Formats child view for whichever top toolbar
 * section is checked. It also closes the current child view and restores the caption of the
 * section's types button, and asks the open child editor whether to save before a menu change. The
 * constructor builds the controls, chooses the UI language, creates the shared resource manager if
 * none exists, and localizes captions and tooltips. SaveChangesOnMenuSelectionchange compares
 * window captions against OresManager strings, so it relies on the constructor having set that
 * manager up. Two helpers check for a running process by name and launch a settings migration tool
 * that sits beside the executable.
 */
using BellaVia.My;
using Microsoft.CSharp.RuntimeBinder;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using VestLocalization;
using FenroVel;
using HyDrawLibraryManager_Utility;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : Form
    {
        private void mnucomDisplayFormats_Click(object sender, EventArgs e)
        {
            // Stops only when the active child's caption matches an editor that declines to save;
            // with no active child the switch goes ahead.
            if (mainActiveWindow != null  && !SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
               {return;}
            // Components and Accessories both open the component-type view.
            if (tsbComponents.Checked | tsbAccessories.Checked)
            {
                DisplayProperties.SetResourceManager(OresManager);
                ChildForm = new DisplayProperties(HyDrawSystem.Utilities.EnumItemType.ComponentType, false, false);
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            else if (tsbExternalPorts.Checked)
            {
                DisplayProperties.SetResourceManager(OresManager);
                ChildForm = new DisplayProperties(HyDrawSystem.Utilities.EnumItemType.ExternalPortType, false, false);
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            else if (tsbConnections.Checked)
            {
                DisplayProperties.SetResourceManager(OresManager);
                ChildForm = new DisplayProperties(HyDrawSystem.Utilities.EnumItemType.ConnectionLineType, false, false);
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            else if (tsbSubSystems.Checked)
            {
                DisplayProperties.SetResourceManager(OresManager);
                // Sub-systems reuse ComponentType; only the third argument, true, sets them apart
                // from Components.
                ChildForm = new DisplayProperties(HyDrawSystem.Utilities.EnumItemType.ComponentType, false, true);
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            // Runs even when no section is checked, so the caption can change with no child
            // opened.
            tsbChildWindowName.Visible= true;
            // sender is read through dynamic, so any sender with a Text property works; one
            // without it throws RuntimeBinderException at run time.
            tsbChildWindowName.Text = Conversions.ToString(((dynamic)sender).Text);
        }

        private void ButDocClose_Click(object sender, EventArgs e)
        {
            if (ChildForm != null)
            {
                try
                {
                    
                    ChildForm.Close();
                    // The reference is dropped only if the child really became hidden; a child
                    // that cancels its closing keeps it.
                    if (!ChildForm.Visible)
                    {
                        ChildForm = null;
                    }
                }
                catch (Exception)
                {

                }
            }
            // Sub-systems is tested first; anything other than Sub-systems or Connections gets the
            // ComponentTypes caption.
            if (tsbSubSystems.Checked)
            {
                
                tsbComponentTypes.Text = OresManager.GetString("SubSystemTypes");
            }
            else if (tsbConnections.Checked)
            {
                tsbComponentTypes.Text = OresManager.GetString("Connectors");
            }
            else
            {
                tsbComponentTypes.Text = OresManager.GetString("ComponentTypes");
            }
           

        }
        /// <summary>
        /// Matches the caption against localized strings, so it works only when the caption came
        /// from the same language. It returns false only when the matching editor declines to save;
        /// an unknown caption returns true.
        /// </summary>
        public bool SaveChangesOnMenuSelectionchange(string oFormName)
        {
            if (oFormName == OresManager.GetString("ComponentsSymbols"))
            {
                if (windManageComponents != null && !windManageComponents.SymbolLibraryUI1.SaveModelDataChanges())
                { return false; }
            }
            else if (oFormName == OresManager.GetString("ComponentsModelData"))
            {
                if (!windManageComponentModels.IsSaveChanges())
                { return false; }
            }
            else if (oFormName == OresManager.GetString("Accessories"))
            {
                if (!windManageAccessories.IsSaveChanges())
                { return false; }
            }
            else if (oFormName == OresManager.GetString("ExternalPorts"))
            {
                if (!windManageExternalPorts.IsSaveChanges())
                { return false; }
            }
            else if (oFormName == OresManager.GetString("Connections"))
            {
                if (!windManageConnection.IsSaveChanges())
                { return false; }
            }
            else if (oFormName == OresManager.GetString("SubSystemSymbol"))
            {
                if (windManageSubsystem != null && !windManageSubsystem.SymbolLibraryUI1.SaveModelDataChanges())
                { return false; }
            }
            else if (oFormName == OresManager.GetString("SubSystemModelData"))
            {
                if (!windManageSubsytemModels.IsSaveChanges())
                { return false; }
            }



            return true;

        }

        private static bool IsProcessRunning(string processName)
        {
            // Process.GetProcessesByName takes the name without its extension; this returns true
            // if at least one such process exists.
            return Process.GetProcessesByName(processName).Any();

        }

        public HyDrawLibraryManager()
        {
            enc = new UTF8Encoding();
            CHyDrawExplorerCaption = "HyDraw Library Manager";
            registryPath = string.Empty;
            registryPath1 = string.Empty;
            registryPath2 = string.Empty;
            ChildFormClosedByUser = true;
            strContactUS = "https://vendor.example/contact.htm";
            strWhatNew = "https://vendor.example/whats-new.htm";

            InitializeComponent();
            strOnlineHelp = GetUserManualDetails();
            // MExplorer.oUtility is static and shared; it is created only if nothing built it
            // earlier, so a language already stored there wins.
            if (MExplorer.oUtility == null)
            {
                MExplorer.oUtility = new CUtility();
            }
            if (string.IsNullOrEmpty(MExplorer.oUtility.Language))
            {
                // With no stored language, Italian is chosen only when the current culture is
                // exactly it-IT; every other culture, it-CH included, falls back to en-EN.
                if (CultureInfo.CurrentCulture.ToString() == "it-IT")
                {
                    MExplorer.oUtility.Language = "it-IT";
                    BellaVia.My.MyProject.Forms.Settings.RadIT.Checked = true;
                }
                else
                {
                    MExplorer.oUtility.Language = "en-EN";
                    BellaVia.My.MyProject.Forms.Settings.RadEN.Checked = true;
                }
            }
            else if (MExplorer.oUtility.Language == "en-EN")
            {
                BellaVia.My.MyProject.Forms.Settings.RadEN.Checked = true;
            }
            else
            {
                BellaVia.My.MyProject.Forms.Settings.RadIT.Checked = true;
            }

            // Created once; later instances reuse the same manager.
            if (OresManager == null)
            {
                OresManager = new ResManager();
            }
            // Text and ToolTip go through locals because both calls take them by ref, and are then
            // written back.
            string localText = Text;
            OresManager.UpdateFromResourceFile(Controls, ref localText);
            Text = localText;
            ToolTip toolTips = ToolTip;
            OresManager.UpdateToolTipFromResourseFile(Controls, ref toolTips);
            ToolTip = toolTips;
            tsbCompDesignProps.Text = OresManager.GetString("DesignProperties");
            tsbcompDisplayFormats.Text = OresManager.GetString("DisplayFormats");
            tsbComModelProps.Text = OresManager.GetString("ModelProperties");
            tsbComponentTypes.Text = OresManager.GetString("ComponentTypes");
            tsbComModelProps.Text = OresManager.GetString("Properties");
            tsbHome.ToolTipText = OresManager.GetString("Home");
            tsbupdatesymbol.ToolTipText = OresManager.GetString("UpdateSymbolLibrary");
            tsbsettings.ToolTipText = OresManager.GetString("Options");
            tsbHelp.ToolTipText = OresManager.GetString("UserManual");
            tsbAbout.ToolTipText = OresManager.GetString("AboutHydrawLibraryManager");
            tsbConnectionLine.ToolTipText = OresManager.GetString("ConnectionLines");
        }

        private UTF8Encoding enc;
        private string CHyDrawExplorerCaption;
        private string registryPath;
        private string registryPath1;
        private string registryPath2;
        private bool ChildFormClosedByUser;
        private string strContactUS;
        private string strWhatNew;

        /// <summary>
        /// Use this subroutine to migrate settings for the first time
        /// </summary>
        /// <remarks></remarks>
        private void MigrateSettingsForFirstTime()
        {
            try
            {
                // The tool is looked for in the folder of the running assembly, not in the working
                // directory.
                string sMigrateSettingsPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "HyDrawLibraryManager MigrateSettings.exe");
                if (System.IO.File.Exists(sMigrateSettingsPath))
                {
                    // Started through the shell with the single argument "true".
                    var sInfo = new ProcessStartInfo
                    {
                        FileName = sMigrateSettingsPath,
                        Arguments = "true",
                        UseShellExecute = true,
                    };

                    // The using only releases the Process handle; it does not wait, so the tool
                    // keeps running after this method returns.
                    using (Process p = System.Diagnostics.Process.Start(sInfo))
                    {
                    }
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
