/*
 * Imports the selected spreadsheet rows, already loaded into the grid dgvModelList, into the
 * library. Depending on IsConnection, the rows become component models or hose, pipe or tube
 * connections. BtnImport_Click walks the selected rows: model rows are saved or updated through
 * mvarComponentData, and connection rows go through ProcessRow. Each outcome is recorded in shared
 * collections such as NewModelsAdded, ModelsUpdated and NotImported, and shown as an icon in the
 * row's first cell. PopulateLog and PopulateErrorLogForConn later turn those collections into log
 * text, so they reflect an import only when run after it. The column checklist is rebuilt when the
 * header option changes, and import settings round-trip through two XML files in the local
 * settings folder.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Serialization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using Information = Microsoft.VisualBasic.Information;
using Interaction = Microsoft.VisualBasic.Interaction;

using ConvWinForms = Microsoft.VisualBasic.CompilerServices.Conversions;

using CUtility = HyDrawLibraryManager_Utility.CUtility;

namespace VelraLor
{
    public partial class ImportfromExcel : Form
    {
        /// <summary>
        /// Rebuilds the model import log from scratch in a fixed section order: new sheet models,
        /// sheet models already in the library, a note about rows lacking the lookup key, unknown
        /// component types, invalid values, then added, updated and rejected items. In connection
        /// mode it hands off entirely to PopulateErrorLogForConn and writes nothing itself.
        /// </summary>
        private void PopulateLog() {
            ErrorLog.ClearLog();
            if (IsConnection) {
                PopulateErrorLogForConn();
                return;
            }

            ErrorLog.WriteErrorLog(resManager.GetString("NewModelsInTheExcelSheet"));
            // The first two sections always appear and print the None text when empty; every later
            // section is left out entirely when it has no entries.
            if (NewModelsInExcelSheet.Count > 0)
            {
                // This list is walked from index 0 to Count - 1, while the collections further
                // down are walked between 1 and Count. Null entries are skipped rather than
                // printed as blank lines.
                var loopTo = NewModelsInExcelSheet.Count - 1;
                for (int modelIndex = 0; modelIndex <= loopTo; modelIndex++) {
                    if (NewModelsInExcelSheet[modelIndex] != null) {
                        ErrorLog.WriteErrorLog(NewModelsInExcelSheet[modelIndex]);
                    }
                }
            } else {
                ErrorLog.WriteErrorLog(resManager.GetString("None"));
            }
            ErrorLog.WriteErrorLog(string.Empty);
            ErrorLog.WriteErrorLog(resManager.GetString("ModelsInTheExcelSheetExistingInTheHydrawLibrary"));
            if (ExistingModelsInExcelSheet.Count > 0)
            {
                var loopTo1 = ExistingModelsInExcelSheet.Count - 1;
                for (int modelIndex = 0; modelIndex <= loopTo1; modelIndex++) {
                    if (ExistingModelsInExcelSheet[modelIndex] != null) {
                        ErrorLog.WriteErrorLog(ExistingModelsInExcelSheet[modelIndex]);
                    }
                }
            } else {
                ErrorLog.WriteErrorLog(resManager.GetString("None"));
            }

            // The wording depends on the lookup mode, because a row cannot be imported without its
            // model code in one mode and without its part number in the other.
            if (MissingModelCodeRows > 0)
            {
                if (FindExistingModelsUsingModelCode) {
                    ErrorLog.WriteErrorLog(resManager.GetString("OneOrMoreRowsWithoutModelCodeExistInTheSelectedExcelSheetItemsWithoutModelCodeCannotBeImported"));
                } else {
                    ErrorLog.WriteErrorLog(resManager.GetString("OneOrMoreRowsWithoutPartNumberExistInTheSelectedExcelSheetItemsWithoutPartNumberCannotBeImported"));
                }
            }
            if (MissingCoponentTypesInExcelSheet.Count > 0)
            {
                ErrorLog.WriteErrorLog(string.Empty);
                // The heading is chosen by count: exactly one unknown type gets the singular
                // sentence, and two or more get the plural one.
                if (MissingCoponentTypesInExcelSheet.Count == 1) {
                    ErrorLog.WriteErrorLog(resManager.GetString("FollowingComponentTypeDoesnTExistInTheHydrawLibrary"));
                } else {
                    ErrorLog.WriteErrorLog(resManager.GetString("FollowingComponentTypesDonTExistInTheHydrawLibrary"));
                }
                var loopTo3 = MissingCoponentTypesInExcelSheet.Count;
                for (int typeIndex = 1; typeIndex <= loopTo3; typeIndex++) {
                    ErrorLog.WriteErrorLog(ConvWinForms.ToString(MissingCoponentTypesInExcelSheet[typeIndex]));
                }
            }

            if (InvalidDatatypeInExcelSheet.Count > 0)
            {
                ErrorLog.WriteErrorLog(string.Empty);
                ErrorLog.WriteErrorLog(resManager.GetString("InvalidPropertyValuesInTheExcelSheet"));
                var loopTo4 = InvalidDatatypeInExcelSheet.Count;
                for (int messageIndex = 1; messageIndex <= loopTo4; messageIndex++) {
                    ErrorLog.WriteErrorLog(ConvWinForms.ToString(InvalidDatatypeInExcelSheet[messageIndex]));
                }
            }

            if (NewModelsAdded.Count > 0)
            {
                ErrorLog.WriteErrorLog(string.Empty);
                ErrorLog.WriteErrorLog(resManager.GetString("ModelsImportedIntoTheHydrawLibraryNewItemsAdded"));
                var loopTo5 = NewModelsAdded.Count;
                // Walks from Count down to 1, so the most recently added item is printed first;
                // with three entries the order is 3, 2, 1. The updated section below uses the same
                // newest-first order.
                for (int itemIndex = loopTo5; itemIndex >= 1; itemIndex--) {
                    ErrorLog.WriteErrorLog(ConvWinForms.ToString(NewModelsAdded[itemIndex]));
                }
            }

            if (ModelsUpdated.Count > 0)
            {
                ErrorLog.WriteErrorLog(string.Empty);
                ErrorLog.WriteErrorLog(resManager.GetString("ModelsImportedIntoTheHydrawLibraryItemsUpdated"));
                var loopTo6 = ModelsUpdated.Count;
                for (int itemIndex = loopTo6; itemIndex >= 1; itemIndex--) {
                    ErrorLog.WriteErrorLog(ConvWinForms.ToString(ModelsUpdated[itemIndex]));
                }
            }

            if (ModelsLinkedToDiffrentPartNumber.Count > 0)
            {
                ErrorLog.WriteErrorLog(string.Empty);
                // Lists rows rejected in part-number mode because their model code already belongs
                // to a different model, in the order they were rejected.
                ErrorLog.WriteErrorLog(resManager.GetString("FollowingItemsCannotBeAddedOrUpdatedBecauseTheyWouldCreateDuplicateModelCodes"));
                var loopTo7 = ModelsLinkedToDiffrentPartNumber.Count;
                for (int itemIndex = 1; itemIndex <= loopTo7; itemIndex++) {
                    ErrorLog.WriteErrorLog(ConvWinForms.ToString(ModelsLinkedToDiffrentPartNumber[itemIndex]));
                }
            }
        }

        /// <summary>
        /// Writes the connection import log: added, updated and failed connections. Each section is
        /// written only when it has entries, so a run with nothing recorded leaves the log empty
        /// after ClearLog.
        /// </summary>
        private void PopulateErrorLogForConn() {
            // Any exception while writing is swallowed, which can leave the log holding only the
            // sections written before it.
            try {
                ErrorLogConn.ClearLog();
                if (NewConnectionsAdded.Count > 0)
                {
                    ErrorLogConn.WriteErrorLog(string.Empty);
                    // Hoses are identified by pressure and nominal size only, while pipes and
                    // tubes also carry a material, so their headings add a Material field. The
                    // unit shown is the pressureUnit field, as last set by ProcessRow.
                    if (SelectedConnectorType == resManager.GetString("Hose")) {
                        // A plain s is appended to the connector type to form the plural in the
                        // heading.
                        ErrorLogConn.WriteErrorLog($"{resManager.GetString("New")} {SelectedConnectorType}s {resManager.GetString("Added")}  [ {resManager.GetString("Pressure")} ({pressureUnit}) - {resManager.GetString("NominalSize")}  ]");
                    } else {
                        ErrorLogConn.WriteErrorLog($"{resManager.GetString("New")} {SelectedConnectorType}s {resManager.GetString("Added")}  [ {resManager.GetString("Pressure")} ({pressureUnit}) - {resManager.GetString("NominalSize")} - {resManager.GetString("Material")}  ]");
                    }
                    var loopTo = NewConnectionsAdded.Count;
                    // Entries are printed newest first, from Count down to 1, as in the other two
                    // sections.
                    for (int itemIndex = loopTo; itemIndex >= 1; itemIndex--) {
                        ErrorLogConn.WriteErrorLog(ConvWinForms.ToString(NewConnectionsAdded[itemIndex]));
                    }
                }

                if (ConnectionsUpdated.Count > 0)
                {
                    ErrorLogConn.WriteErrorLog(string.Empty);
                    if (SelectedConnectorType == resManager.GetString("Hose")) {
                        ErrorLogConn.WriteErrorLog($"{SelectedConnectorType}s {resManager.GetString("Updated")}  [ {resManager.GetString("Pressure")} ({pressureUnit}) - {resManager.GetString("NominalSize")}  ]");
                    } else {
                        ErrorLogConn.WriteErrorLog($"{SelectedConnectorType}s {resManager.GetString("Updated")}  [ {resManager.GetString("Pressure")} ({pressureUnit}) - {resManager.GetString("NominalSize")} - {resManager.GetString("Material")}  ]");
                    }
                    var loopTo1 = ConnectionsUpdated.Count;
                    for (int itemIndex = loopTo1; itemIndex >= 1; itemIndex--) {
                        ErrorLogConn.WriteErrorLog(ConvWinForms.ToString(ConnectionsUpdated[itemIndex]));
                    }
                }

                if (NotImported.Count > 0)
                {
                    ErrorLogConn.WriteErrorLog(string.Empty);
                    if (SelectedConnectorType == resManager.GetString("Hose")) {
                        // Unlike the added and updated headings, this one puts a line break before
                        // the bracketed field list.
                        ErrorLogConn.WriteErrorLog($"{resManager.GetString("ErrorOccurredWhileImporting")} {SelectedConnectorType}s - \n[ {resManager.GetString("Pressure")} ({pressureUnit}) - {resManager.GetString("NominalSize")}  ]");
                    } else {
                        ErrorLogConn.WriteErrorLog($"{resManager.GetString("ErrorOccurredWhileImporting")} {SelectedConnectorType}s - \n[ {resManager.GetString("Pressure")} ({pressureUnit}) - {resManager.GetString("NominalSize")} - {resManager.GetString("Material")}  ]");
                    }
                    var loopTo2 = NotImported.Count;
                    for (int itemIndex = loopTo2; itemIndex >= 1; itemIndex--) {
                        ErrorLogConn.WriteErrorLog(ConvWinForms.ToString(NotImported[itemIndex]));
                    }
                }
            } catch (Exception ex) {
            }
        }

        /// <summary>
        /// Rebuilds the column checklist whenever the header option toggles, and first resets the
        /// selection button to its select-all state with Tag 1.
        /// </summary>
        private void ChkMyDataHasHeader_CheckedChanged(object sender, EventArgs e) {
            BtnSelection.Text = resManager.GetString("SelectAll");
            BtnSelection.Tag = 1;
            try
            {
                if (!(strArrayColumnHeaders == null) && strArrayColumnHeaders.Length != 0)
                {
                    ChkListBoxSelectColumn.Items.Clear();
                    bool isSelectAll = true;
                    // The button text was set to SelectAll just above, so this test always
                    // succeeds and isSelectAll ends false: every rebuilt item starts unchecked.
                    if ((BtnSelection.Text ?? "") == (resManager.GetString("SelectAll") ?? "")) {
                        isSelectAll = false;
                    }

                    // With a header row, each column shows its header text; without one, every
                    // column shows a generic name built from its column position.
                    if (ChkMyDataHasHeader.Checked)
                    {
                        int loopLimit = strArrayColumnHeaders.Length - 1;
                        for (int o = 0; o <= loopLimit; o++) {
                            string headerText = strArrayColumnHeaders[o];
                            // A null or whitespace-only header falls back to the generic name. The
                            // index is offset by the used range start: for the first entry (o = 0)
                            // with UsedRangeColStartIndex = 2, ColumnNameFromIndex receives 3.
                            if (headerText == null) {
                                headerText = resManager.GetString("BColumn") + " " + ColumnNameFromIndex(o + 1 + UsedRangeColStartIndex) + ")";
                            } else if (string.IsNullOrEmpty(headerText.Trim())) {
                                headerText = resManager.GetString("BColumn") + " " + ColumnNameFromIndex(o + 1 + UsedRangeColStartIndex) + ")";
                            }
                            ChkListBoxSelectColumn.Items.Add(headerText, isSelectAll);
                        }
                    } else {
                        int loopLimit2 = strArrayColumnHeaders.Length - 1;
                        for (int columnIndex = 0; columnIndex <= loopLimit2; columnIndex++) {
                            // This uses the same offset as above, so the names follow the
                            // worksheet columns rather than the position in the grid.
                            ChkListBoxSelectColumn.Items.Add(resManager.GetString("Column") + " " + ColumnNameFromIndex(columnIndex + 1 + UsedRangeColStartIndex), isSelectAll);
                        }
                    }
                }
            } catch (Exception eobj) {
            }
        }

        /// <summary>
        /// Saves propertySetings as XML to ImportModelDataProperty.xml in the local settings
        /// folder, replacing any earlier file. ReadFromXMLFile reads the same file name back, so
        /// the two names must stay in step.
        /// </summary>
        private void WriteProperties() {
            CUtility cUtility = new CUtility();
            string settingPath = cUtility.LocalSettingsPath + "\\ImportModelDataProperty.xml";
            XmlSerializer propertySerializer = new XmlSerializer(typeof(PropertySettings));
            StreamWriter sw = new StreamWriter(settingPath);
            propertySerializer.Serialize(sw, propertySetings);
            // Close flushes the writer's buffer; without it the XML on disk could be left
            // incomplete.
            sw.Close();
            propertySerializer = null;
            sw = null;
            cUtility = null;
        }

        /// <summary>
        /// Works like WriteProperties, but writes ConnPropertySetings to the connection settings
        /// file that ReadConnFromXMLFile reads.
        /// </summary>
        private void WriteConnectionProperties() {
            CUtility cUtility = new CUtility();
            string settingPath = cUtility.LocalSettingsPath + "\\ImportConnectionProperty.xml";
            XmlSerializer connSerializer = new XmlSerializer(typeof(ConnectionPropertySettings));
            StreamWriter sw = new StreamWriter(settingPath);
            connSerializer.Serialize(sw, ConnPropertySetings);
            sw.Close();
            connSerializer = null;
            sw = null;
            cUtility = null;
        }

        /// <summary>
        /// Loads the model import settings. A missing file and content that fails to deserialize
        /// both yield a new default PropertySettings instead of an error.
        /// </summary>
        private PropertySettings ReadFromXMLFile() {
            PropertySettings functionReturnValue = null;
            CUtility cUtility = new CUtility();
            string settingPath = cUtility.LocalSettingsPath + "\\ImportModelDataProperty.xml";
            if (!File.Exists(settingPath)) {
                functionReturnValue = new PropertySettings();
                return functionReturnValue;
            }

            XmlSerializer propertySerializer = new XmlSerializer(typeof(PropertySettings));
            StreamReader sr = new StreamReader(settingPath);
            try
            {
                functionReturnValue = (PropertySettings)propertySerializer.Deserialize(sr);
            }
            catch (Exception)
            {
                functionReturnValue = new PropertySettings();
            }
            // The reader is closed on both the success path and the fallback path, because the
            // catch does not rethrow.
            sr.Close();
            propertySerializer = null;
            sr = null;
            cUtility = null;
            return functionReturnValue;
        }

        /// <summary>
        /// Connection counterpart of ReadFromXMLFile, returning defaults in the same way when the
        /// file is missing or unreadable.
        /// </summary>
        private ConnectionPropertySettings ReadConnFromXMLFile() {
            ConnectionPropertySettings functionReturnValue = null;
            CUtility cUtility = new CUtility();
            string settingPath = cUtility.LocalSettingsPath + "\\ImportConnectionProperty.xml";
            if (!File.Exists(settingPath)) {
                functionReturnValue = new ConnectionPropertySettings();
                return functionReturnValue;
            }

            XmlSerializer connSerializer = new XmlSerializer(typeof(ConnectionPropertySettings));
            StreamReader sr = new StreamReader(settingPath);
            try
            {
                functionReturnValue = (ConnectionPropertySettings)connSerializer.Deserialize(sr);
            }
            catch (Exception)
            {
                functionReturnValue = new ConnectionPropertySettings();
            }
            sr.Close();
            connSerializer = null;
            sr = null;
            cUtility = null;
            return functionReturnValue;
        }

        /// <summary>
        /// Collects the string form of one column from every row into a set, so BtnImport_Click
        /// needs only one lookup per row. Duplicates collapse and DBNull values become an empty
        /// string. The default comparer is case-sensitive, so a component type in the sheet must
        /// match the library's spelling and case exactly.
        /// </summary>
        public HashSet<string> ConvertDataTableToHashSet(DataTable dataTable, string columnName) {
            var hashSet = new HashSet<string>();

            foreach (DataRow dr in dataTable.Rows)
            {
                hashSet.Add(dr[columnName].ToString());
            }

            return hashSet;
        }

        /// <summary>
        /// Imports every selected grid row. Connection mode asks for confirmation, then sends each
        /// row to ProcessRow. Model mode first checks that every selected row has a component type,
        /// asks for confirmation, then decides per row between adding and updating, keyed on either
        /// the model code or the part number.
        /// </summary>
        private void BtnImport_Click(object sender, EventArgs e) {
            MsgBoxResult result;
            string connectorType;

            if (IsConnection) {
                try
                {
                    // Controls stay disabled for the whole run, because the DoEvents call below
                    // lets the form handle clicks while rows are being imported.
                    BtnErrorLog.Enabled = false;
                    BtnImportCancel.Enabled = false;
                    BtnImportBack.Enabled = false;
                    BtnAssignCompType.Enabled = false;
                    ChkRemoveImportedItems.Enabled = false;
                    ProgressBarImport.Visible = true;
                    dgvModelList.Enabled = false;

                    result = MsgBoxResult.No;
                    // With no rows selected, the dialog is skipped and result stays No, so nothing
                    // is imported.
                    if (dgvModelList.SelectedRows.Count >= 1)
                    {
                        result = (MsgBoxResult)MessageBox.Show(resManager.GetString("AreYouSureYouWantToImportTheSelectedConnectionS"), MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    }

                    connectorType = comboBoxConnectors.SelectedItem.ToString();
                    if (result == MsgBoxResult.Yes)
                    {
                        for (int selectedIndex = 0; selectedIndex < dgvModelList.SelectedRows.Count; selectedIndex++) {
                            int rowIdx = dgvModelList.SelectedRows[selectedIndex].Index;
                            ProcessRow(connectorType, rowIdx);
                            // The value is computed before the row counter advances, so with 4
                            // selected rows the bar shows 0, 25, 50 and 75 and never reaches 100
                            // inside the loop.
                            ProgressBarImport.Value = (int)System.Math.Round((double)selectedIndex / dgvModelList.SelectedRows.Count * 100.0);
                            System.Windows.Forms.Application.DoEvents();
                        }
                        FinalizeImport();
                    }
                }
                catch (Exception ex)
                {
                }
                finally
                {
                    // The finally block runs FinalizeImport on every path, including a No answer
                    // and an exception from any row.
                    FinalizeImport();
                }
            } else {
                string objQuery = null;
                string ctype = null;
                // This pass only checks. A single row with an empty component type stops the whole
                // import before any row is saved, and the warning is worded by how many rows are
                // selected.
                for (int selectedIndex = 0; selectedIndex < dgvModelList.SelectedRows.Count; selectedIndex++) {
                    int rowIdx = dgvModelList.SelectedRows[selectedIndex].Index;
                    ctype = ConvWinForms.ToString(dgvModelList.Rows[rowIdx].Cells["Component Type"].Value);
                    if (ctype == null || ctype.Length == 0)
                    {
                        if (dgvModelList.SelectedRows.Count == 1)
                        {
                            MessageBox.Show(resManager.GetString("ComponentTypeNotSpecifiedForTheSelectedItem"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        } else {
                            MessageBox.Show(resManager.GetString("ComponentTypeNotSpecifiedForTheSelectedItems"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                        return;
                    }
                }

                result = MsgBoxResult.No;
                if (dgvModelList.SelectedRows.Count >= 1)
                {
                    result = (MsgBoxResult)MessageBox.Show(resManager.GetString("AreYouSureYouWantToImportTheSelectedComponents"), MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                }

                if (result == MsgBoxResult.Yes)
                {
                    BtnErrorLog.Enabled = false;
                    BtnImportCancel.Enabled = false;
                    BtnImportBack.Enabled = false;
                    BtnAssignCompType.Enabled = false;
                    ProgressBarImport.Visible = true;
                    ChkRemoveImportedItems.Enabled = false;

                    // Library component types are loaded once into a set, so each row's type check
                    // is a lookup rather than a query.
                    DataTable typesInLibrary = mvarComponentData.GetAllComponentTypes(StrApplicationID);
                    var existingComponentTypes = ConvertDataTableToHashSet(typesInLibrary, "ComponentType");

                    dgvModelList.Enabled = false;
                    // Binding on the grid's data source is suspended while cells change row by
                    // row, and resumed after the loop.
                    CurrencyManager dtBindingManager = (CurrencyManager)BindingContext[dgvModelList.DataSource];
                    dtBindingManager.SuspendBinding();

                    for (int selectedIndex = 0; selectedIndex < dgvModelList.SelectedRows.Count; selectedIndex++) {
                        int rowIdx = dgvModelList.SelectedRows[selectedIndex].Index;
                        int rowIndex = rowIdx;
                        // isNewModel is passed by reference to the save and update calls; together
                        // with isSaved it decides how the row is marked below.
                        bool isNewModel = false;
                        ctype = ConvWinForms.ToString(dgvModelList.Rows[rowIdx].Cells["Component Type"].Value);
                        if (existingComponentTypes.Contains(ctype))
                        {
                            bool isSaved = false;
                            // In model-code mode, the model code alone decides between adding a
                            // new model and updating the existing one.
                            if (FindExistingModelsUsingModelCode)
                            {
                                if (dgvModelList.Rows[rowIdx].Cells["ModelCode"] != null) {
                                    objQuery = dgvModelList.Rows[rowIdx].Cells["ModelCode"].Value?.ToString();
                                }
                                if (string.IsNullOrEmpty(objQuery) && dgvModelList.Rows[rowIdx].Cells["ModelCode"] != null) {
                                    objQuery = dgvModelList.Rows[rowIdx].Cells["ModelCode"].Value?.ToString();
                                }
                                bool modelCodeExists = mvarComponentData.IsModelCodeExists(objQuery);
                                if (!modelCodeExists)
                                {
                                    if (chkAddNewModels.Checked)
                                    {
                                        isSaved = SaveNewModelData(rowIdx, ctype, ref isNewModel);
                                        if (isSaved)
                                        {
                                            // Added and updated entries are stored under a key of
                                            // K plus the code. The update branch checks that key
                                            // against both collections, so a code imported twice
                                            // in one run is logged only once.
                                            if (!NewModelsAdded.Contains("K" + objQuery))
                                            {
                                                NewModelsAdded.Add(objQuery, "K" + objQuery, null, null);
                                            }
                                            // After saving, the new model's ID is looked up by its
                                            // code and kept in arryNewModelCodeIDList.
                                            arryNewModelCodeIDList.Add(mvarComponentData.getModelCodeIDbyModelCode(objQuery));
                                        }
                                    }
                                }
                                else if (chkUpdateExistingModels.Checked)
                                {
                                    isSaved = UpdateModelData(rowIdx, objQuery, ctype, FindExistingModelsUsingModelCode, ref isNewModel);
                                    if (isSaved && !NewModelsAdded.Contains("K" + objQuery) && !ModelsUpdated.Contains("K" + objQuery)) {
                                        ModelsUpdated.Add(objQuery, "K" + objQuery, null, null);
                                    }
                                }
                            }
                            else
                            {
                                // In part-number mode, the part number decides between adding and
                                // updating, and the model code is checked only for clashes. An ID
                                // of 0 counts as no match in the comparisons below.
                                int modelCodeExists = 0;
                                int partNumExists = 0;
                                string thisModelCode = string.Empty;

                                if (dgvModelList.Rows[rowIdx].Cells["ModelCode"] != null) {
                                    thisModelCode = ConvWinForms.ToString(dgvModelList.Rows[rowIdx].Cells["ModelCode"].Value);
                                }
                                if (string.IsNullOrEmpty(thisModelCode) && dgvModelList.Rows[rowIdx].Cells["ModelCode"] != null) {
                                    objQuery = dgvModelList.Rows[rowIdx].Cells["ModelCode"].Value?.ToString();
                                }
                                modelCodeExists = mvarComponentData.getModelCodeIDbyModelCode(thisModelCode);

                                // The part number is read from the column named PartNumber, which
                                // is found by scanning the column names.
                                int loopTo1 = dgvModelList.Columns.Count - 1;
                                for (int i = 0; i <= loopTo1; i++) {
                                    if (dgvModelList.Columns[i].Name.Equals("PartNumber")) {
                                        objQuery = dgvModelList.Rows[rowIdx].Cells[dgvModelList.Columns[i].Name].Value?.ToString();
                                        break;
                                    }
                                }

                                bool partNumExistsbool = mvarComponentData.IsPartNumberExists(objQuery);
                                partNumExists = mvarComponentData.getModelCodeIDbyPartNumber(objQuery);

                                // An empty part number fails both this test and the update test,
                                // so such a row is neither saved nor logged and gets the error
                                // icon below.
                                if (!partNumExistsbool && !objQuery.Equals(string.Empty))
                                {
                                    if (chkAddNewModels.Checked)
                                    {
                                        // Saving a new part number whose model code already exists
                                        // would duplicate that code, so the row goes into
                                        // ModelsLinkedToDiffrentPartNumber instead of being saved.
                                        if (modelCodeExists == 0)
                                        {
                                            isSaved = SaveNewModelData(rowIdx, ctype, ref isNewModel);
                                            if (isSaved)
                                            {
                                                if (!NewModelsAdded.Contains("K" + objQuery))
                                                {
                                                    NewModelsAdded.Add(objQuery, "K" + objQuery, null, null);
                                                }
                                                arryNewModelCodeIDList.Add(mvarComponentData.getModelCodeIDbyModelCode(thisModelCode));
                                            }
                                        } else {
                                            ModelsLinkedToDiffrentPartNumber.Add(objQuery, null, null, null);
                                        }
                                    }
                                }
                                else if (chkUpdateExistingModels.Checked && !objQuery.Equals(string.Empty))
                                {
                                    // An update is allowed only when the row's model code is
                                    // unused or already belongs to the same model as the part
                                    // number. Example: the part number maps to ID 7 and the model
                                    // code to ID 12; 12 is neither 0 nor 7, so the row is rejected
                                    // as a duplicate.
                                    if (modelCodeExists == 0 || modelCodeExists == partNumExists)
                                    {
                                        isSaved = UpdateModelData(rowIdx, objQuery, ctype, FindExistingModelsUsingModelCode, ref isNewModel);
                                        if (isSaved && !NewModelsAdded.Contains("K" + objQuery) && !ModelsUpdated.Contains("K" + objQuery)) {
                                            ModelsUpdated.Add(objQuery, "K" + objQuery, null, null);
                                        }
                                    } else {
                                        ModelsLinkedToDiffrentPartNumber.Add(objQuery, null, null, null);
                                    }
                                }
                            }

                            // A saved row gets the green tick, cell Tag 1 and image Tag green, and
                            // is hidden when the remove option is on. Any other row whose
                            // isNewModel stayed false gets the error icon with cell Tag 0,
                            // including a row skipped because the add or update option was off. If
                            // isNewModel came back true, the cell is left as it was.
                            if (isSaved)
                            {
                                if (ChkRemoveImportedItems.Checked)
                                {
                                    dgvModelList.Rows[rowIndex].Visible = false;
                                }
                                dgvModelList.Rows[rowIndex].Cells[0].Value = My.Resources.Resources.GreenTick;
                                dgvModelList.Rows[rowIndex].Cells[0].Tag = 1;
                                ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag = "green";
                            }
                            else if (!isNewModel)
                            {
                                dgvModelList.Rows[rowIndex].Cells[0].Value = My.Resources.Resources.NetErr;
                                dgvModelList.Rows[rowIndex].Cells[0].Tag = 0;
                                ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag = "blank";
                            }
                        }
                        else
                        {
                            // An unknown component type shows a message for each such row and
                            // marks the row with the error icon, without setting the cell Tag.
                            MessageBox.Show(resManager.GetString("ComponentType") + " " + ctype + " " + resManager.GetString("DoesnotExistInTheLibrary"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            dgvModelList.Rows[rowIndex].Cells[0].Value = My.Resources.Resources.NetErr;
                        }

                        ProgressBarImport.Value = (int)System.Math.Round((double)selectedIndex / dgvModelList.SelectedRows.Count * 100.0);
                        // DoEvents lets the grid and the progress bar repaint between rows.
                        System.Windows.Forms.Application.DoEvents();
                        System.Windows.Forms.Application.DoEvents();
                    }

                    dgvModelList.Enabled = true;
                    dtBindingManager.ResumeBinding();
                    dtBindingManager = null;

                    ProgressBarImport.Visible = false;
                    BtnErrorLog.Enabled = true;
                    BtnImportCancel.Enabled = true;
                    // After the run, the cancel button reads Close.
                    BtnImportCancel.Text = resManager.GetString("Close");
                    BtnImportBack.Enabled = true;
                    BtnAssignCompType.Enabled = true;
                    ChkRemoveImportedItems.Enabled = true;
                }
            }
        }

        /// <summary>
        /// Imports one connection row. It finds the Pressure, NominalSize and optional Material
        /// columns by header text equal to the localized resource strings, and refreshes
        /// pressureUnit. It then validates the row, adds any missing pipe or tube material to the
        /// library, creates the hose or pipe/tube, and marks the row through UpdateRowStatus.
        /// </summary>
        private void ProcessRow(string connectorType, int rowIndex) {
            try
            {
                string pressureValue;
                string hoseCondValue;

                // If either required column is absent, FirstOrDefault returns null and the Index
                // access throws. The catch at the end then marks the row as not created through
                // UpdateRowStatus.
                var pressureColumn = System.Linq.Enumerable.FirstOrDefault(System.Linq.Enumerable.Cast<DataGridViewColumn>(dgvModelList.Columns), (DataGridViewColumn c) => c.HeaderText == resManager.GetString("Pressure"));
                var hoseColumn = System.Linq.Enumerable.FirstOrDefault(System.Linq.Enumerable.Cast<DataGridViewColumn>(dgvModelList.Columns), (DataGridViewColumn c) => c.HeaderText == resManager.GetString("NominalSize"));

                pressureValue = dgvModelList.Rows[rowIndex].Cells[pressureColumn.Index].Value?.ToString();
                hoseCondValue = dgvModelList.Rows[rowIndex].Cells[hoseColumn.Index].Value?.ToString();

                string materialColumnValue = null;
                // Material is optional: without that column, materialColumnValue stays null and is
                // passed on as null.
                bool materialColumnExists = System.Linq.Enumerable.Any(System.Linq.Enumerable.Cast<DataGridViewColumn>(dgvModelList.Columns), (DataGridViewColumn c) => c.HeaderText == resManager.GetString("Material"));
                if (materialColumnExists)
                {
                    var materialColumn = System.Linq.Enumerable.FirstOrDefault(System.Linq.Enumerable.Cast<DataGridViewColumn>(dgvModelList.Columns), (DataGridViewColumn c) => c.HeaderText == resManager.GetString("Material"));
                    if (materialColumn != null) {
                        materialColumnValue = dgvModelList.Rows[rowIndex].Cells[materialColumn.Index].Value?.ToString();
                    }
                }

                // pressureUnit is a shared field that the log headings also use. When the internal
                // name comes back empty, it keeps the unit from an earlier row.
                string pressValue = mvarConnectionData.GetPropertyInternalName(resManager.GetString("Pressure"));
                if (!string.IsNullOrEmpty(pressValue)) {
                    pressureUnit = mvarConnectionData.GetPropertyUnits(pressValue, CurrentUnit);
                }

                // A row that fails validation returns here, so this method never calls
                // UpdateRowStatus for it.
                if (!ValidateInput(pressureValue, pressureUnit, hoseCondValue, materialColumnValue, rowIndex, connectorType)) {
                    return;
                }

                // Hoses take no material. For pipes and tubes, a non-empty material that is
                // missing from the library is added before the connection is created.
                if (connectorType != resManager.GetString("Hose") && !string.IsNullOrEmpty(materialColumnValue) && !mvarConnectionData.PTMaterialExists(materialColumnValue)) {
                    mvarConnectionData.AddPTMaterial(materialColumnValue);
                }

                bool isCreated;
                // connectorType must equal the localized Hose text exactly to take the hose path;
                // any other value is handled as a pipe or tube.
                if (connectorType == resManager.GetString("Hose")) {
                    isCreated = ProcessHose(connectorType, materialColumnValue, hoseCondValue, pressureValue, rowIndex);
                } else {
                    isCreated = ProcessPipeOrTube(connectorType, materialColumnValue, hoseCondValue, pressureValue, rowIndex);
                }

                UpdateRowStatus(rowIndex, isCreated);
            }
            catch (Exception ex)
            {
                NotImported.Add(ex.Message, null, null, null);
                UpdateRowStatus(rowIndex, false);
            }
        }
    }
}
