/*
 * Drives the grid that maps spreadsheet columns to catalogue properties. ReadProperties loads the
 * stored model and connection mappings, then builds one grid row per checked column, holding the
 * matched property and its internal name, and records the normalised pairs in MapProp. The
 * component-type checkbox hides the row of the column that holds the type, so SaveProperties skips
 * that row. SaveProperties walks the visible rows, rejects blank or repeated properties, and
 * checks for the identifying properties the chosen import mode needs. Only then does it build and
 * write new settings. The finalizer disposes the data objects and quits the spreadsheet
 * application.
 */
using System;
using System.Data;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ClosedXML.Excel;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using ProjectData = Microsoft.VisualBasic.CompilerServices.ProjectData;

namespace VelraLor
{
    public partial class ImportfromExcel : Form
    {
        /// <summary>
        /// Unchecking clears the type text and shows every row again. Checking hides the type
        /// column's row only when a type column is already named. The type-picking button is
        /// enabled only while the box is checked.
        /// </summary>
        private void ChkCompType_CheckedChanged(object sender, EventArgs e)
        {
            if (!ChkDataContainsCompType.Checked)
            {

                TxtCompType.Text = string.Empty;
                ShowHideGridViewRow(Conversions.ToInteger(TxtCompType.Tag));
            }
            else if (!string.IsNullOrEmpty(TxtCompType.Text))
            {
                ShowHideGridViewRow(Conversions.ToInteger(TxtCompType.Tag));
            }
            BtnComp.Enabled = ChkDataContainsCompType.Checked;

        }



        /// <summary>
        /// Only the row at RowNo can be hidden, and only while the type checkbox is checked. Every
        /// other row is made visible, which undoes any earlier hiding of a different row. A RowNo
        /// outside the grid's range leaves every row visible.
        /// </summary>
        private void ShowHideGridViewRow(int RowNo)
        {
            int i;
            var loopTo = DataGridViewMapProp.Rows.Count - 1;
            for (i = 0; i <= loopTo; i++)
            {
                if ((i == RowNo))
                {
                    if (ChkDataContainsCompType.Checked)
                    {
                        DataGridViewMapProp.Rows[i].Visible = false;
                    }
                    else
                    {
                        DataGridViewMapProp.Rows[i].Visible = true;
                    }
                }
                else
                {
                    DataGridViewMapProp.Rows[i].Visible = true;
                }
            }
        }

        /// <summary>
        /// Quit is called late-bound through dynamic. Any exception from Quit or from the COM
        /// release is swallowed, so the cleanup that follows still runs.
        /// </summary>
        ~ImportfromExcel()
        {
            if (mvarComponentData is object)
            {
                mvarComponentData.Dispose();
                mvarComponentData = null;
            }

            if (mvarGenData is object)
            {
                mvarGenData.Dispose();
                mvarGenData = null;
            }

            try
            {
                if (oXLSApplication is object)
                {
                    ((dynamic)oXLSApplication).Quit();
                    Marshal.ReleaseComObject(oXLSApplication);
                    oXLSApplication = null;
                }
            }
            catch (Exception)
            {
            }

            // Forces a collection and waits for finalizers, so the wrappers whose references were
            // just dropped are collected now.
            System.GC.Collect();
            System.GC.WaitForPendingFinalizers();
        }

