/*
 * Hosts a spreadsheet import dialog that runs in one of three modes, picked by which constructor
 * is used: component models for a given application and type, component models for an application
 * the user picks, or connection data with a connector choice. Each constructor sets the mode's
 * panels and localized texts, and the event handlers then enable buttons, switch explanatory notes
 * and show or hide grid rows as the user works. ValidateForRequiredData checks one model's four
 * required properties and builds a readable list of those that are empty. A background loop
 * flashes the error log button until Logviewd becomes true. Callers read the new model code IDs
 * back through NewModelCodeIDArray and NewModelCodeIDList.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using FenroVel;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace VelraLor
{
    public partial class ImportfromExcel : Form
    {
        private List<string> ColumnsSelectedToImport = new List<string>();

        /// <summary>
        /// Library accessors created once per dialog; mvarGenData is the one used here, to turn an
        /// application name into its ID.
        /// </summary>
        private FenroVel.ComponentData mvarComponentData = new FenroVel.ComponentData("", null, 0);

        private FenroVel.HyDrawGenData mvarGenData = new FenroVel.HyDrawGenData("", null, 0);

        private FenroVel.ConnectionLineData mvarConnectionData = new FenroVel.ConnectionLineData("", null, 0);
        private string pressureUnit = string.Empty;
        private FErrorLog ErrorLog = new FErrorLog();
        /// <summary>
        /// Filled elsewhere in the class and handed out as the same list instance by
        /// NewModelCodeIDList.
        /// </summary>
        private List<int> arryNewModelCodeIDList = new List<int>();
        private List<string> NewModelsInExcelSheet = new List<string>();
        private List<string> ExistingModelsInExcelSheet = new List<string>();

        // find existing model data in model library using ModelCode or Manufacturer-BaseModel combination.
        // select true to find model using ModelCode
        // select False to find model using Manufacturer-BaseModel combination.
        private bool FindExistingModelsUsingModelCode = true;

        // Option to select whether to import component model data or not
        private bool ImportComponentModelData = true;

        public Dictionary<string, string> MapProp = new Dictionary<string, string>();
        
        /// <summary>
        /// Shows or hides grid rows whose first cell holds an object with Tag "green", so rows
        /// flagged that way can be hidden or shown again.
        /// </summary>
        private void ChkRemove_CheckedChanged(object sender, EventArgs e)
        {
            if (dgvModelList.Rows.Count > 0)
            {
                if ((ChkRemoveImportedItems.Checked == false))
                {
                    for (int Row = 0, loopTo = dgvModelList.Rows.Count - 1; Row <= loopTo; Row++)
                    {
                        // The first cell's value is reached through dynamic, so a value with no
                        // Tag member fails at run time rather than at compile time; the compare is
                        // binary and matches "green" exactly.
                        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)dgvModelList.Rows[Row].Cells[0].Value).Tag, "green", false)))
                        {
                            dgvModelList.Rows[Row].Visible = true;
                        }
                    }
                }
                else if ((ChkRemoveImportedItems.Checked == true))
                {
                    // WinForms will not hide the currency manager's current row while binding is
                    // active, so binding is suspended around the hiding loop and resumed
                    // afterwards. Showing rows needs no such step.
                    var bm = (CurrencyManager)BindingContext[dgvModelList.DataSource];
                    bm.SuspendBinding();
                    try
                    {
                    for (int Row = 0, loopTo1 = dgvModelList.Rows.Count - 1; Row <= loopTo1; Row++)
                    {
                        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)dgvModelList.Rows[Row].Cells[0].Value).Tag, "green", false)))
                        {
                            dgvModelList.Rows[Row].Visible = false;
                        }
                    }
                    }
                    finally
                    {
                    bm.ResumeBinding();
                    }
                    bm = null;
                }
            }
        }

        /// <summary>
        /// Component mode for a fixed application and component type: the property mapping panel
        /// and the assign type button are shown, and Panel2 of the import split container is
        /// collapsed.
        /// </summary>
        public ImportfromExcel(int AppID, string CompType, bool LinkToSymbol, bool ImportComponent)
        {
            InitializeComponent();
            StrApplicationID = AppID.ToString();
            SymbolComponentType = CompType;
            IsLinkToSymbol = LinkToSymbol;
            ImportComponentModelData = ImportComponent;
            // Text is a property and can't be passed by ref, so it goes through a local and is
            // written back after the resource update. InitializeComponent must run first so the
            // controls exist to be localized.
            string formText = Text;
            resManager.UpdateFromResourceFile(Controls, ref formText);
            Text = formText;
            MsgCaption = resManager.GetString("ImportModelDataFromExcel");
            NoteAddNewModels = resManager.GetString("AddModelsThatDoNotCurrentlyExistInTheHydrawLibrary");
            NoteUpdateExistingModels = resManager.GetString("UpdatePropertiesOfModelsThatCurrentlyExistInTheHydrawLibrary");
            NoteCombined = resManager.GetString("AddModelsThatDoNotCurrentlyExistInTheHydrawLibraryAndUpdatePropertiesOfModelsThatCurrentlyExistInTheLibrary");
            // The designer's button is also kept in BtnErrorLog, which the flashing loop
            // recolours.
            BtnErrorLog = _BtnErrorLog;
            BtnErrorLog.Name = "BtnErrorLog";
            // Mono collapses Panel2 without showing Panel1 again, which the designer left collapsed.
            splitContainerImportExcel.Panel1Collapsed = false;
            splitContainerImportExcel.Panel2Collapsed = true;
            splitContainerMapProperties.Panel1Collapsed = false;
            BtnAssignCompType.Visible = true;
        }

        /// <summary>
        /// Connection mode: the model panels and the assign type button are hidden, a separate
        /// error log is made with the connection flag, and the connector list is filled with the
        /// localized pipe, tube and hose names.
        /// </summary>
        public ImportfromExcel(bool ImportConnection, bool IsConnectionClicked = false)
        {
            InitializeComponent();
            string formText = Text;
            resManager.UpdateFromResourceFile(Controls, ref formText);
            Text = formText;
            MsgCaption = resManager.GetString("ImportConnectionDataFromExcel");
            BtnErrorLog = _BtnErrorLog;
            BtnErrorLog.Name = "BtnErrorLog";
            IsConnection = IsConnectionClicked;
            ErrorLogConn = new FErrorLog(IsConnection);
            splitContainerImportExcel.Panel1Collapsed = true;
            splitContainerMapProperties.Panel1Collapsed = true;
            BtnAssignCompType.Visible = false;
            SelectConLabel.Text = resManager.GetString("SelectConnectors");
            comboBoxConnectors.Items.AddRange([resManager.GetString("Pipe"), resManager.GetString("Tube"), resManager.GetString("Hose")]);
        }

        /// <summary>
        /// Component mode where the user picks the application from cmbApplication. The ID starts
        /// as 1 until ComboBox1_SelectedIndexChanged replaces it, and no component type is set.
        /// </summary>
        public ImportfromExcel(bool ImportComponent)
        {
            InitializeComponent();
            StrApplicationID = 1.ToString();
            SymbolComponentType = string.Empty;
            IsLinkToSymbol = false;
            cmbApplication.Visible = true;
            LabelApp.Visible = true;
            ImportComponentModelData = ImportComponent;
            string formText = Text;
            resManager.UpdateFromResourceFile(Controls, ref formText);
            Text = formText;
            MsgCaption = resManager.GetString("ImportModelDataFromExcel");
            NoteAddNewModels = resManager.GetString("AddModelsThatDoNotCurrentlyExistInTheHydrawLibrary");
            NoteUpdateExistingModels = resManager.GetString("UpdatePropertiesOfModelsThatCurrentlyExistInTheHydrawLibrary");
            NoteCombined = resManager.GetString("AddModelsThatDoNotCurrentlyExistInTheHydrawLibraryAndUpdatePropertiesOfModelsThatCurrentlyExistInTheLibrary");
            BtnErrorLog = _BtnErrorLog;
            BtnErrorLog.Name = "BtnErrorLog";
        }

        /// <summary>
        /// Returns arryNewModelCodeID as it stands, so null while it has never been assigned.
        /// </summary>
        public int[] NewModelCodeIDArray()
        {
            if (arryNewModelCodeID != null)
            {
                return arryNewModelCodeID;
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Returns the field itself rather than a copy, so changes the caller makes show up in the
        /// dialog's list. It is set when declared, so it is null only if reassigned.
        /// </summary>
        public List<int> NewModelCodeIDList()
        {
            if (arryNewModelCodeIDList != null)
            {
                return arryNewModelCodeIDList;
            }
            else
            {
                return null;
            }
        }

        private void ComboBox1_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Looks up the ID for the chosen application name and stores it as a string.
            StrApplicationID = mvarGenData.GetApplicationID(cmbApplication.Text).ToString();
        }

        private void chkAddNewModels_CheckedChanged(object sender, EventArgs e)
        {
            // Each of the four combinations of the two check boxes picks one note, and an empty
            // note when both are clear. Using & instead of && gives the same result here because
            // both sides are plain bool reads.
            if (chkAddNewModels.Checked & (chkUpdateExistingModels.Checked == false))
            {
                RichTextBoxNote.Text = NoteAddNewModels;
            }
            else if ((chkAddNewModels.Checked == false) & chkUpdateExistingModels.Checked)
            {
                RichTextBoxNote.Text = NoteUpdateExistingModels;
            }
            else if (chkAddNewModels.Checked && chkUpdateExistingModels.Checked)
            {
                RichTextBoxNote.Text = NoteCombined;
            }
            else
            {
                RichTextBoxNote.Text = string.Empty;
            }
        }

        private void ChkListBoxSelectColumn_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            // Next is enabled only while at least one column is checked.
            if ((ChkListBoxSelectColumn.CheckedItems.Count + (e.NewValue == CheckState.Checked ? 1 : 0) - (e.CurrentValue == CheckState.Checked ? 1 : 0) > 0))
            {
                BtnPanelSelectColumnNext.Enabled = true;
            }
            else
            {
                BtnPanelSelectColumnNext.Enabled = false;
            }
        }

        /// <summary>
        /// Spins without sleeping until Logviewd is true, swapping the button between Highlight and
        /// the form's back colour. Each swap happens once more than 0.8 seconds have passed since
        /// dt, and dt is then reset, so the colour changes about every 0.8 seconds.
        /// </summary>
        private void BackgroundWorker1_DoWork(object sender, DoWorkEventArgs e)
        {
            DateTime dt = DateTime.UtcNow;
            while (!System.Threading.Volatile.Read(ref Logviewd))
            {
                if (((DateTime.UtcNow - dt).TotalSeconds > 0.8d))
                {
                    BtnErrorLog.BeginInvoke((MethodInvoker)delegate
                    {
                        if ((BtnErrorLog.BackColor == SystemColors.Highlight))
                        {
                            BtnErrorLog.BackColor = BackColor;
                        }
                        else
                        {
                            BtnErrorLog.BackColor = SystemColors.Highlight;
                        }
                    });
                    dt = DateTime.UtcNow;
                }
            }
        }

        /// <summary>
        /// Returns true only when ModelCode, BaseModel, Description and Manufacturer are all
        /// non-empty. Otherwise MissingDataNames holds the localized names of the empty ones, in
        /// that order.
        /// </summary>
        public bool ValidateForRequiredData(HyDrawSystem.Properties oCompData, ref string MissingDataNames)
        {
            MissingDataNames = string.Empty;
            // Two strings are built side by side. MissingDataNames adds each later name through
            // its "C" resource entry. tempMissingDataNames is the previous MissingDataNames plus a
            // space and the "And" entry of the newest name. Only tempMissingDataNames is returned,
            // so the last missing name always uses its "And" form. For example, with ModelCode,
            // BaseModel and Description empty, the result is ModelCode's text, then the
            // CModelFamily entry, then a space and the AndDescription entry.
            string tempMissingDataNames = string.Empty;

            // check for missing data
            if (string.IsNullOrEmpty(oCompData.Item("ModelCode").Value))
            {
                MissingDataNames = resManager.GetString("ModelCode");
                tempMissingDataNames = MissingDataNames;
            }

            if (string.IsNullOrEmpty(oCompData.Item("BaseModel").Value))
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("ModelFamily");
                    tempMissingDataNames = MissingDataNames;
                }
                else
                {
                    tempMissingDataNames = MissingDataNames + " " + resManager.GetString("AndModelFamily");
                    MissingDataNames = MissingDataNames + resManager.GetString("CModelFamily");
                }
            }

            if (string.IsNullOrEmpty(oCompData.Item("Description").Value))
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("Description");
                    tempMissingDataNames = MissingDataNames;
                }
                else
                {
                    tempMissingDataNames = MissingDataNames + " " + resManager.GetString("AndDescription");
                    MissingDataNames = MissingDataNames + resManager.GetString("CDescription");
                }
            }

            if (string.IsNullOrEmpty(oCompData.Item("Manufacturer").Value))
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("Manufacturer");
                    tempMissingDataNames = MissingDataNames;
                }
                else
                {
                    tempMissingDataNames = MissingDataNames + " " + resManager.GetString("AndManufacturer");
                    MissingDataNames = MissingDataNames + resManager.GetString("CManufacturer");
                }
            }

            // Replaces the running list with the form whose last item uses its "And" entry. The
            // emptiness test below gives the same answer with either string.
            MissingDataNames = tempMissingDataNames;

            if (string.IsNullOrEmpty(MissingDataNames))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        private void rbtnModelCode_CheckedChanged(object sender, EventArgs e)
        {
            // The checked state is copied on every change, so the flag becomes false when the
            // other choice is selected and this button clears.
            FindExistingModelsUsingModelCode = rbtnModelCode.Checked;
        }

        private void dgvModelList_SelectionChanged(object sender, EventArgs e)
        {
            // Import and assign type act on the selected grid rows, so both are enabled only while
            // at least one row is selected.
            if ((dgvModelList.SelectedRows.Count > 0))
            {
                BtnImport.Enabled = true;
                BtnAssignCompType.Enabled = true;
            }
            else
            {
                BtnImport.Enabled = false;
                BtnAssignCompType.Enabled = false;
            }
        }
    }
}
