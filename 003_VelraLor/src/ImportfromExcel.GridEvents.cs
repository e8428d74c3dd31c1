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
                        for (int c = 0, loopTo = dgvModelList.Rows.Count - 1; c <= loopTo; c++)
                        {
                            dynamic tag = ((dynamic)dgvModelList.Rows[c].Cells[0].Value).Tag;
                            if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(tag, "green", false)))
                            {
                                dgvModelList.Rows[c].Visible = true;
                                
                            }
                        }
                    }
                }
                else if (ChkRemoveImportedItems.Checked == true)
                {
                    checked
                    {
                        CurrencyManager currencyManager = (CurrencyManager)BindingContext[dgvModelList.DataSource];
                        currencyManager.SuspendBinding();
                        try
                        {
                        for (int d = 0, loopTo1 = dgvModelList.Rows.Count - 1; d <= loopTo1; d++)
                        {
                            dynamic tag = ((dynamic)dgvModelList.Rows[d].Cells[0].Value).Tag;
                            if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(tag, "green", false)))
                            {
                                dgvModelList.Rows[d].Visible = false;
                                
                            }
                        }
                        }
                        finally
                        {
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