        /// <summary>
        /// Returns false after showing a message at the first problem, before propertySetings is
        /// replaced. Returns true only after the new settings have been written.
        /// </summary>
        private bool SaveProperties()
        {
            // Each flag is set while scanning the rows, when a visible row's internal property
            // name matches that identifying field.
            bool IsModelCode = false;
            bool IsModelFamily = false;
            bool IsDescription = false;
            bool IsManufacturer = false;
            bool IsPartnumber = false;

            string PropertyName = string.Empty;
            // Sized to the full row count so that each array index matches its grid row. A hidden
            // row leaves a null entry at its index.
            Columns[] oCol = null;
            Array.Resize(ref oCol, DataGridViewMapProp.Rows.Count);

            int i;
            var loopTo = DataGridViewMapProp.Rows.Count - 1;
            for (i = 0; i <= loopTo; i++)
            {
                // Hidden rows, such as the component-type column, are neither validated nor
                // mapped.
                if (DataGridViewMapProp.Rows[i].Visible)
                {
                    var _myCol = new Columns
                    {
                        ColumnName = Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[0].Value),
                        ColumnInternalName = Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[0].Tag)
                    };

                    // A property cell equal to the empty string stops the save with a warning that
                    // names the spreadsheet column.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(DataGridViewMapProp.Rows[i].Cells[1].Value, string.Empty, false)))
                    {
                        _myCol.HyDrawPropertyName = Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[1].Value);
                    }
                    else
                    {
                        MessageBox.Show(resManager.GetString("EquivalentPropertyNotAssignedFor") + " " + DataGridViewMapProp.Rows[i].Cells[0].Value + ".", MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }

                    // Stored before the duplicate check. Any early return discards the whole
                    // array, so no partial mapping is kept.
                    oCol[i] = _myCol;

                    // validate Value for Duplicate Text Box Found
                    if (IsPropertyAlreadyUsed(i))
                    {
                        MessageBox.Show(DataGridViewMapProp.Rows[i].Cells[1].Value + " " + resManager.GetString("IsUsedForMultipleColumns"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        return false;
                    }

                    // PropertyName ends up holding the last visible row's property.
                    // ValidateForRequiredProperties overwrites it before it is shown.
                    PropertyName = Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[1].Value);

                    // Matching uses the internal name kept in the property cell's Tag, trimmed and
                    // lowercased, not the display text. A name matching no case sets no flag.
                    switch (Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[1].Tag).Trim().ToLowerInvariant())
                    {
                        case "modelcode":
                            {
                                IsModelCode = true;
                                break;
                            }

                        // basemodel is the internal name that counts as the model family.
                        case "basemodel":
                            {
                                IsModelFamily = true;
                                break;
                            }

                        case "description":
                            {
                                IsDescription = true;
                                break;
                            }

                        case "manufacturer":
                            {
                                IsManufacturer = true;
                                break;
                            }

                        case "partnumber":
                            {
                                IsPartnumber = true;
                                break;
                            }
                    }
                }
            }

