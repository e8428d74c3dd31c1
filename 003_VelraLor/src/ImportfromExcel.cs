/*
 * Runs a multi-step wizard that reads one worksheet of an .xlsx file into a DataTable, lets the
 * user choose columns, map each column to a property, and assign component types, then shows the
 * records for review before importing. Each step is a panel inside nested split containers. Every
 * Next or Back handler collapses the current panel, expands the next one and resets the window
 * size, scaled to the screen DPI. The public IsConnection flag, read from Load onward, switches
 * each step between model handling and connection handling: separate validation, property picker,
 * save routine and grid fill. Shared state such as oExcelTable, MapProp and the result collections
 * is filled by one step and read by the next, so the steps must run in order.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ClosedXML.Excel;
using FenroVel;
using HyDrawLibraryManager_Utility;
using VestLocalization;
using Microsoft.VisualBasic.CompilerServices;

namespace VelraLor
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    public partial class ImportfromExcel : System.Windows.Forms.Form
    {
        private string[] strArrayColumnHeaders;
        private object oXLSApplication;
        private object oXLSWorkBook;
        /// <summary>
        /// Filled by ReadDataFromExcelFile in the file step. Both Next paths read its Rows.Count
        /// straight after that call, so the read must leave it non-null even for an empty sheet.
        /// </summary>
        private System.Data.DataTable oExcelTable;
        private string MsgCaption = "HyDraw";
        private PropertySettings propertySetings;
        private ConnectionPropertySettings ConnPropertySetings;
        private int mvarSelectedLineId;
        private FErrorLog ErrorLogConn;
        private string StrApplicationID;
        private string SymbolComponentType;
        /// <summary>
        /// Kept as an array of ints so that several new records can be tracked in one pass.
        /// </summary>
        private int[] arryNewModelCodeID;
        /// <summary>
        /// When true, Load unchecks and disables the update-existing option, and the review step
        /// hides the component-type assignment panel. Only new records can then be added and their
        /// types cannot be reassigned by hand.
        /// </summary>
        private bool IsLinkToSymbol;
        /// <summary>
        /// Load puts NoteAddNewModels into RichTextBoxNote, matching the add-new option that Load
        /// checks by default.
        /// </summary>
        private string NoteAddNewModels;
        private string NoteUpdateExistingModels;
        private string NoteCombined;
        
        public string SelectedConnectorType { get; private set; }

        /// <summary>
        /// Reset on every model-path Next from the mapping step. If either this collection or
        /// InvalidDatatypeInExcelSheet is non-empty after the grid fill, the background worker is
        /// started.
        /// </summary>
        private Microsoft.VisualBasic.Collection MissingCoponentTypesInExcelSheet;
        private Microsoft.VisualBasic.Collection InvalidDatatypeInExcelSheet;
        private Microsoft.VisualBasic.Collection ModelsLinkedToDiffrentPartNumber;
        private Microsoft.VisualBasic.Collection ComponentTypeWithPropertiesNotLinked;
        private HyDrawLibraryManager_Utility.Settings.EnumUnitType CurrentUnitInDatabase;
        private HyDrawSystem.Utilities.EnumUnitType CurrentUnit;
        /// <summary>
        /// Recreated on each model-path pass so that going Back and Next again does not add results
        /// twice.
        /// </summary>
        private Microsoft.VisualBasic.Collection NewModelsAdded;
        private Microsoft.VisualBasic.Collection ModelsUpdated;
        /// <summary>
        /// The connection-path result collections, recreated together with NotImported each time
        /// the mapping step is confirmed.
        /// </summary>
        private Microsoft.VisualBasic.Collection NewConnectionsAdded;
        private Microsoft.VisualBasic.Collection ConnectionsUpdated;
        private Microsoft.VisualBasic.Collection NotImported;
        // Set when the rows are imported as hose, pipe or tube connections.
        public bool IsConnection = false;
        private bool Logviewd = false;

        private int MissingModelCodeRows = 0;

        /// <summary>
        /// This varible is there to just hold the colum index of the datatable in class
        /// </summary>
        private int UsedRangeColStartIndex = 0;
        /// <summary>
        /// Static, so every instance of the form shares it. It stays null until SetResourceManager
        /// is called, and Load and nearly every handler call GetString on it. It must be set before
        /// the form is created.
        /// </summary>
        private static VestLocalization.ResManager resManager = null;

        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.Button BtnPanelSelectColumnCancel;
        internal System.Windows.Forms.Button BtnPanelSelectColumnNext;
        internal System.Windows.Forms.CheckedListBox ChkListBoxSelectColumn;
        internal System.Windows.Forms.Button BtnSelection;
        internal System.Windows.Forms.Button BtnPanelSelectColumnBack;
        internal System.Windows.Forms.OpenFileDialog FileDialog;
        internal System.Windows.Forms.Panel Panel2Bottom;
        internal System.Windows.Forms.CheckBox ChkMyDataHasHeader;
        internal System.Windows.Forms.Splitter Splitter1;
        internal System.Windows.Forms.SplitContainer SplitContainerUp;
        internal System.Windows.Forms.SplitContainer SplitContainerParent;
        internal System.Windows.Forms.SplitContainer SplitContainerDown;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.Button Button3;
        internal System.Windows.Forms.Button BtnAssignPropBack;
        internal System.Windows.Forms.Panel Panel3;
        internal System.Windows.Forms.Button BtnPanelFileNext;
        internal System.Windows.Forms.Button BtnPanelFileCancel;
        internal System.Windows.Forms.TextBox TxtFilePath;
        internal System.Windows.Forms.Label LblFile;
        internal System.Windows.Forms.Button BtnBrowse;
        internal System.Windows.Forms.Button BtnAssignPropr;
        internal System.Windows.Forms.DataGridView DataGridViewMapProp;
        internal System.Windows.Forms.Button BtnComp;
        internal System.Windows.Forms.TextBox TxtCompType;
        internal System.Windows.Forms.Label LblCompColumn;
        internal System.Windows.Forms.CheckBox ChkDataContainsCompType;
        internal System.Windows.Forms.Panel Panel4;
        internal System.Windows.Forms.Button BtnAssignPropNext;
        internal System.Windows.Forms.Button BtnAssignPropCancel;
        internal System.Windows.Forms.Button BtnAssignPropBack1;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.Button BtnImport;
        internal System.Windows.Forms.Button BtnImportCancel;
        internal System.Windows.Forms.Button BtnImportBack;
        internal System.Windows.Forms.Label LabelApp;
        internal System.Windows.Forms.ComboBox cmbApplication;
        internal System.Windows.Forms.CheckBox ChkRemoveImportedItems;
        internal System.Windows.Forms.Button BtnAssignCompType;
        internal System.Windows.Forms.ComboBox CmbSheets;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Panel PanelAssCompType;
        internal System.Windows.Forms.DataGridView dgvModelList;
        internal System.Windows.Forms.RichTextBox RichTextBoxNote;
        internal System.Windows.Forms.RichTextBox RichTextBoxCompMsgBox;
        internal System.Windows.Forms.ProgressBar ProgressBar1;
        private System.Windows.Forms.Button _BtnErrorLog;
        internal System.Windows.Forms.Button BtnErrorLog;
        internal System.Windows.Forms.ProgressBar ProgressBar2;
        internal System.Windows.Forms.CheckBox chkUpdateExistingModels;
        internal System.Windows.Forms.CheckBox chkAddNewModels;
        internal System.Windows.Forms.ProgressBar ProgressBarImport;
        internal System.ComponentModel.BackgroundWorker BackgroundWorker1;
        internal HyDrawControls.GroupLine GroupLine1;
        internal System.Windows.Forms.Panel PanelMapPropertiesTop;
        internal System.Windows.Forms.Panel PanelAvailableModelDataTop;
        internal HyDrawControls.GroupLine GroupLine2;
        internal System.Windows.Forms.Panel PanelSelectColumnTop;
        internal HyDrawControls.GroupLine GroupLine3;
        internal HyDrawControls.GroupLine GroupLine4;
        internal System.Windows.Forms.RadioButton rbtnModelCode;
        internal HyDrawControls.GroupLine GroupLine5;
        internal System.Windows.Forms.RadioButton rbtnPartNumber;
        internal System.Windows.Forms.DataGridViewTextBoxColumn ExcelColumn;
        internal System.Windows.Forms.DataGridViewTextBoxColumn HyDrawColumn;
        internal System.Windows.Forms.Panel Panel5;
        internal System.Windows.Forms.Panel Panel6;
        private System.Windows.Forms.SplitContainer splitContainerImportExcel;
        internal HyDrawControls.GroupLine groupLine6;
        internal System.Windows.Forms.CheckBox chkUpdateExistingCon;
        internal System.Windows.Forms.CheckBox cbAddNewCon;
        private System.Windows.Forms.Label SelectConLabel;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.SplitContainer splitContainerMapProperties;
        public System.Windows.Forms.ComboBox comboBoxConnectors;

        /// <summary>
        /// Used to set resource manager from main project.
        /// </summary>
        public static void SetResourceManager(VestLocalization.ResManager oResourceManager)
        {
            // Replaces the manager for all instances, including any form that is already open,
            // because the field is static.
            resManager = oResourceManager;
        }

        #region "Form event functions"
        private void BtnPanelSelectColumnCancel_Click(System.Object sender, System.EventArgs e)
        {
            this.Close();
        }

        private void ImportfromExcel_FormClosed(System.Object sender, System.Windows.Forms.FormClosedEventArgs e)
        {
            // The ?? "" treats a null caption and a null resource string as empty. When the import
            // Cancel button reads the localized Close text, closing the form returns OK instead of
            // leaving DialogResult unchanged.
            if ((this.BtnImportCancel.Text ?? "") == (resManager.GetString("Close") ?? ""))
                {
                    DialogResult = DialogResult.OK;
                }
        }

        /// <summary>
        /// Calculated the dimension according to the control
        /// </summary>
        public static double ChangeDimValueAccordingToDPI(double Value, Control oControl)
        {
            // Scales a size given at 96 DPI to the control's horizontal DPI. For example, 428 on a
            // 144 DPI screen gives 428 * 1.5 = 642. A null control returns Value unchanged. If
            // creating the Graphics throws, the catch leaves the default, so the method returns 0.
            var ReturnValue = default(double);
            try
            {
                if (oControl != null)
                {
                    Graphics graphics = oControl.CreateGraphics();
                    float DPR = graphics.DpiX / 96;
                    ReturnValue = Value * DPR;
                    // The Graphics object from CreateGraphics holds a device context, so it is
                    // released as soon as DpiX has been read.
                    graphics.Dispose();
                }
                else
                {
                    ReturnValue = Value;
                }
            }
            catch (Exception)
            {
            }
            return ReturnValue;
        }

        private void ImportfromExcel_Load(object sender, System.EventArgs e)
        {

            //set Combobox selected index on form load
            if (comboBoxConnectors.Items.Count > 0)
            {
                // Selects the first connector so the combo has a selection when the connection
                // path passes it to the property picker.
                comboBoxConnectors.SelectedIndex = 0;
            }

            if (IsConnection)
            {
                this.Text = resManager.GetString("ImportConnectionDataFromExcel");
            }
            else
            {
                this.Text = resManager.GetString("ImportModelDataFromExcel");
            }

            // Keeps the top pane of the mapping step 40 pixels high.
            this.splitContainerMapProperties.SplitterDistance = 40;
            // The file step opens at 618 x 428 logical pixels, scaled by DPI. With minimum and
            // maximum size set to the same value below, the user cannot resize this step.
            Height = (int)Math.Round(ChangeDimValueAccordingToDPI(428, this));
            Width = (int)Math.Round(ChangeDimValueAccordingToDPI(618, this));
            // Collapsing these two panes leaves only the file-selection panel visible when the
            // wizard starts.
            this.SplitContainerUp.Panel2Collapsed = true;
            this.SplitContainerParent.Panel2Collapsed = true;
            this.RichTextBoxNote.Text = NoteAddNewModels;
            this.chkAddNewModels.Checked = true;
            System.Drawing.Size TempSize = new System.Drawing.Size();
            TempSize.Height = (int)Math.Round(ChangeDimValueAccordingToDPI(428, this));
            TempSize.Width = (int)Math.Round(ChangeDimValueAccordingToDPI(618, this));
            this.MinimumSize = TempSize;
            this.MaximumSize = TempSize;
            var gendata = new HyDrawGenData();
            // The same stored unit value is cast to two different enum types, each used by a
            // different library. The casts go by numeric value, so the two enums must share the
            // same numbering.
            CurrentUnitInDatabase = (HyDrawLibraryManager_Utility.Settings.EnumUnitType)gendata.GetCurrentDataUnitType();
            CurrentUnit = (HyDrawSystem.Utilities.EnumUnitType)gendata.GetCurrentDataUnitType();
            // The data helper is disposed right after the unit type has been read, so it is not
            // held for the life of the dialog.
            gendata.Dispose();
            gendata = null;
            // Records linked to a symbol can only be added, so the update option is forced off and
            // locked.
            if ((IsLinkToSymbol == true))
            {
                this.chkUpdateExistingModels.Checked = false;
                this.chkUpdateExistingModels.Enabled = false;
            }
            if ((this.cmbApplication.Visible == true))
            {
                this.cmbApplication.SelectedIndex = 0;
            }
        }

        private void BtnPanelSelectColumnNext_Click(object sender, EventArgs e)
        {
            // ReadProperties fills the mapping step only when at least one column is checked. With
            // no checked columns, the user gets a message and stays on the column step.
            if (ChkListBoxSelectColumn.CheckedItems.Count > 0)
            {
                ReadProperties();
            }
            else
            {
                MessageBox.Show(resManager.GetString("SelectColumnsToImport") + ".", MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            // Cancel and Back are disabled while grid rows are shown or hidden, then re-enabled
            // straight after.
            BtnPanelSelectColumnCancel.Enabled = false;
            BtnPanelSelectColumnBack.Enabled = false;
            if (!string.IsNullOrEmpty(TxtCompType.Text.Trim()))
            {
                if (ChkDataContainsCompType.Checked)
                {
                    // The Tag of TxtCompType holds the index of the column picked as the
                    // component-type column. It is converted here and passed on to show or hide
                    // the matching grid row.
                    ShowHideGridViewRow(Conversions.ToInteger(TxtCompType.Tag));
                }
                else
                {
                    ShowHideGridViewRow(Conversions.ToInteger(TxtCompType.Tag));
                }
            }
            BtnPanelSelectColumnCancel.Enabled = true;
            BtnPanelSelectColumnBack.Enabled = true;
            // Switches from the upper wizard area to the lower one, showing the mapping panel and
            // hiding the review panel.
            SplitContainerParent.Panel1Collapsed = true;
            SplitContainerParent.Panel2Collapsed = false;
            SplitContainerDown.Panel1Collapsed = false;
            SplitContainerDown.Panel2Collapsed = true;
            // Starts disabled, so a property can only be assigned once the user acts on a mapping
            // row.
            BtnAssignPropr.Enabled = false;
            BtnAssignPropNext.Select();
            System.Drawing.Size TempSize = new System.Drawing.Size();
            TempSize.Height = (int)Math.Round(ChangeDimValueAccordingToDPI(428, this));
            TempSize.Width = (int)Math.Round(ChangeDimValueAccordingToDPI(608, this));
            this.MinimumSize = TempSize;
            // A MaximumSize of 0 x 0 means no maximum in Windows Forms. The mapping step can
            // therefore be enlarged, but not shrunk below 608 x 428 scaled.
            TempSize.Height = 0;
            TempSize.Width = 0;
            this.MaximumSize = TempSize;
            ProgressBar1.Value = 0;
            ProgressBar1.Visible = false;
        }

        private void BtnPanelSelectColumnBack_Click(object sender, EventArgs e)
        {
            // Going Back restores the fixed 618 x 428 size of the file step and shows its panel
            // again.
            System.Drawing.Size size = new System.Drawing.Size();
            size.Height = (int)Math.Round(ChangeDimValueAccordingToDPI(428, this));
            size.Width = (int)Math.Round(ChangeDimValueAccordingToDPI(618, this));
            this.MinimumSize = size;
            this.MaximumSize = size;
            SplitContainerUp.Panel2Collapsed = true;
            SplitContainerUp.Panel1Collapsed = false;
            SplitContainerParent.Panel2Collapsed = true;
        }

        private void BtnAssignCompType_Click(object sender, System.EventArgs e)
        {

            FAssignComponentType.SetResourceManager(resManager);
            // StrApplicationID is converted to an int for the type picker. The form is shown
            // modally, and only an OK result changes the grid.
            FAssignComponentType ofrm = new FAssignComponentType(Conversions.ToInteger(StrApplicationID), ImportComponentModelData);
            if (ofrm.ShowDialog() == DialogResult.OK)
            {
                string strTypeId = ofrm.selectedvalue();
                int intColumnIndex = 0;

                // Finds the review grid column by its name. If no column is named "Component
                // Type", the index stays 0 and the type is written into selected cells of the
                // first column.
                foreach (DataGridViewColumn oColumn in dgvModelList.Columns)
                {
                    if (oColumn.Name == "Component Type")
                    {
                        intColumnIndex = oColumn.Index;
                    }
                }
                // Only selected cells in the type column are changed. For example, selecting the
                // type cells of rows 2, 5 and 7 plus one other cell writes the chosen type ID into
                // those three rows and ignores the other cell.
                foreach (DataGridViewCell oCell in dgvModelList.SelectedCells)
                {
                    if (oCell.ColumnIndex == intColumnIndex)
                    {
                        dgvModelList.Rows[oCell.RowIndex].Cells[intColumnIndex].Value = strTypeId;
                    }
                }

            }
            ofrm.Dispose();
            ofrm = null;

        }

        private void BtnAssignPropr_Click(object sender, System.EventArgs e)
        {
            string strSelectedValue;
            string strSelectedInternalValue;
            // The connection path gives the picker the connector combo, so the properties offered
            // depend on the selected connector type.
            if ((IsConnection == true))
            {
                FProperties.SetResourceManager(resManager);
                try
                {
                    var frm = new FProperties(IsConnection, comboBoxConnectors);
                    try
                    {
                        if (frm.ShowDialog() == DialogResult.OK)
                        {
                            strSelectedValue = frm.selectedvalue();
                            strSelectedInternalValue = frm.InternalName();
                            if (strSelectedValue != null)
                            {
                                if (DataGridViewMapProp.CurrentRow != null)
                                {
                                    // The key is the Excel column name from cell 0, lowercased
                                    // with spaces removed, so "Part Number" becomes "partnumber".
                                    // The picked property is normalized the same way.
                                    var strText = DataGridViewMapProp.Rows[DataGridViewMapProp.CurrentRow.Index].Cells[0].Value.ToString().ToLowerInvariant().Replace(" ", "");
                                    // Mapping the same row again overwrites the earlier entry, so
                                    // each Excel column maps to at most one property.
                                    if (MapProp.ContainsKey(strText))
                                    {
                                        MapProp[strText] = strSelectedValue.Trim().ToLowerInvariant().Replace(" ", "");
                                    }
                                    else
                                    {
                                        MapProp.Add(strText, strSelectedValue.Trim().ToLowerInvariant().Replace(" ", ""));
                                    }

                                    // The cell shows the trimmed display name, and its Tag keeps
                                    // the trimmed internal name beside it.
                                    DataGridViewMapProp.Rows[DataGridViewMapProp.CurrentRow.Index].Cells[1].Value = strSelectedValue.Trim();
                                    DataGridViewMapProp.Rows[DataGridViewMapProp.CurrentRow.Index].Cells[1].Tag = strSelectedInternalValue.Trim();
                                }

                            }
                        }
                    }
                    catch (Exception ex)
                    {
                    }
                    finally
                    {
                        frm.Dispose();
                        frm = null;
                    }
                }
                catch (Exception ex)
                {
                }
                // Support for Connections end here

                // this section is used only for models
            }
            else
            {
                FProperties.SetResourceManager(resManager);
                // The model path uses the parameterless picker, which gets no connector context.
                FProperties ofrm = new FProperties();
                if (ofrm.ShowDialog() == DialogResult.OK)
                {
                    strSelectedValue = ofrm.selectedvalue();
                    strSelectedInternalValue = ofrm.InternalName();
                    if (strSelectedValue != null)
                    {
                        if (DataGridViewMapProp.CurrentRow != null)
                        {
                            // The same normalized key as the connection branch, for example "Model
                            // Code" becomes "modelcode".
                            string strText = DataGridViewMapProp.Rows[DataGridViewMapProp.CurrentRow.Index].Cells[0].Value.ToString().ToLowerInvariant().Replace(" ", "");
                            if (MapProp.ContainsKey(strText))
                            {
                                MapProp[strText] = strSelectedValue.Trim().ToLowerInvariant().Replace(" ", "");
                            }
                            else
                            {
                                MapProp.Add(strText, strSelectedValue.Trim().ToLowerInvariant().Replace(" ", ""));
                            }

                            DataGridViewMapProp.Rows[DataGridViewMapProp.CurrentRow.Index].Cells[1].Value = strSelectedValue.Trim();
                            DataGridViewMapProp.Rows[DataGridViewMapProp.CurrentRow.Index].Cells[1].Tag = strSelectedInternalValue.Trim();
                        }
                    }
                }
                ofrm.Dispose();
                ofrm = null;
            }
        }

        #endregion

        #region "Form 2 events Functions"
        private void BtnBrowse_Click(System.Object sender, System.EventArgs e)
        {
            // Only .xlsx workbooks are offered. ClosedXML reads Open XML workbooks and not the
            // older .xls format.
            FileDialog.Filter = "Excel File (*.xlsx)|*.xlsx";
            FileDialog.Title = resManager.GetString("SelectExcelFile");
            // Clears the previous name so the dialog does not preselect an earlier choice.
            FileDialog.FileName = string.Empty;
            if ((FileDialog.ShowDialog() == DialogResult.OK))
            {
                if ((string.IsNullOrEmpty(FileDialog.FileName) == false))
                {
                    TxtFilePath.Text = FileDialog.FileName;
                    try
                    {
                        // Fills CmbSheets from the chosen workbook. An InvalidCastException gets
                        // its own message, and any other exception gets a generic one. The path
                        // stays in TxtFilePath either way.
                        PopulateSheetsList();
                    }
                    catch (InvalidCastException ex)
                    {
                        MessageBox.Show(resManager.GetString("ThereIsSomeIssueWithMicrosoftOfficePleaseRepairManuallyToExportSmoothly"), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show(resManager.GetString("ErrorOccurredWhileExportingHoseListToExcel"), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                    }
                }
            }
        }

        private void BtnPanelFileNext_Click(System.Object sender, System.EventArgs e)
        {
            // The connection path has its own checks: it requires a file and an import option, and
            // reads CmbSheets without checking it.
            if ((IsConnection == true))
            {
                NextButtonConnValidation();
                return;
            }

            if (string.IsNullOrEmpty(TxtFilePath.Text.Trim()))
            {
                MessageBox.Show(resManager.GetString("SelectTheExcelFileToImportModelData"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            if (string.IsNullOrEmpty(CmbSheets.Text))
            {
                MessageBox.Show(resManager.GetString("SelectTheSheetYouWantToImport"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // At least one of add-new or update-existing must be checked. Otherwise the import
            // would have nothing to do.
            if ((chkAddNewModels.Checked == false & chkUpdateExistingModels.Checked == false))
            {
                MessageBox.Show(resManager.GetString("SelectTheImportOption"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            ProgressBar2.Value = 0;
            ProgressBar2.Visible = true;
            ProgressBar2.Refresh();
            // The workbook is read on the UI thread, so the message queue is pumped first to let
            // the progress bar paint before the blocking read.
            Application.DoEvents();
            Application.DoEvents();
            BtnPanelFileCancel.Enabled = false;
            // Fills oExcelTable from the selected file and sheet. Cancel stays disabled during the
            // read, so the form cannot be closed halfway through.
            ReadDataFromExcelFile();
            // An empty sheet keeps the user on the file step and resets the progress bar and
            // Cancel button to their state before the read.
            if ((this.oExcelTable.Rows.Count == 0))
            {
                MessageBox.Show(resManager.GetString("ThereIsNoModelInTheSelectedSheet"), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                ProgressBar2.Value = 0;
                ProgressBar2.Visible = false;
                BtnPanelFileCancel.Enabled = true;
                return;
            }
            BtnPanelFileCancel.Enabled = true;
            ProgressBar2.Refresh();
            Application.DoEvents();
            Application.DoEvents();
            ProgressBar2.Visible = false;
            // Hides the file panel and shows the column-selection panel, sized to a fixed 604 x
            // 428 scaled.
            SplitContainerUp.Panel1Collapsed = true;
            SplitContainerUp.Panel2Collapsed = false;
            SplitContainerParent.Panel2Collapsed = true;
            BtnPanelSelectColumnNext.Select();
            System.Drawing.Size TempSize = new System.Drawing.Size();
            TempSize.Height = (int)Math.Round(ChangeDimValueAccordingToDPI(428, this));
            TempSize.Width = (int)Math.Round(ChangeDimValueAccordingToDPI(604, this));
            this.MinimumSize = TempSize;
            this.MaximumSize = TempSize;
        }

        private void NextButtonConnValidation()
        {
            try
            {
                if (string.IsNullOrEmpty(this.TxtFilePath.Text.Trim()))
                {
                    MessageBox.Show(resManager.GetString("SelectTheExcelFileToImportConnectionData"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                // Uses the connection check boxes instead of the model ones. At least one of them
                // must be checked.
                if (this.cbAddNewCon.Checked == false & this.chkUpdateExistingCon.Checked == false)
                {
                    MessageBox.Show(resManager.GetString("SelectTheImportOption"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                this.ProgressBar2.Value = 0;
                this.ProgressBar2.Visible = true;
                this.ProgressBar2.Refresh();
                Application.DoEvents();
                Application.DoEvents();
                this.BtnPanelFileCancel.Enabled = false;
                // The same read as the model path. It fills oExcelTable, which the row count below
                // depends on.
                ReadDataFromExcelFile();
                if (this.oExcelTable.Rows.Count == 0)
                {
                    MessageBox.Show(resManager.GetString("ThereIsNoConnectionDataInTheSelectedSheet"), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    this.ProgressBar2.Value = 0;
                    this.ProgressBar2.Visible = false;
                    this.BtnPanelFileCancel.Enabled = true;
                    return;
                }
                this.BtnPanelFileCancel.Enabled = true;
                this.ProgressBar2.Refresh();
                Application.DoEvents();
                Application.DoEvents();
                this.ProgressBar2.Visible = false;
                this.SplitContainerUp.Panel1Collapsed = true;
                this.SplitContainerUp.Panel2Collapsed = false;
                this.SplitContainerParent.Panel2Collapsed = true;
                this.BtnPanelSelectColumnNext.Select();
                System.Drawing.Size TempSize = new System.Drawing.Size();
                TempSize.Height = (int)Math.Round(ChangeDimValueAccordingToDPI(428, this));
                TempSize.Width = (int)Math.Round(ChangeDimValueAccordingToDPI(604, this));
                this.MinimumSize = TempSize;
                this.MaximumSize = TempSize;
            }
            catch (Exception ex)
            {
            }
        }

        private void BtnPanelFileCancel_Click(System.Object sender, System.EventArgs e)
        {
            this.Close();
            // Disposes the form straight after closing it, releasing its controls instead of
            // leaving that to the caller.
            this.Dispose();
        }

        #endregion

        #region "Form 3 events functions"
        private void BtnImportBack_Click(object sender, EventArgs e)
        {
            // Returns from the review panel to the mapping panel and clears the progress bar, so a
            // later Next starts from zero.
            SplitContainerDown.Panel1Collapsed = false;
            SplitContainerDown.Panel2Collapsed = true;
            ProgressBar1.Value = 0;
            ProgressBar1.Visible = false;
        }

        private void BtnImportCancel_Click(object sender, EventArgs e)
        {
            this.Close();
            this.Dispose();
        }
        #endregion

        #region "Assignpropertiencomptype form"
        private void BtnAssignPropNext1_Click(object sender, System.EventArgs e)
        {
            // Connection path. If SaveConnProperties fails, the user stays on the mapping step.
            // The finally block re-enables Cancel and Back and hides the progress bar on every
            // exit, while BtnAssignCompType stays disabled.
            if ((IsConnection == true))
            {
                try
                {
                    BtnAssignCompType.Enabled = false;
                    BtnAssignPropCancel.Enabled = false;
                    BtnAssignPropBack1.Enabled = false;
                    ProgressBar1.Visible = true;
                    ProgressBar1.Value = 1;
                    if (!SaveConnProperties())
                    {
                        BtnAssignPropCancel.Enabled = true;
                        BtnAssignPropBack1.Enabled = true;
                        return;
                    }
                    // Recreated before each grid fill so that repeated Back and Next passes start
                    // with empty results.
                    NewConnectionsAdded = new Microsoft.VisualBasic.Collection();
                    ConnectionsUpdated = new Microsoft.VisualBasic.Collection();
                    NotImported = new Microsoft.VisualBasic.Collection();
                    // The review panel is shown only when the grid fill reports success. Otherwise
                    // the progress bar is reset and the mapping step stays visible.
                    if (PopulateGridViewConnections())
                    {
                        SplitContainerDown.Panel1Collapsed = true;
                        SplitContainerDown.Panel2Collapsed = false;
                        SplitContainerParent.Panel2Collapsed = false;
                        this.dgvModelList.ClearSelection();
                    }
                    else
                    {
                        ProgressBar1.Value = 0;
                    }
                    return;
                }
                catch (Exception ex)
                {
                    return;
                }
                finally
                {
                    BtnAssignPropCancel.Enabled = true;
                    BtnAssignPropBack1.Enabled = true;
                    ProgressBar1.Visible = false;
                }
            }

            // When the data is said to contain component types, the user must name that column
            // before saving. Without it, the type of each row cannot be read from the sheet.
            if (ChkDataContainsCompType.Checked & string.IsNullOrEmpty(TxtCompType.Text.Trim()))
            {
                MessageBox.Show(resManager.GetString("SpecifyNameOfTheColumnContainingTheComponentType"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            BtnAssignCompType.Enabled = false;
            ProgressBar1.Value = 1;
            ProgressBar1.Visible = true;
            BtnAssignPropCancel.Enabled = false;
            BtnAssignPropBack1.Enabled = false;
            // If saving the property mapping fails, Cancel and Back are re-enabled and the wizard
            // stays on the mapping step.
            if (!SaveProperties())
            {
                BtnAssignPropCancel.Enabled = true;
                BtnAssignPropBack1.Enabled = true;
                return;
            }

            // All six model-path collections are reset before the grid fill, which adds to them as
            // it checks each row.
            MissingCoponentTypesInExcelSheet = new Microsoft.VisualBasic.Collection();
            InvalidDatatypeInExcelSheet = new Microsoft.VisualBasic.Collection();
            NewModelsAdded = new Microsoft.VisualBasic.Collection();
            ModelsUpdated = new Microsoft.VisualBasic.Collection();
            ModelsLinkedToDiffrentPartNumber = new Microsoft.VisualBasic.Collection();
            ComponentTypeWithPropertiesNotLinked = new Microsoft.VisualBasic.Collection();
            if (PopulateGridViewNew())
            {
                SplitContainerDown.Panel1Collapsed = true;
                SplitContainerDown.Panel2Collapsed = false;
                SplitContainerParent.Panel2Collapsed = false;
                if ((IsLinkToSymbol == true))
                {
                    PanelAssCompType.Visible = false;
                }
                else
                {
                    PanelAssCompType.Visible = true;
                }

                // Uses | so both counts are always read. CancelAsync first asks any earlier run to
                // stop. A new run starts only if the worker is idle, so a run still busy from an
                // earlier pass is not restarted this time.
                if (MissingCoponentTypesInExcelSheet.Count > 0 | InvalidDatatypeInExcelSheet.Count > 0)
                {
                    this.BackgroundWorker1.CancelAsync();
                    if (!this.BackgroundWorker1.IsBusy)
                    {
                        this.BackgroundWorker1.RunWorkerAsync();
                    }
                }
                // Clears the default selection so no cell is preselected when the user goes on to
                // assign component types.
                this.dgvModelList.ClearSelection();
            }

            else

            {
                ProgressBar1.Value = 0;
            }
            BtnAssignPropCancel.Enabled = true;
            BtnAssignPropBack1.Enabled = true;
        }

        #endregion

    }
}
