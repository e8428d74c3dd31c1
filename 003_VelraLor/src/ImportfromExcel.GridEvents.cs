/*
 * Handles form disposal and two UI events on the Excel import form. A column-header click
 * re-applies the remove-imported option by showing or hiding rows whose first-cell image is tagged
 * green. Changing the connector combo box relabels the add and update options and stores the
 * selected item's text in SelectedConnectorType, which the connection log later compares with the
 * localized Hose text.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace VelraLor;

public partial class ImportfromExcel : Form
{
    [DebuggerNonUserCode]
    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
                base.Dispose(disposing);
    }

    /// <summary>
    /// Unchecked shows green-tagged rows again; checked hides them. Rows not tagged green are left
    /// as they are.
    /// </summary>
    private void dgvModelList_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
    {
        try
        {
            if (dgvModelList.Rows.Count > 0)
            {
                if (ChkRemoveImportedItems.Checked==false)
                {
                    checked
                    {
                        for (int rowIndex = 0, loopTo = dgvModelList.Rows.Count - 1; rowIndex <= loopTo; rowIndex++)
                        {
                            // A first cell without a readable Tag throws here, and the empty catch
                            // then ends the pass, so later rows keep their visibility.
                            dynamic tag = ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag;
                            if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(tag, "green", false)))
                            {
                                dgvModelList.Rows[rowIndex].Visible = true;
                                
                            }
                        }
                    }
                }
                else if (ChkRemoveImportedItems.Checked == true)
                {
                    checked
                    {
                        // Binding is suspended while rows are hidden, because the grid will not
                        // hide the row at the currency manager's current position.
                        CurrencyManager currencyManager = (CurrencyManager)BindingContext[dgvModelList.DataSource];
                        currencyManager.SuspendBinding();
                        try
                        {
                        for (int rowIndex = 0, loopTo1 = dgvModelList.Rows.Count - 1; rowIndex <= loopTo1; rowIndex++)
                        {
                            dynamic tag = ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag;
                            if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(tag, "green", false)))
                            {
                                dgvModelList.Rows[rowIndex].Visible = false;
                                
                            }
                        }
                        }
                        finally
                        {
                        // The finally block resumes binding even if a row throws partway through
                        // the loop.
                        currencyManager.ResumeBinding();
                        }
                        currencyManager = null;
                    }

                }
            }
        }
        catch (Exception)
        {
        }
    }

    private void comboBoxConnectors_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Index 0 gives pipe captions, 1 gives tube captions, and any other index gives hose
        // captions.
        if (comboBoxConnectors.SelectedIndex == 0)
        {
            cbAddNewCon.Text = resManager.GetString("AddNewPipe");
            chkUpdateExistingCon.Text = resManager.GetString("UpdateExistingPipe");
        }
        else if (comboBoxConnectors.SelectedIndex == 1)
        {
            cbAddNewCon.Text = resManager.GetString("AddNewTube");
            chkUpdateExistingCon.Text = resManager.GetString("UpdateExistingTube");
        }
        else
        {
            cbAddNewCon.Text = resManager.GetString("AddNewHose");
            chkUpdateExistingCon.Text = resManager.GetString("UpdateExistingHose");
        }
        this.SelectedConnectorType = this.comboBoxConnectors.SelectedItem.ToString();
    }
}