            // Adding new models needs model code, family, description and manufacturer, plus part
            // number when models are matched by part number. Updating existing models needs only
            // the matching key: model code or part number, chosen by
            // FindExistingModelsUsingModelCode.
            if (chkAddNewModels.Checked)
            {
                // first check Wehter data contains all Module properties like ModelCode,Family,Description,Manufacturer and Part Number

                if (!ValidateForRequiredProperties(IsModelCode, IsModelFamily, IsDescription, IsManufacturer, IsPartnumber, ref PropertyName))
                {
                    MessageBox.Show(PropertyName + " " + resManager.GetString("MustBeThereInTheDataToImportNewModels"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }
            }
            else if (FindExistingModelsUsingModelCode)
            {
                if (!IsModelCode)
                {
                    MessageBox.Show(resManager.GetString("ModelCodeMustBeThereInTheDataToUpdateExistingModels"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }
            }
            else if (!IsPartnumber)
            {
                MessageBox.Show(resManager.GetString("PartNumberMustBeThereInTheDataToUpdateExistingModels"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // A fresh PropertySettings replaces the loaded one. Only the component type and the
            // column array are set here before WriteProperties runs.
            propertySetings = new PropertySettings();
            propertySetings.ComponentType = TxtCompType.Text.Trim();
            propertySetings.propertyFormats.Columns = oCol;
            WriteProperties();
            return true;
        }

        /// <summary>
        /// Returns true when any earlier row, hidden or visible, holds the same property value as
        /// row Index. Later rows are checked on their own turn, so each clash is reported once.
        /// Example: properties A, B, A in rows 0 to 2 give false, false, true.
        /// </summary>
        private bool IsPropertyAlreadyUsed(int Index)
        {
            // Row 0 has no earlier rows to clash with.
            if (Index == 0)
                return false;
            int i;

            string tmpPropertyName = Conversions.ToString(DataGridViewMapProp.Rows[Index].Cells[1].Value);

            // Check for duplicate Text Box Value
            var loopTo = Index - 1;
            for (i = 0; i <= loopTo; i++)
            {
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(DataGridViewMapProp.Rows[i].Cells[1].Value, tmpPropertyName, false)))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// MissingDataNames builds a comma-separated list, while res holds the message text. Each
        /// further missing field sets res to the list so far plus that field's "and" resource
        /// string. Example: with code, family and description missing, res becomes the code name, a
        /// comma and the CModelFamily text, followed by the AndDescription text.
        /// </summary>
        private bool ValidateForRequiredProperties(bool IsModelCode, bool IsModelFamily, bool IsDescription, bool IsManufacturer, bool IsPartnumber, ref string MissingDataNames)
        {
            MissingDataNames = string.Empty;
            string res = string.Empty;

            if (!IsModelCode)
            {
                MissingDataNames = resManager.GetString("ModelCode");
                res = MissingDataNames;
            }

            if (!IsModelFamily)
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("ModelFamily");
                    res = MissingDataNames;
                }
                else
                {
                    res = MissingDataNames + " " + resManager.GetString("AndModelFamily");
                    MissingDataNames = MissingDataNames + ", " + resManager.GetString("CModelFamily");
                }
            }

            if (!IsDescription)
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("Description");
                    res = MissingDataNames;
                }
                else
                {
                    res = MissingDataNames + " " + resManager.GetString("AndDescription");
                    MissingDataNames = MissingDataNames + ", " + resManager.GetString("CDescription");
                }
            }

            if (!IsManufacturer)
            {
                if (string.IsNullOrEmpty(MissingDataNames))
                {
                    MissingDataNames = resManager.GetString("Manufacturer");
                    res = MissingDataNames;
                }
                else
                {
                    res = MissingDataNames + " " + resManager.GetString("AndManufacturer");
                    MissingDataNames = MissingDataNames + ", " + resManager.GetString("CManufacturer");
                }
            }

            // Part number is required only when existing models are matched by part number rather
            // than by model code.
            if (FindExistingModelsUsingModelCode == false)
            {
                if (!IsPartnumber)
                {
                    if (string.IsNullOrEmpty(MissingDataNames))
                    {
                        MissingDataNames = resManager.GetString("PartNumber");
                        res = MissingDataNames;
                    }
                    else
                    {
                        res = MissingDataNames + " " + resManager.GetString("AndPartNumber");
                        MissingDataNames = MissingDataNames + ", " + resManager.GetString("CPartNumber");
                    }
                }
            }

            // The caller receives the "and" form. An empty result means nothing is missing and
            // gives true.
            MissingDataNames = res;
            if (string.IsNullOrEmpty(MissingDataNames))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Loads both stored mapping sets, then rebuilds the grid from scratch with one row per
        /// checked column, in checked order. Grid row i therefore corresponds to CheckedItems[i],
        /// and the row Tag keeps that column's position in the full list.
        /// </summary>
        private void ReadProperties()
        {
            // Read Mapped Properties
            propertySetings = ReadFromXMLFile();
            // Read Connections Property Map XML
            ConnPropertySetings = ReadConnFromXMLFile();

            DataGridViewMapProp.Rows.Clear();

            int i;
            var loopTo = ChkListBoxSelectColumn.CheckedIndices.Count - 1;
            for (i = 0; i <= loopTo; i++)
            {
                DataGridViewMapProp.Rows.Add();
                DataGridViewMapProp.Rows[i].Cells[0].Value = ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim();
                // The list is appended to without being cleared here. The IndexOf lookup below
                // returns the first match.
                ColumnsSelectedToImport.Add(ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim());
                DataGridViewMapProp.Rows[i].Cells[1].Value = GetEquivalentHyDrawProp(ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim());
                DataGridViewMapProp.Rows[i].Tag = ChkListBoxSelectColumn.CheckedIndices[i];
                DataGridViewMapProp.Rows[i].Cells[1].Tag = GetEquivalentHyDrawPropIntertnalName(ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim());
                // stored hydraw property name
                // if already exists update it
                if (MapProp.ContainsKey(ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim().ToLowerInvariant().Replace(" ", "")))
                {
                    // Keys and values are trimmed, lowercased and stripped of spaces, so "Part
                    // Number" and "partnumber" give the same key. A key that already exists is
                    // overwritten instead of being added twice.
                    MapProp[ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim().ToLowerInvariant().Replace(" ", "")] = Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[1].Value).Trim().ToLowerInvariant().Replace(" ", "");
                }
                else
                {
                    // key is existing columname "(CHECKED ITEMS)"
                    MapProp.Add(ChkListBoxSelectColumn.CheckedItems[i].ToString().Trim().ToLowerInvariant().Replace(" ", ""), Conversions.ToString(DataGridViewMapProp.Rows[i].Cells[1].Value).Trim().ToLowerInvariant().Replace(" ", ""));
                }
            }

            int TagNo;
            // The stored component type is looked up among the selected column names. A found
            // index restores it; -1 for a missing name clears the text box.
            TagNo = ColumnsSelectedToImport.IndexOf(propertySetings.ComponentType);
            // if type found assign it to 
            if (TagNo >= 0)
            {
                // The Tag holds the list index that ShowHideGridViewRow later uses as a grid row
                // number.
                TxtCompType.Tag = TagNo;
                TxtCompType.Text = propertySetings.ComponentType;

                if (MapProp.ContainsKey("componenttypes"))
                {
                    MapProp["componenttypes"] = propertySetings.ComponentType.ToString().Trim().ToLowerInvariant().Replace(" ", "");
                }
                else
                {
                    MapProp.Add("componenttypes", propertySetings.ComponentType.ToString().Trim().ToLowerInvariant().Replace(" ", ""));
                }
            }
            else
            {
                TxtCompType.Text = string.Empty;
            }
        }

        /// <summary>
        /// A stored mapping for this column comes first. Otherwise a property whose display name
        /// equals the column name is used, and an empty string means no match. IsConnection selects
        /// the connection settings and data instead of the model ones.
        /// </summary>
        private string GetEquivalentHyDrawPropIntertnalName(string ColumnName)
        {
            int i;
            if (IsConnection)
            {
                var loopTo = ConnPropertySetings.propertyFormats.Count - 1;
                for (i = 0; i <= loopTo; i++)
                {
                    var connColumn = ConnPropertySetings.propertyFormats.Columns[i];
                    // Null entries in the stored column array are skipped.
                    if (connColumn is object)
                    {
                        // Column names are compared exactly, including case and spaces, unlike the
                        // normalised MapProp keys.
                        if ((connColumn.ColumnName ?? "") == (ColumnName ?? "") && !string.IsNullOrEmpty(connColumn.HyDrawPropertyName))
                        {
                            return mvarConnectionData.GetPropertyInternalName(connColumn.HyDrawPropertyName);
                        }
                    }
                }

                if (mvarConnectionData.isPropertyExists(ColumnName))
                {
                    return mvarConnectionData.GetPropertyInternalName(ColumnName);
                }
            }
            else
            {
                var loopTo = propertySetings.propertyFormats.Count - 1;
                for (i = 0; i <= loopTo; i++)
                {
                    var modelColumn = propertySetings.propertyFormats.Columns[i];
                    if (modelColumn is object)
                    {
                        if ((modelColumn.ColumnName ?? "") == (ColumnName ?? "") && !string.IsNullOrEmpty(modelColumn.HyDrawPropertyName))
                        {
                            return mvarComponentData.GetPropertyInternalName(modelColumn.HyDrawPropertyName);
                        }
                    }
                }

                if (mvarComponentData.IsModelPropertyDisplayNameExists(ColumnName))
                {
                    return mvarComponentData.GetPropertyInternalName(ColumnName);
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// Uses the same lookup order as GetEquivalentHyDrawPropIntertnalName but returns the
        /// display name. That is the stored property name trimmed, else the column name itself when
        /// such a property exists, else an empty string, which SaveProperties treats as unassigned.
        /// </summary>
        private string GetEquivalentHyDrawProp(string ColumnName)
        {
            int i;
            if (IsConnection)
            {
                var loopTo = ConnPropertySetings.propertyFormats.Count - 1;
                for (i = 0; i <= loopTo; i++)
                {
                    var connColumn = ConnPropertySetings.propertyFormats.Columns[i];
                    if (connColumn is object && (connColumn.ColumnName ?? "") == (ColumnName ?? "") && !string.IsNullOrEmpty(connColumn.HyDrawPropertyName))
                    {
                        return connColumn.HyDrawPropertyName.Trim();
                    }
                }

                if (mvarConnectionData.isPropertyExists(ColumnName))
                {
                    return ColumnName;
                }
            }
            else
            {
                var loopTo = propertySetings.propertyFormats.Count - 1;
                for (i = 0; i <= loopTo; i++)
                {
                    var modelColumn = propertySetings.propertyFormats.Columns[i];
                    if (modelColumn is object && (modelColumn.ColumnName ?? "") == (ColumnName ?? "") && !string.IsNullOrEmpty(modelColumn.HyDrawPropertyName))
                    {
                        return modelColumn.HyDrawPropertyName.Trim();
                    }
                }

                if (mvarComponentData.IsModelPropertyDisplayNameExists(ColumnName))
                {
                    return ColumnName;
                }
            }

            return string.Empty;
        }
    }
}
