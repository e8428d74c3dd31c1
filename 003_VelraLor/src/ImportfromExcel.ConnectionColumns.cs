/*
 * Drives a spreadsheet import form. PopulateSheetsList fills the sheet picker,
 * ReadDataFromExcelFile loads the chosen sheet's used range into oExcelTable as text under generic
 * column names, and the column and property steps record the user's choices in the shared
 * ColumnsSelectedToImport list and MapProp dictionary. PopulateGridViewConnections then builds a
 * grid table with a leading bitmap status column, names its columns from the first row and trims
 * the grid to the selected columns, renaming each to its product property. SaveConnProperties
 * turns the mapping grid into Columns entries and rejects unmapped, reused or missing required
 * properties. Going back clears the shared list and dictionary, so every step after the sheet read
 * must run again.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
namespace VelraLor
{
    public partial class ImportfromExcel : Form
    {

        /// <summary>
        /// Builds the grid from oExcelTable. Returns false, after showing the error, when any step
        /// throws; otherwise returns true.
        /// </summary>
        private Boolean PopulateGridViewConnections()
        {
            try
            {
                // The source, rows and columns are all cleared because the grid is rebound to a
                // new table on every call, and columns left from an earlier binding would
                // otherwise remain.
                dgvModelList.DataSource = null;
                dgvModelList.Rows.Clear();
                dgvModelList.Columns.Clear();

                List<string> columnsInExcel = new();

                if (ChkMyDataHasHeader.Checked)
                {
                    columnsInExcel = oExcelTable.Rows[0].ItemArray.ToList().ConvertAll(obj => obj.ToString().ToLowerInvariant().Replace(" ", ""));
                }
                else
                {
                    if (oExcelTable.Columns.Count > 0)
                    {
                        foreach (DataColumn col in oExcelTable.Columns)
                        {
                            columnsInExcel.Add(col.ColumnName.ToLowerInvariant().Replace(" ", ""));
                        }
                    }
                }

                if (MapProp.Count > 0)
                {
                    foreach (string key in MapProp.Keys)
                    {
                        if (columnsInExcel.Contains(key))
                        {
                            columnsInExcel[columnsInExcel.IndexOf(key)] = MapProp[key];
                        }
                    }
                }

                // first Add an Empty Column at the 1st Index to show Imported Status
                System.Data.DataTable dataTable = new();
                // The status column is created before the merge so that Merge appends the
                // spreadsheet columns after it. Status is then always at index 0 and spreadsheet
                // column k is at index k + 1; for example "Column A" and "Column B" become indexes
                // 1 and 2.
                dataTable.Columns.Add(resManager.GetString("Status"), typeof(System.Drawing.Bitmap));
                // The Contains check keeps repeated calls from adding the status name to the
                // selection list more than once.
                if (!ColumnsSelectedToImport.Contains(resManager.GetString("Status")))
                {
                    ColumnsSelectedToImport.Add(resManager.GetString("Status"));
                }
                dataTable.Merge(oExcelTable);

                // The first row is dropped in both header modes, because its values are used below
                // as column names. A sheet with only one non-empty row keeps that row in the grid.
                if (dataTable.Rows.Count > 1)
                {
                    dataTable.Rows.RemoveAt(0);
                }
                dgvModelList.Columns.Clear();
                // Copy of the selection list. In the no-header case its generic names are swapped
                // for first-row text, so that the grid column names still match after renaming,
                // while ColumnsSelectedToImport keeps the generic names at the same indexes.
                List<string> colsSelectedCopyToUpdateProperties = ColumnsSelectedToImport.ToList();
                for (int nCol =
                    1, loopTo0 = dataTable.Columns.Count - 1; nCol <= loopTo0; nCol++)
                {
                    // nCol - 1 maps the grid column back to its spreadsheet column, because of the
                    // status offset. A blank first-row cell keeps the generic "Column X" name. Two
                    // cells with the same text make the DataTable rename throw, which ends up in
                    // the catch below.
                    if (!string.IsNullOrEmpty(oExcelTable.Rows[0][nCol - 1].ToString()))
                    {
                        // If Check box unselected then update the value of the 
                        // Collection with the Header text
                        if (!ChkMyDataHasHeader.Checked)
                        {
                            if (ColumnsSelectedToImport.Contains(dataTable.Columns[nCol].ColumnName))
                            {
                                // Example: with a selection of ["Status", "Column B"] and "Size"
                                // in the first row of column B, the copy becomes ["Status",
                                // "Size"] at the same index.
                                colsSelectedCopyToUpdateProperties[colsSelectedCopyToUpdateProperties.IndexOf(dataTable.Columns[nCol].ColumnName)] = oExcelTable.Rows[0][nCol - 1].ToString();
                            }
                        }

                        dataTable.Columns[nCol].ColumnName = oExcelTable.Rows[0][nCol - 1].ToString();
                    }
                }
                dgvModelList.DataSource = dataTable;
                if (ChkMyDataHasHeader.Checked)
                {
                    // MakeConnectionColumnsVisible takes the grid by ref, so the field is passed
                    // through a local and assigned back afterwards.
                    DataGridView argdataGridView = dgvModelList;
                    MakeConnectionColumnsVisible(ref argdataGridView, ColumnsSelectedToImport);
                    dgvModelList = argdataGridView;
                }
                else
                {
                    DataGridView argdataGridView1 = dgvModelList;
                    // The copy is passed here because in this mode the grid columns now carry
                    // first-row names, not the generic names kept in ColumnsSelectedToImport.
                    MakeConnectionColumnsVisible(ref argdataGridView1, colsSelectedCopyToUpdateProperties);
                    dgvModelList = argdataGridView1;
                }

                for (int nRow =
                    0, loopTo1 = dgvModelList.Rows.Count - 1; nRow <= loopTo1; nRow++)
                {
                    // Status is still at index 0, since MakeConnectionColumnsVisible never removes
                    // or inserts before it. Each row starts with the blank image, the text "blank"
                    // in the image's Tag and 0 in the cell's Tag.
                    dgvModelList.Rows[nRow].Cells[0].Value = VelraLor.My.Resources.Resources.Blank;
                    ((dynamic)dgvModelList.Rows[nRow].Cells[0].Value).Tag = "blank";
                    dgvModelList.Rows[nRow].Cells[0].Tag = 0;
                }

            }
            catch (Exception Ex)
            {
                MessageBox.Show(resManager.GetString("FollowingErrorOccurredWhilePopulatingTheData") + Environment.NewLine + Ex.Message, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Reads the visible rows of the property mapping grid, where cell 0 holds the spreadsheet
        /// column and cell 1 holds the chosen product property. It stores them as Columns entries
        /// in a new ConnectionPropertySettings and writes them out. It returns false at the first
        /// row with a warning.
        /// </summary>
        private Boolean SaveConnProperties()
        {
            try
            {
                // Each flag is set when some visible row maps to that internal property name. The
                // flags feed the required-property check below.
                bool bIsPressure = false;
                bool bIsSize = false;
                bool bIsID = false;
                bool bIsOD = false;
                bool bIsWT = false;
                bool bIsMaterial = false;

                string sSelectedPropName = string.Empty;

                Columns[] ExcelCols = null;
                // The array has one slot per grid row, indexed by row. Hidden rows are skipped, so
                // their slots stay null.
                Array.Resize(ref ExcelCols, DataGridViewMapProp.Rows.Count);

                for (int index = 0, loopTo = DataGridViewMapProp.Rows.Count - 1; index <= loopTo; index++)
                {

                    if (DataGridViewMapProp.Rows[index].Visible)
                    {
                        var cols = new Columns();
                        cols.ColumnName = Conversions.ToString(DataGridViewMapProp.Rows[index].Cells[0].Value);
                        cols.ColumnInternalName = Conversions.ToString(DataGridViewMapProp.Rows[index].Cells[0].Tag);
                        // A row whose property cell is empty stops the save with a warning naming
                        // its spreadsheet column, and no settings are written.
                        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(DataGridViewMapProp.Rows[index].Cells[1].Value, string.Empty, false)))
                        {
                            cols.HyDrawPropertyName = Conversions.ToString(DataGridViewMapProp.Rows[index].Cells[1].Value);
                        }
                        else
                        {
                            _ = MessageBox.Show(resManager.GetString("EquivalentPropertyNotAssignedFor") + " " + string.Concat(DataGridViewMapProp.Rows[index].Cells[0].Value) + ".", MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);

                            return false;
                        }
                        ExcelCols[index] = cols;

                        // The row is checked against the other mappings only after its entry is
                        // stored, and a property used twice stops the save.
                        if (IsPropertyAlreadyUsed(index))
                        {
                            _ = MessageBox.Show(string.Concat(DataGridViewMapProp.Rows[index].Cells[1].Value) + " " + resManager.GetString("IsUsedForMultipleColumns"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return false;
                        }

                        sSelectedPropName = Conversions.ToString(DataGridViewMapProp.Rows[index].Cells[1].Value);
                        string sIntName = mvarConnectionData.GetPropertyInternalName(sSelectedPropName);
                        // The match uses the trimmed, lower-cased internal name. Internal names
                        // outside these six cases set no flag.
                        switch (sIntName.Trim().ToLowerInvariant())
                        {
                            case "ratedpressure":
                                {
                                    bIsPressure = true;
                                    break;
                                }

                            case "nominalsize":
                                {
                                    bIsSize = true;
                                    break;
                                }

                            case "id":
                                {
                                    bIsID = true;
                                    break;
                                }

                            case "od":
                                {
                                    bIsOD = true;
                                    break;
                                }

                            case "wallthickness":
                                {
                                    bIsWT = true;
                                    break;
                                }

                            case "material":
                                {
                                    bIsMaterial = true;
                                    break;
                                }
                        }

                    }
                }

                // validate for Pressure, NomSize, ID, OD, WT and Material
                string sFieldsMissing = string.Empty;
                // The required properties are enforced only when new connections are to be added.
                // Otherwise any subset of mappings is accepted.
                if (cbAddNewCon.Checked)
                {
                    if (!ValidateForRequiredConnProperties(bIsPressure, bIsSize, bIsID, bIsOD, bIsWT, bIsMaterial, ref sFieldsMissing))
                    {
                        MessageBox.Show(sFieldsMissing + " " + resManager.GetString("MustBeThereInTheDataToImportNewModels"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);

                        return false;
                    }
                }

                // The settings object is replaced as a whole, so mappings from an earlier save are
                // not kept.
                ConnPropertySetings = new ConnectionPropertySettings();
                ConnPropertySetings.propertyFormats.Columns = ExcelCols;


                WriteConnectionProperties();



            }
            catch (Exception)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Builds a readable list of the required properties that are not mapped, returns it
        /// through MissingDataNames, and returns true only when nothing is missing.
        /// </summary>
        private Boolean ValidateForRequiredConnProperties(bool isRatedPressure, bool isNominalSize, bool isInnerDiameter, bool isOuterDiameter, bool isWallThickness, bool isMaterial, ref string MissingDataNames)
        {
            MissingDataNames = string.Empty;
            // Two strings grow side by side. MissingDataNames joins names with commas using the
            // "C" resources, and sTemp is that comma list plus the "And" resource for the newest
            // name. Example: with pressure and inner diameter missing, MissingDataNames is
            // RatedPressure, and sTemp becomes RatedPressure + " " + AndInnerDiameter.
            string sTemp = string.Empty;
            if (!isRatedPressure)
            {
                MissingDataNames = resManager.GetString("RatedPressure");
                sTemp = MissingDataNames;
            }

            if (!isNominalSize)
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("NominalSize");
                    sTemp = MissingDataNames;
                }
                else
                {
                    sTemp = MissingDataNames + " " + resManager.GetString("AndNominalSize");
                    MissingDataNames = MissingDataNames + "," + resManager.GetString("CNominalSize");
                }
            }

            if (!isInnerDiameter)
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("InnerDiameter");
                    sTemp = MissingDataNames;
                }
                else
                {
                    sTemp = MissingDataNames + " " + resManager.GetString("AndInnerDiameter");
                    MissingDataNames = MissingDataNames + "," + resManager.GetString("CInnerDiameter");
                }
            }
            if (!isOuterDiameter)
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("OuterDiameter");
                    sTemp = MissingDataNames;
                }
                else
                {
                    sTemp = MissingDataNames + " " + resManager.GetString("AndOuterDiameter");
                    MissingDataNames = MissingDataNames + "," + resManager.GetString("COuterDiameter");
                }
            }
            // For the hose connector type, wall thickness and material are not required.
            if (SelectedConnectorType != resManager.GetString("Hose"))
            {
                if (!isWallThickness)
                {
                    if (string.IsNullOrEmpty(MissingDataNames))
                    {
                        MissingDataNames = resManager.GetString("WallThickness");
                        sTemp = MissingDataNames;
                    }
                    else
                    {
                        sTemp = MissingDataNames + " " + resManager.GetString("AndWallThickness");
                        MissingDataNames = MissingDataNames + "," + resManager.GetString("CWallThickness");
                    }
                }
                if (!isMaterial)
                {
                    if (string.IsNullOrEmpty(MissingDataNames))
                    {
                        MissingDataNames = resManager.GetString("Material");
                        sTemp = MissingDataNames;
                    }
                    else
                    {
                        sTemp = MissingDataNames + " " + resManager.GetString("AndMaterial");
                        MissingDataNames = MissingDataNames + "," + resManager.GetString("CMaterial");
                    }
                }
            }
            // The returned text is the "and" form, so the last missing name is joined with the
            // "And" resource and the earlier ones with commas. It is empty when nothing is
            // missing.
            MissingDataNames = sTemp;
            return string.IsNullOrEmpty(MissingDataNames);
        }


        /// <summary>
        /// Returns from property assignment to the first page by swapping the collapsed
        /// split-container panels.
        /// </summary>
        private void BtnAssignPropBack1_Click(object sender, EventArgs e)
        {
            SplitContainerParent.Panel1Collapsed = false;
            SplitContainerParent.Panel2Collapsed = true;
            SplitContainerUp.Panel1Collapsed = true;
            SplitContainerUp.Panel2Collapsed = false;
            // Setting the minimum and maximum to the same 604 by 428 size fixes the window size on
            // this page.
            var szWindow = new System.Drawing.Size();
            szWindow.Height = 428;
            szWindow.Width = 604;
            this.MinimumSize = szWindow;
            this.MaximumSize = szWindow;

            // The column selection and the mappings are cleared, so they must be chosen again
            // before the grid is rebuilt.
            ColumnsSelectedToImport.Clear();
            MapProp.Clear();
        }

        private void BtnAssignPropCancel1_Click(object sender, EventArgs e)
        {
            // Dispose is called right after Close, so the form cannot be shown again after a
            // cancel.
            this.Close();
            this.Dispose();
        }
        private void BtnComp_Click(object sender, EventArgs e)
        {
            // The resource manager is set before the dialog is constructed.
            FSelectColumn.SetResourceManager(resManager);
            var fSelect = new FSelectColumn(ColumnsSelectedToImport);
            fSelect.ShowDialog();
            // Nothing changes unless the user confirms with OK.
            if (fSelect.DialogResult == DialogResult.OK)
            {
                TxtCompType.Tag = fSelect.selectedIndex();
                TxtCompType.Text = fSelect.selectedvalue();

                // Get the actual column name from internal column name choosen for
                // Componenttype in SelectColumn form                
                if (ChkMyDataHasHeader.Checked)
                {
                    // The normalized form trims, lower-cases and strips spaces, so " Component
                    // Type " is stored as "componenttype".
                    int index = ColumnsSelectedToImport.IndexOf(propertySetings.ComponentType);
                    if (MapProp.ContainsKey("componenttypes"))
                    {
                        // With a header row, the fixed key "componenttypes" maps to the chosen
                        // column. Reassigning the key replaces an earlier choice instead of
                        // throwing on a duplicate.
                        MapProp["componenttypes"] = fSelect.selectedvalue().Trim().ToLowerInvariant().Replace(" ", "");
                    }
                    else
                    {
                        MapProp.Add("componenttypes", fSelect.selectedvalue().Trim().ToLowerInvariant().Replace(" ", ""));
                    }
                }
                else
                {
                    // Without a header row the direction is reversed: the chosen column is the key
                    // and "componenttypes" is the value.
                    if (MapProp.ContainsKey(fSelect.selectedvalue().Trim().ToLowerInvariant().Replace(" ", "")))
                    {
                        MapProp[fSelect.selectedvalue().Trim().ToLowerInvariant().Replace(" ", "")] = "componenttypes";
                    }
                    else
                    {
                        MapProp.Add(fSelect.selectedvalue().Trim().ToLowerInvariant().Replace(" ", ""), "componenttypes");
                    }
                }

            }
            fSelect.Dispose();
            fSelect = null;
        }

        /// <summary>
        /// Opens the workbook at the trimmed path and lists its sheet names in workbook order.
        /// </summary>
        private void PopulateSheetsList()
        {
            ClosedXML.Excel.XLWorkbook excelws;
            System.Globalization.CultureInfo provider = new("en-US");
            try
            {
                excelws = new ClosedXML.Excel.XLWorkbook(TxtFilePath.Text.Trim());
            }
            catch (Exception Ex)
            {
                // When the file cannot be opened, the error is shown with the form's title and the
                // sheet list is left as it was.
                MessageBox.Show(resManager.GetString("FollowingErrorOccurredWhileOpeningTheFile") + Environment.NewLine + Ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            CmbSheets.Items.Clear();

            foreach (ClosedXML.Excel.IXLWorksheet oWS in excelws.Worksheets)
            {
                CmbSheets.Items.Add(oWS.Name);
            }

            if (CmbSheets.Items.Count > 0)
            {
                // The first sheet is preselected whenever the workbook has at least one.
                CmbSheets.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Loads the selected sheet's used range into a fresh oExcelTable as formatted text, one
        /// table column per range column and one row per non-empty range row.
        /// </summary>
        private void ReadDataFromExcelFile()
        {
            oExcelTable = new System.Data.DataTable();
            // The header checkbox is reset because every load starts from raw rows under generic
            // column names.
            ChkMyDataHasHeader.Checked = false;
            try
            {
                // The workbook is opened again here and disposed when the method ends.
                using var excelWorkBook = new ClosedXML.Excel.XLWorkbook(TxtFilePath.Text.Trim());
                var ws = excelWorkBook.Worksheet(CmbSheets.Text);

                // RangeUsed is the bounding range of the used cells, so leading empty columns and
                // rows of the sheet are not read.
                var rngTable = ws.RangeUsed();
                int Ncols = rngTable.ColumnCount();
                int Nrows = rngTable.RowCount();
                // Zero-based offset of the range's first column. A range that starts in sheet
                // column 3 gives 2.
                UsedRangeColStartIndex = rngTable.FirstCell().Address.ColumnNumber - 1;
                // Populate all Columns in Listbox
                ChkListBoxSelectColumn.Items.Clear();
                strArrayColumnHeaders = new string[Ncols];
                
                for (int nCol = 1, loopTo = Ncols; nCol <= loopTo; nCol++)
                {
                    // Adding the offset gives ColumnNameFromIndex the sheet's absolute 1-based
                    // column number, so names follow sheet positions, not positions inside the
                    // range.
                    var sColName = "Column " + ColumnNameFromIndex(nCol + UsedRangeColStartIndex);
                    oExcelTable.Columns.Add(sColName);
                    ChkListBoxSelectColumn.Items.Add(sColName, false);
                }

                BtnSelection.Text = resManager.GetString("SelectAll");
                // Tag 1 matches the "SelectAll" text and is the same convention BtnSelection_Click
                // uses.
                BtnSelection.Tag = 1;


                // Start Importing Data
                bool isFirstRow = false;
                for (int nRow = 1, loopTo1 = Nrows; nRow <= loopTo1; nRow++)
                {
                    // read the used range of the row
                    string[] symbolData = new string[Ncols];

                    for (int nCol = 1; nCol <= Ncols; nCol++)
                    {
                        ClosedXML.Excel.IXLCell cell = rngTable.Cell(nRow, nCol);
                        // Cells are read as formatted strings, so numbers and dates arrive as
                        // displayed text.
                        symbolData[nCol - 1] = cell.GetFormattedString(null);
                    }

                    // Check if it is empty Row? If It is empty then don't Import.
                    // But start the blank line.
                    if (!IsEmptyRow(ref symbolData))
                    {
                        var rowToAdd = oExcelTable.Rows.Add();
                        for (int colIdx = 0; colIdx < symbolData.Length; colIdx++)
                        {
                            rowToAdd[colIdx] = string.IsNullOrEmpty(symbolData[colIdx]) ? DBNull.Value : symbolData[colIdx];
                            if (!isFirstRow)
                            {
                                // Only the first non-empty row fills strArrayColumnHeaders. Empty
                                // rows before it do not count.
                                strArrayColumnHeaders[colIdx] = symbolData[colIdx];
                            }
                        }
                        isFirstRow = true;
                    }

                    //' Write in Progress Bar
                    ProgressBar2.Value = (int)(((double)nRow / Nrows) * 100.0);
                }
            }

            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Returns true when every entry is null or empty, including a zero-length array. A cell
        /// holding only spaces counts as not empty.
        /// </summary>
        private bool IsEmptyRow(ref string[] symbolData)
        {
            int nCol;
            for (nCol = 0; nCol <= symbolData.Length - 1; nCol++)
            {
                if (!string.IsNullOrEmpty(symbolData[nCol]))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Converts the first row of a two-dimensional array into strings, with null or empty
        /// values becoming empty strings.
        /// </summary>
        private string[] ConvertCellArraytoStringArray(ref Array oArr, int rowNo)
        {
            int nCol;
            string[] strHeaders = new string[oArr.GetLength(1)];

            // Indexes run from 1 to GetLength(1), so the array must have lower bounds of 1 in both
            // dimensions, or the last column read is out of range.
            for (nCol = 1; nCol <= oArr.GetLength(1); nCol++)
            {
                if (!string.IsNullOrEmpty(Convert.ToString(oArr.GetValue(1, nCol))))
                {
                    strHeaders[nCol - 1] = oArr.GetValue(1, nCol).ToString();
                }
                else
                {
                    strHeaders[nCol - 1] = string.Empty;
                }
            }

            return strHeaders;
        }

        /// <summary>
        /// Toggles every column checkbox. The button text decides the direction, and Tag 1 or 0
        /// records whether the next click selects or clears.
        /// </summary>
        private void BtnSelection_Click(object sender, EventArgs e)
        {
            if (BtnSelection.Text.Trim() == resManager.GetString("SelectAll"))
            {
                for (int index = 0, loopTo = ChkListBoxSelectColumn.Items.Count - 1; index <= loopTo; index++)
                {
                    ChkListBoxSelectColumn.SetItemChecked(index, true);
                }

                BtnSelection.Text = resManager.GetString("None");
                BtnSelection.Tag = 0;
            }
            else
            {
                for (int nIndex = 0, loopTo1 = ChkListBoxSelectColumn.Items.Count - 1; nIndex <= loopTo1; nIndex++)
                    ChkListBoxSelectColumn.SetItemChecked(nIndex, false);

                BtnSelection.Text = resManager.GetString("SelectAll");
                BtnSelection.Tag = 1;
            }
        }

        /// <summary>
        /// Returns the trimmed spreadsheet column name mapped to the model-code or part-number
        /// property, whichever FindExistingModelsUsingModelCode selects. Returns null when no
        /// mapping row carries that tag.
        /// </summary>
        private string FindColumnNameInExcelUsingTag()
        {
            {
                string colName = string.Empty;
                string tag = string.Empty;
                if (FindExistingModelsUsingModelCode)
                {
                    tag = "ModelCode";
                }
                else
                {
                    tag = "PartNumber";
                }
                for (int index = 0, loopTo = DataGridViewMapProp.RowCount - 1; index <= loopTo; index++)
                {
                    // The first mapping row whose property cell Tag equals the tag text wins. The
                    // comparison uses binary, case-sensitive mode.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(DataGridViewMapProp.Rows[index].Cells[1].Tag, tag, false)))
                    {
                        colName = DataGridViewMapProp.Rows[index].Cells[0].Value.ToString().Trim();
                        return colName;
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Prepares the grid for component data. Selected columns stay and are renamed to their
        /// product property, the status column is normalized, a component type column is kept or
        /// added, and all other columns are removed.
        /// </summary>
        private void MakeColumnsVisible(ref DataGridView dataGridView, List<string> visibleColumns)
        {

            var itemsToRemove = new List<DataGridViewColumn>();
            bool bComponentTypeVisible = false;
            foreach (DataGridViewColumn dc in dataGridView.Columns)
            {
                // A column's visibility first depends only on whether its current name is in
                // visibleColumns. The checks below may override it.
                dc.Visible = visibleColumns.Contains(dc.Name);
                // The status column is matched by its resource name or by "Status" in any case. It
                // is always kept visible at width 50 and gets a fixed name and tag.
                if (dc.Name == resManager.GetString("Status") | dc.Name.ToLowerInvariant() == "Status".ToLowerInvariant())
                {
                    dc.HeaderText = resManager.GetString("Status");
                    if (string.IsNullOrEmpty(dc.HeaderText))
                    {
                        dc.HeaderText = "Status";
                    }
                    dc.Name = "Status";
                    dc.Tag = "Status";
                    dc.Width = 50;
                    dc.Visible = true;
                    continue;
                }
                // Unselected columns are removed unless their name, with spaces removed and
                // lower-cased, contains the component type text. Such a column is kept and made
                // visible below.
                if (!dc.Visible && !dc.Name.ToLowerInvariant().Replace(" ", "").Contains(resManager.GetString("ComponentType").ToLowerInvariant().Replace(" ", "")))
                {
                    itemsToRemove.Add(dc);
                    continue;
                }
                // A column counts as the component type column if its name equals the configured
                // component type column or contains the component type text, with or without
                // spaces.
                if (propertySetings.ComponentType.ToLowerInvariant() == dc.Name.ToLowerInvariant() | dc.Name.ToLowerInvariant().Contains(resManager.GetString("ComponentType").ToLowerInvariant()) | dc.Name.ToLowerInvariant().Trim().Replace(" ", "").Contains(resManager.GetString("ComponentType").ToLowerInvariant().Trim().Replace(" ", "")))
                {
                    dc.HeaderText = resManager.GetString("ComponentType");
                    dc.Name = "Component Type";
                    dc.Tag = "ComponentType";
                    dc.Visible = true;
                    bComponentTypeVisible = true;
                }
                else
                {
                    string sHeaderText = "";
                    if (ChkMyDataHasHeader.Checked)
                    {
                        sHeaderText = dc.Name;
                    }
                    else
                    {
                        // This column is visible, so its name is in visibleColumns. Without a
                        // header row, the same index in ColumnsSelectedToImport gives its generic
                        // name, which is what the property lookup expects.
                        int nIndex = visibleColumns.IndexOf(dc.Name);
                        sHeaderText = ColumnsSelectedToImport[nIndex];
                    }

                    string sHyDrawPropName = GetEquivalentHyDrawPropIntertnalName(sHeaderText);  // Gets the Internal Name
                    string sDisplayName = string.Empty;
                    sDisplayName = mvarComponentData.GetPropertyDisplayname(sHyDrawPropName);
                    // When the product has no display name for the property, the column keeps its
                    // own name and header. Otherwise it takes the display name as header and the
                    // internal name as name.
                    if (string.IsNullOrEmpty(sDisplayName) | string.IsNullOrEmpty(sDisplayName))
                    {
                        sDisplayName = dc.Name;
                    }
                    else
                    {
                        dc.HeaderText = sDisplayName;
                        dc.Name = sHyDrawPropName;
                    }
                    // The tag always holds the internal property name, even when no display name
                    // was found.
                    dc.Tag = sHyDrawPropName;


                }

            }

            // Columns are removed after the loop because removing them while enumerating the
            // collection would break the enumeration.
            foreach (DataGridViewColumn itemToRemove in itemsToRemove)
                dataGridView.Columns.Remove(itemToRemove);

            // When no component type column survived, one is inserted at index 1, right after
            // Status, with the same name and tag as a matched column.
            if (bComponentTypeVisible == false)
            {
                var componentTypeColumn = new DataGridViewTextBoxColumn();
                componentTypeColumn.HeaderText = resManager.GetString("ComponentType");
                componentTypeColumn.Name = "Component Type";
                componentTypeColumn.Width = 150;
                dgvModelList.Columns.Insert(1, componentTypeColumn);
                dgvModelList.Columns[1].Tag = "ComponentType";

            }
        }

        /// <summary>
        /// Connection counterpart of MakeColumnsVisible without the component type handling. Every
        /// unselected column except Status is removed, and each kept column is renamed to its
        /// connection property display name, with the internal name stored in its Tag.
        /// </summary>
        private void MakeConnectionColumnsVisible(ref DataGridView dataGridView, List<string> visibleColumns)
        {
            try
            {
                var itemsToRemove = new List<DataGridViewColumn>();
                bool bComponentTypeVisible = false;
                foreach (DataGridViewColumn dc in dataGridView.Columns)
                {
                    dc.Visible = visibleColumns.Contains(dc.Name);
                    if (dc.Name == resManager.GetString("Status") | dc.Name.ToLowerInvariant() == "Status".ToLowerInvariant())
                    {
                        dc.HeaderText = resManager.GetString("Status");
                        if (string.IsNullOrEmpty(dc.HeaderText))
                        {
                            dc.HeaderText = "Status";
                        }
                        dc.Name = "Status";
                        dc.Tag = "Status";
                        dc.Width = 50;
                        dc.Visible = true;
                        continue;
                    }
                    // Unselected columns are only collected here and are removed after the loop.
                    if (!dc.Visible)
                    {
                        itemsToRemove.Add(dc);
                        continue;
                    }
                    string sHeaderText = "";
                    if (ChkMyDataHasHeader.Checked)
                    {
                        sHeaderText = dc.Name;
                    }
                    else
                    {
                        // Without a header row, visibleColumns is the renamed copy, so the
                        // matching index in ColumnsSelectedToImport gives the generic name that
                        // GetEquivalentHyDrawPropIntertnalName maps.
                        int nIndex = visibleColumns.IndexOf(dc.Name);
                        sHeaderText = ColumnsSelectedToImport[nIndex];
                    }

                    string sHyDrawPropName = GetEquivalentHyDrawPropIntertnalName(sHeaderText);  // Gets the Internal Name
                    string sDisplayName = string.Empty;
                    // The display name comes from the connection data, not from the component data
                    // used by MakeColumnsVisible.
                    sDisplayName = mvarConnectionData.GetPropertyDisplayName(sHyDrawPropName);
                    if (string.IsNullOrEmpty(sDisplayName) | string.IsNullOrEmpty(sDisplayName))
                    {
                        sDisplayName = dc.Name;
                    }
                    else
                    {
                        dc.HeaderText = sDisplayName;
                        dc.Name = sHyDrawPropName;
                    }
                    dc.Tag = sHyDrawPropName;
                }

                // Removal is deferred until enumeration of the grid's columns has finished.
                foreach (DataGridViewColumn itemToRemove in itemsToRemove)
                    dataGridView.Columns.Remove(itemToRemove);

            }
            catch (Exception)
            {

            }
        }
    }
}
