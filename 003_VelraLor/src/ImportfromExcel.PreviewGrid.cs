/*
 * Builds the dgvModelList preview grid from the spreadsheet rows held in oExcelTable, using the
 * property mapping shown in DataGridViewMapProp and the library data reached through
 * mvarComponentData. Two population routines work in different ways: PopulateGridViewNew filters
 * the sheet with a single DataTable.Select and binds the result, while PopulateGridView walks the
 * sheet row by row and fills cells itself. Both reset MissingModelCodeRows, sort model codes into
 * NewModelsInExcelSheet and ExistingModelsInExcelSheet, and record unknown component types and bad
 * values in lists that other members of the form read. The lookup helpers all treat the first row
 * of oExcelTable as the header text, so the table must contain at least one row before either
 * routine runs.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Data;
using System.Drawing;
using ClosedXML.Excel;
using FenroVel;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Linq;
namespace VelraLor;
public partial class ImportfromExcel : Form
{
    /// <summary>
    /// Returns false when the finished grid has no rows or an error occurred, after telling the
    /// user why. Every other path returns true.
    /// </summary>
    private bool PopulateGridViewNew()
    {
        bool result;
        try
        {
            // The counter and the grid are reset at the start of each run, so calling this again
            // after the user changes options rebuilds the preview instead of adding to it.
            MissingModelCodeRows = 0;
            dgvModelList.DataSource = null;
            dgvModelList.Rows.Clear();
            dgvModelList.Columns.Clear();
            int applicationID = Conversions.ToInteger(StrApplicationID);
            // Every model code already in the library for the selected application is loaded. The
            // sheet's codes are compared against this list to tell new models from existing ones.
            DataTable dataTable = mvarComponentData.GetAllModelCodes(applicationID);
            var modelCodeList = dataTable.AsEnumerable().Select(row => row.Field<string>("ModelCode")).ToList();
            List<string> headerList = new List<string>();
            // Header names are lowered and stripped of spaces so they can be compared with the
            // MapProp keys. Blank cells come through as empty strings.
            if (ChkMyDataHasHeader.Checked)
            {
                headerList = oExcelTable.Rows[0].ItemArray.ToList().ConvertAll(obj => obj.ToString().ToLowerInvariant().Replace(" ", ""));
            }
            else if (oExcelTable.Columns.Count > 0)
            {
                foreach (DataColumn column in oExcelTable.Columns)
                {
                    headerList.Add(column.ColumnName.ToLowerInvariant().Replace(" ", ""));
                }
            }

            // Any header that matches a MapProp key is replaced in place by its mapped value.
            // Headers with no mapping keep their normalised text.
            if (MapProp.Count > 0)
            {
                foreach (var k in MapProp.Keys)
                {
                    if (headerList.Contains(k))
                    { headerList[headerList.IndexOf(k)] = MapProp[k]; }
                }
            }
            // With a header row, FindColumnIndexFromExcel returns 0 when it finds no match, so the
            // first sheet column is used as the model code column in that case. Without one, the
            // mapped name is the generic column name, which the table's columns carry.
            var IndexOfModelCode = ChkMyDataHasHeader.Checked ? FindColumnIndexFromExcel(FindColumnNameInExcelUsingTag()) : oExcelTable.Columns.IndexOf(FindColumnNameInExcelUsingTag());
            String ColumnNames = oExcelTable.Columns[IndexOfModelCode].ColumnName;
            var excelModelCodeList = oExcelTable.AsEnumerable().Select(row => row.Field<string>(ColumnNames)).ToList();
            // The value from the first row is dropped because the helpers treat that row as the
            // header text. An empty table throws here, and the outer catch reports the error.
            excelModelCodeList.RemoveAt(0);
            if (!FindExistingModelsUsingModelCode)
            {
                modelCodeList = excelModelCodeList.Where(code => code != null && mvarComponentData.IsPartNumberExists(code)).ToList();
            }
            List<string> finalModelCodeList = null;
            // Except and Intersect are set operations, so duplicates collapse. Example: sheet
            // codes A, B, A, C against library code B give new {A, C} and existing {B}. Matching
            // is case-sensitive, and a blank code is null, which lands in the new list.
            NewModelsInExcelSheet = excelModelCodeList.Except(modelCodeList).ToList();
            ExistingModelsInExcelSheet = excelModelCodeList.Intersect(modelCodeList).ToList();
            // Add-only keeps the new codes and update-only keeps the existing ones. When both
            // boxes are checked, or neither is, the code takes both lists joined together.
            if (chkAddNewModels.Checked && !chkUpdateExistingModels.Checked)
            {
                finalModelCodeList = excelModelCodeList.Except(modelCodeList).ToList();
            }
            else if (chkUpdateExistingModels.Checked && !chkAddNewModels.Checked)
            {
                finalModelCodeList = excelModelCodeList.Intersect(modelCodeList).ToList();

            }
            else
            {
                finalModelCodeList = NewModelsInExcelSheet.Concat(ExistingModelsInExcelSheet).ToList();
            }
            // Because the set operations keep at most one null, this adds at most one, however
            // many rows lack a code.
            if (finalModelCodeList.Contains(null))
            {
                MissingModelCodeRows++;
            }

            // The Status column is created first, so after the merge each sheet column sits one
            // position to the right of where it is in oExcelTable.
            DataTable dtExcel = new DataTable();
            dtExcel.Columns.Add(resManager.GetString("Status"), typeof(Bitmap));
            // Status is added to the visible-column list so that MakeColumnsVisible does not hide
            // the icon column.
            if (!ColumnsSelectedToImport.Contains(resManager.GetString("Status")))
            {
                ColumnsSelectedToImport.Add(resManager.GetString("Status"));
            }
            if (finalModelCodeList.Count > 0)
            {
                // Single quotes are doubled to escape them for the DataColumn expression syntax.
                // Example: codes O'Neil and X1 produce 'O''Neil','X1'. A null code becomes an
                // empty string between quotes.
                string modelcodes = string.Join("','", finalModelCodeList.Select(code => code?.Replace("'", "''")));
                modelcodes = "'" + modelcodes + "'";
                // The column name is bracketed so names with spaces still parse. Select filters
                // rows rather than sets, so every sheet row whose code is in the list is returned,
                // duplicates included.
                String expression21 = $"[{ColumnNames}] IN ({modelcodes})";
                var rows = oExcelTable.Select(expression21);
                // CopyToDataTable throws on an empty sequence, so the merge happens only when
                // something matched. The merge brings in the sheet columns after Status.
                if (rows != null && rows.Count() > 0)
                {
                    dtExcel.Merge(rows.CopyToDataTable());
                }

                dgvModelList.Columns.Clear();
                List<string> ColumnToDisplay = ColumnsSelectedToImport.ToList();
                int cnt = dtExcel.Columns.Count - 1;
                // The loop starts at 1 to skip Status. Merged column k maps to sheet column k-1,
                // which is why the first-row cell is read at index - 1.
                for (int index = 1; index <= cnt; index++)
                {
                    // Columns whose first-row cell is blank keep their original DataTable name.
                    if (!String.IsNullOrEmpty(oExcelTable.Rows[0][index - 1].ToString()))
                    {
                        // Without the header option, the visible-column list holds the generic
                        // sheet column names. Each matching entry is rewritten to the header text
                        // before the column is renamed, so the visibility lookup still finds it.
                        if (!ChkMyDataHasHeader.Checked)
                        {
                            if (ColumnToDisplay.Contains(dtExcel.Columns[index].ColumnName))
                            {
                                ColumnToDisplay[ColumnToDisplay.IndexOf(dtExcel.Columns[index].ColumnName)] = oExcelTable.Rows[0][index - 1].ToString();
                            }
                        }

                        dtExcel.Columns[index].ColumnName = oExcelTable.Rows[0][index - 1].ToString();
                    }
                }

                dgvModelList.DataSource = dtExcel;
                // With headers, ColumnsSelectedToImport already uses header text. Otherwise the
                // rewritten copy is used.
                if (ChkMyDataHasHeader.Checked)
                {
                    MakeColumnsVisible(ref dgvModelList, ColumnsSelectedToImport);
                }
                else
                {
                    MakeColumnsVisible(ref dgvModelList, ColumnToDisplay);
                }

                // Every row starts with the blank status image, tagged "blank" on the image
                // itself, and a status cell tag of 0.
                foreach (DataGridViewRow row in dgvModelList.Rows)
                {
                    row.Cells[0].Value = VelraLor.My.Resources.Resources.Blank;
                    ((dynamic)row.Cells[0].Value).Tag = "blank";
                    row.Cells[0].Tag = 0;
                }

                // A value of -1 means that no column carries the tag. Tags are compared lowered
                // and without spaces, so "Model Code" and "modelcode" both match.
                int modelCodeColumnIndex = -1;
                int componentTypeColumnIndex = -1;
                foreach (DataGridViewColumn column in dgvModelList.Columns)
                {
                    string columnTag = column.Tag?.ToString().ToLowerInvariant().Replace(" ", "") ?? string.Empty;
                    if (columnTag == "modelcode")
                    {
                        modelCodeColumnIndex = column.Index;
                    }
                    if (columnTag == "componenttype")
                    {
                        componentTypeColumnIndex = column.Index;
                    }
                }

                // The component type is chosen in this order: the sheet's own value when that
                // option is set, then the symbol's type when linking to a symbol, then the type
                // the library already holds for the model code.
                foreach (DataGridViewRow row in dgvModelList.Rows)
                {
                    if (!row.IsNewRow)
                    {
                        string modelCodeValue = "";
                        if (modelCodeColumnIndex >= 0 && row.Cells[modelCodeColumnIndex].Value != null)
                        {
                            modelCodeValue = row.Cells[modelCodeColumnIndex].Value.ToString().Trim();
                        }

                        string componentTypeValue = "";
                        if (componentTypeColumnIndex >= 0 && row.Cells[componentTypeColumnIndex].Value != null)
                        {
                            componentTypeValue = row.Cells[componentTypeColumnIndex].Value.ToString().Trim();
                        }

                        if (ChkDataContainsCompType.Checked)
                        {
                            if (!string.IsNullOrEmpty(componentTypeValue))
                            {
                                // A sheet type the library does not know is recorded for later
                                // reporting, and the cell is cleared. A blank type is left blank.
                                if (mvarComponentData.IsComponentTypeExist(componentTypeValue, StrApplicationID))
                                {
                                    row.Cells[componentTypeColumnIndex].Value = componentTypeValue;
                                }
                                else
                                {
                                    MissingCoponentTypesInExcelSheet.Add(componentTypeValue);
                                    row.Cells[componentTypeColumnIndex].Value = "";
                                }
                            }
                        }
                        else if (IsLinkToSymbol)
                        {
                            row.Cells[componentTypeColumnIndex].Value = SymbolComponentType;
                        }
                        else if (mvarComponentData.IsModelCodeExists(modelCodeValue))
                        {
                            // This branch runs only for codes that already exist. New models in
                            // this mode keep whatever the sheet cell held.
                            row.Cells[componentTypeColumnIndex].Value = mvarComponentData.GetModelCompType(modelCodeValue);
                        }
                    }
                }
            }

            // When linking to a symbol with types taken from the sheet, an empty grid gets a
            // specific message naming the symbol's component type.
            if (ChkDataContainsCompType.Checked & IsLinkToSymbol && dgvModelList.Rows.Count == 0)
            {
                MessageBox.Show(resManager.GetString("ThereIsNoNewModelWithComponentType") + " " + SymbolComponentType + " " + resManager.GetString("InTheSelectedSheet"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                result = false;
                return result;
            }

            if (dgvModelList.Rows.Count == 0)
            {
                // With add-only set, an empty grid means every code was already in the library.
                // Any other empty result is reported as having no valid data.
                if (chkAddNewModels.Checked & !chkUpdateExistingModels.Checked)
                {
                    MessageBox.Show(resManager.GetString("AllModelsInTheSelectedSheetAlreadyExistInTheLibrary"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                else
                {
                    MessageBox.Show(resManager.GetString("ThereIsNoValidModelDataInTheSelectedSheet"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                }

                result = false;
                return result;
            }
        }
        catch (Exception ex)
        {
            // The error is shown and the wizard stays on the mapping step.
            MessageBox.Show(resManager.GetString("FollowingErrorOccurredWhilePopulatingTheModelData") + Environment.NewLine + ex.Message, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            return false;
        }
        return true;
    }
    /// <summary>
    /// Builds the grid column by column from the mapping, then copies sheet cells row by row while
    /// validating each value. It has the same return rules as PopulateGridViewNew: false only when
    /// the grid ends up empty, and true otherwise, even after the catch.
    /// </summary>
    private bool PopulateGridView()
    {
        bool result;
        try
        {
            MissingModelCodeRows = 0;
            dgvModelList.Rows.Clear();
            dgvModelList.Columns.Clear();
            int columnCount;
            // Column 0 holds the status image and column 1 the component type. Property columns
            // therefore start at index 2, which the copy loop and FindColumnIndex both rely on.
            DataGridViewImageColumn statusColumn = new DataGridViewImageColumn();
            statusColumn.HeaderText = resManager.GetString("Status");
            statusColumn.Name = "Status";
            statusColumn.Width = 50;
            dgvModelList.Columns.Insert(0, statusColumn);
            dgvModelList.Columns[0].Tag = "Status";
            DataGridViewTextBoxColumn componentTypeColumn = new DataGridViewTextBoxColumn();
            componentTypeColumn.HeaderText = resManager.GetString("ComponentType");
            componentTypeColumn.Name = "Component Type";
            componentTypeColumn.Width = 150;
            dgvModelList.Columns.Insert(1, componentTypeColumn);
            dgvModelList.Columns[1].Tag = "ComponentType";
            int rowIndex;
            int columnIndex;
            int startRow;
            string columnName;
            int excelColumnIndex;
            for (int i = 0; i <= DataGridViewMapProp.RowCount - 1; i++)
            {
                if (DataGridViewMapProp.Rows[i].Visible)
                {
                    // Each visible mapping row becomes a column named by the property's internal
                    // name, with the display name as its header. Its tag is copied from the
                    // mapping cell.
                    int newColumnIndex = dgvModelList.Columns.Add(mvarComponentData.GetPropertyInternalName(DataGridViewMapProp.Rows[i].Cells[1].Value.ToString().Trim()), DataGridViewMapProp.Rows[i].Cells[1].Value.ToString().Trim());
                    dgvModelList.Columns[newColumnIndex].Tag = DataGridViewMapProp.Rows[i].Cells[1].Tag;
                    columnCount = dgvModelList.Columns.Count;
                    dgvModelList.Columns[columnCount - 1].Tag = DataGridViewMapProp.Rows[i].Cells[1].Tag;
                }
                else
                {
                    // A hidden mapping row adds no column. It only resets the tag on the component
                    // type column.
                    dgvModelList.Columns["Component Type"].Tag = "ComponentType";
                }
            }

            // This flag stays false unless the lookup below runs and finds nothing. When it is
            // true, later rows are kept only if their sheet type equals the symbol's type.
            bool noRowsWithSymbolType = false;
            columnIndex = FindColumnIndexFromExcel(FindColumnNameInExcelUsingTag());
            try
            {
                // Any exception in this block is swallowed, leaving the flag false so that no row
                // is filtered by type.
                if (IsLinkToSymbol && ChkDataContainsCompType.Checked)
                {
                    string compTypeColumnCaption = oExcelTable.Columns[dgvModelList.Columns[resManager.GetString("ComponentType")].Tag.ToString()].Caption;
                    string filterExpression = $"'{compTypeColumnCaption}'='{SymbolComponentType.Trim()}'";
                    DataRow[] matchingRows = oExcelTable.Select(filterExpression);
                    if (matchingRows.Length == 0)
                    {
                        noRowsWithSymbolType = true;
                    }
                }
            }
            catch (Exception)
            {
            }

            // With the header option, row 0 is skipped. Without it, row 0 is treated as data here
            // even though the lookup helpers still read it as header text.
            startRow = 0;
            if (ChkMyDataHasHeader.Checked)
            {
                startRow = 1;
            }

            for (int i = startRow; i <= oExcelTable.Rows.Count - 1; i++)
            {
                string componentType = string.Empty;
                string modelCode = oExcelTable.Rows[i][columnIndex].ToString();
                // A blank model code skips the row entirely and only increases
                // MissingModelCodeRows.
                if (!string.IsNullOrEmpty(modelCode))
                {
                    bool addOrUpdate = false;
                    bool modelExists = false;
                    // The option chooses whether the sheet value is matched as a model code or as
                    // a part number. Either way, the component type comes from the library record
                    // the match finds.
                    if (FindExistingModelsUsingModelCode)
                    {
                        modelExists = mvarComponentData.IsModelCodeExists(modelCode);
                        if (modelExists)
                        {
                            componentType = mvarComponentData.GetModelCompType(modelCode);
                        }
                    }
                    else
                    {
                        modelExists = mvarComponentData.IsPartNumberExists(modelCode);
                        if (modelExists)
                        {
                            componentType = mvarComponentData.GetModelComponentType(mvarComponentData.getModelCodeIDbyPartNumber(modelCode));
                        }
                    }

                    // These lists are appended to for each row, so a code that appears twice in
                    // the sheet is added twice. Whether the row is shown depends on the update or
                    // add option that matches its state.
                    if (modelExists)
                    {
                        ExistingModelsInExcelSheet.Add(modelCode);
                        if (chkUpdateExistingModels.Checked)
                        {
                            addOrUpdate = true;
                        }
                    }
                    else
                    {
                        NewModelsInExcelSheet.Add(modelCode);
                        if (chkAddNewModels.Checked)
                        {
                            addOrUpdate = true;
                        }
                    }

                    if (addOrUpdate)
                    {
                        // The sheet column for the component type is found from the text typed in
                        // TxtCompType. It falls back to column 0 when nothing matches.
                        int componentTypeColumnIndex = FindColumnIndexFromExcel(TxtCompType.Text);
                        // When linking to a symbol, rows are filtered by type only if the earlier
                        // check set the flag. The comparison ignores case. A skipped row also
                        // skips the progress update.
                        if (IsLinkToSymbol)
                        {
                            if (!noRowsWithSymbolType)
                            {
                                rowIndex = dgvModelList.Rows.Add();
                            }
                            else if (string.Equals(oExcelTable.Rows[i][componentTypeColumnIndex].ToString().ToUpper(), SymbolComponentType.ToUpper()))
                            {
                                rowIndex = dgvModelList.Rows.Add();
                            }
                            else
                            {
                                continue;
                            }
                        }
                        else
                        {
                            rowIndex = dgvModelList.Rows.Add();
                        }

                        dgvModelList.Rows[rowIndex].Cells[0].Value = VelraLor.My.Resources.Resources.Blank;
                        dgvModelList.Rows[rowIndex].Cells[0].Tag = 0;
                        // The loop starts at 2 to skip Status and Component Type. For each grid
                        // column, the internal name is turned back into a display name, then into
                        // the mapped sheet header, then into that header's column index.
                        int firstPropertyColumn = 2;
                        int lastColumn = dgvModelList.ColumnCount - 1;
                        for (int j = firstPropertyColumn; j <= lastColumn; j++)
                        {
                            columnName = FindColumnNameFromExcel(mvarComponentData.GetPropertyDisplayname(dgvModelList.Columns[j].Name));
                            excelColumnIndex = FindColumnIndexFromExcel(columnName);
                            string cellValue = oExcelTable.Rows[i][excelColumnIndex].ToString().Trim();
                            // A value that fails validation is blanked in the grid, and its
                            // message is kept in InvalidDatatypeInExcelSheet. The header text,
                            // which is the display name, is passed as the property name.
                            if (!ValidateDataAndPropDataType(modelCode, dgvModelList.Columns[j].HeaderText, cellValue))
                            {
                                dgvModelList.Rows[rowIndex].Cells[j].Value = "";
                            }
                            else
                            {
                                dgvModelList.Rows[rowIndex].Cells[j].Value = cellValue;
                            }
                            dgvModelList.Rows[rowIndex].Tag = rowIndex;
                        }

                        // The order of precedence matches PopulateGridViewNew. An unknown sheet
                        // type is recorded, and the cell is left empty because it is never set.
                        if (ChkDataContainsCompType.Checked)
                        {
                            string excelComponentType = oExcelTable.Rows[i][componentTypeColumnIndex].ToString();
                            if (!string.IsNullOrEmpty(excelComponentType.Trim()))
                            {
                                if (mvarComponentData.IsComponentTypeExist(excelComponentType, StrApplicationID))
                                {
                                    dgvModelList.Rows[rowIndex].Cells["Component Type"].Value = excelComponentType;
                                }
                                else
                                {
                                    MissingCoponentTypesInExcelSheet.Add(excelComponentType);
                                }
                            }
                        }
                        else if (IsLinkToSymbol)
                        {
                            dgvModelList.Rows[rowIndex].Cells["Component Type"].Value = SymbolComponentType;
                        }
                        else
                        {
                            dgvModelList.Rows[rowIndex].Cells["Component Type"].Value = componentType;
                        }
                    }
                }
                else
                {
                    MissingModelCodeRows++;
                }

                // Progress is i divided by the row count. Example: with 8 rows, i = 1 gives 12.5,
                // which Math.Round's default banker's rounding turns into 12. The last row of 50
                // gives 98, so the bar does not reach 100 inside the loop.
                ProgressBar1.Value = (int)Math.Round(i / (double)oExcelTable.Rows.Count * 100.0);
            }

            if (ChkDataContainsCompType.Checked & IsLinkToSymbol && dgvModelList.Rows.Count == 0)
            {
                MessageBox.Show(resManager.GetString("ThereIsNoNewModelWithComponentType") + " " + SymbolComponentType + " " + resManager.GetString("InTheSelectedSheet"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                result = false;
                return result;
            }

            // These checks run after the loop, so any message is shown only once all rows are
            // processed.
            if (dgvModelList.Rows.Count == 0)
            {
                if (chkAddNewModels.Checked & !chkUpdateExistingModels.Checked)
                {
                    MessageBox.Show(resManager.GetString("AllModelsInTheSelectedSheetAlreadyExistInTheLibrary"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                else
                {
                    MessageBox.Show(resManager.GetString("ThereIsNoValidModelDataInTheSelectedSheet"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                }

                result = false;
                return result;
            }
        }
        catch (Exception ex2)
        {
            MessageBox.Show(resManager.GetString("FollowingErrorOccurredWhilePopulatingTheModelData") + Environment.NewLine + ex2.Message, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand);
        }

        return true;
    }
    /// <summary>
    /// Checks one cell against the property's data type and stops at the first failure, so a cell
    /// adds at most one message. A message has the form column, "Of", model code, then a reason,
    /// each part localised.
    /// </summary>
    private bool ValidateDataAndPropDataType(string ModelCode, string ColumnName, string Value)
    {
        // An empty or whitespace value counts as valid, so blank cells are never reported.
        if (string.IsNullOrEmpty(Value.Trim()))
        {
            return true;
        }

        string columnName = ColumnName;
        // The numeric check uses the Visual Basic IsNumeric test, which follows the current
        // culture's number format.
        if (mvarComponentData.IsNumericProperty(ref mvarGenData, columnName) && !Information.IsNumeric(Value))
        {
            InvalidDatatypeInExcelSheet.Add(ColumnName + " " + resManager.GetString("Of") + " " + ModelCode + " " + resManager.GetString("IsInvalidTheValueShouldBeNumeric"));
            return false;
        }

        // Only "yes" or "no" in any letter case is accepted. Values such as "Y" or "true" are
        // rejected.
        if (mvarComponentData.IsYesNoProperty(ref mvarGenData, columnName) && Value.ToLowerInvariant() != "yes" & Value.ToLowerInvariant() != "no")
        {
            InvalidDatatypeInExcelSheet.Add(ColumnName + " " + resManager.GetString("Of") + " " + ModelCode + " " + resManager.GetString("IsInvalidTheValueShouldBeYesNo"));
            return false;
        }

        if (mvarComponentData.IsPropertyCurencyType(ref mvarGenData, columnName))
        {
            try
            {
                // The formatted text is discarded. Only whether FormatCurrency throws, because the
                // value cannot be read as a number, decides the result.
                Strings.FormatCurrency(Value);
            }
            catch (Exception ex)
            {
                InvalidDatatypeInExcelSheet.Add(ColumnName + " " + resManager.GetString("Of") + " " + ModelCode + " " + resManager.GetString("IsInvalidTheValueShouldBeCurrencyNumeric"));
                return false;
            }
        }

        return true;
    }
    /// <summary>
    /// Looks up a property column by tag and returns its position among the property columns. It
    /// returns 0 when nothing matches.
    /// </summary>
    private int FindColumnIndex(string InternalName)
    {
        int cnt = dgvModelList.Columns.Count - 1;
        for (int index = 0; index <= cnt; index++)
        {
            // The Status and Component Type columns are skipped by tag. Every column therefore
            // needs a non-null tag.
            if (dgvModelList.Columns[index].Tag.ToString().ToLowerInvariant() != "status" & dgvModelList.Columns[index].Tag.ToString().ToLowerInvariant() != "componenttype")
            {
                bool isMatch = string.Equals(dgvModelList.Columns[index].Tag.ToString().ToUpper().Trim() ?? "", InternalName.ToUpper().Trim() ?? "");
                if (isMatch)
                {
                    // Subtracting 2 removes the two leading columns. Example: a match at grid
                    // index 4 returns 2.
                    return dgvModelList.Columns[index].Index - 2;
                }
            }
        }

        return 0;
    }
    /// <summary>
    /// Finds the mapping row whose library property (cell 1) matches the given name, ignoring case
    /// and outer spaces, and returns the sheet column name held in cell 0. It returns null when no
    /// row matches.
    /// </summary>
    private string FindColumnNameFromExcel(string JalnoVikPropertyName)
    {
        int cnt = DataGridViewMapProp.Rows.Count - 1;
        for (int index = 0; index <= cnt; index++)
        {
            bool isMatch = string.Equals(DataGridViewMapProp.Rows[index].Cells[1].Value.ToString().Trim().ToUpper() ?? "", JalnoVikPropertyName.Trim().ToUpper() ?? "");
            if (isMatch)
            {
                return Conversions.ToString(DataGridViewMapProp.Rows[index].Cells[0].Value);
            }
        }

        return null;
    }
    /// <summary>
    /// Matching is done against the text in the first data row, not the DataTable column names,
    /// ignoring case and outer spaces. The first match wins, and a miss returns 0.
    /// </summary>
    private int FindColumnIndexFromExcel(string ExcelColumnName)
    {
        int cnt = oExcelTable.Columns.Count - 1;
        for (int index = 0; index <= cnt; index++)
        {
            bool isMatch = string.Equals(oExcelTable.Rows[0][index].ToString().ToUpper().Trim() ?? "", ExcelColumnName.ToUpper().Trim() ?? "");
            if (isMatch)
            {
                return index;
            }
        }

        return 0;
    }
    /// <summary>
    /// Turns a 1-based column number into spreadsheet column letters. Numbers below 1 give an empty
    /// string, and the arithmetic covers one- and two-letter names.
    /// </summary>
    public string ColumnNameFromIndex(object vNumber)
    {
        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectLess(vNumber, 1, false)))
        {
            return string.Empty;
        }

        int remainder = 0;
        string result = string.Empty;
        // The number is split by 26. A remainder of 0 means the last letter is Z, so the first
        // letter comes from one less than the quotient.
        int quotient = Math.DivRem(Conversions.ToInteger(vNumber), 26, out remainder);
        if (quotient > 0)
        {
            if (remainder == 0)
            {
                // Example: 26 gives quotient 1, remainder 0, so "Z". 52 gives quotient 2,
                // remainder 0, so Chr(65) + "Z" = "AZ".
                result = ((quotient <= 1) ? "Z" : (Conversions.ToString(Strings.Chr(64 + quotient - 1)) + "Z"));
            }
            else
            {
                // Example: 27 gives quotient 1, remainder 1, so "AA". 53 gives quotient 2,
                // remainder 1, so "BA".
                result = Conversions.ToString(Strings.Chr(64 + quotient)) + Strings.Chr(64 + remainder);
            }
        }
        else
        {
            // Numbers 1 to 25 map straight to a letter by adding 64 to the code. Example: 5
            // becomes 69, which is "E".
            result = Conversions.ToString(Strings.Chr(Conversions.ToInteger(Operators.AddObject(64, vNumber))));
        }

        return result;
    }
}
