/*
 * Edits the master value list of one model property through ComponentData, with the sorted list on
 * the left and a single-name editor on the right. Selecting an item copies its text into the
 * editor and records the original in Tag, and Save inserts or renames through ComponentData. Four
 * flags coordinate the unsaved-change prompt: oIsPopulating, oSelIndex, oSave and oLeaveSelected.
 * When a selection change, New or closing interrupts an edit, IsAnyChange offers to save, and a
 * rejected save sets oLeaveSelected so the caller keeps or restores the previous item.
 * SetResourceManager must run before any instance loads.
 */
namespace FenroVel;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Windows.Forms;
using VestLocalization;

public partial class ManagePropertyList : Form
{
    /// <summary>
    /// Static, so one resource manager serves every instance; Load reads it, so it must be set
    /// first.
    /// </summary>
    public static void SetResourceManager(VestLocalization.ResManager oResourceManager)
    {
        resManager = oResourceManager;
    }
    /// <summary>
    /// Releases the ComponentData created in Load; it is recreated if the form loads again.
    /// </summary>
    void ManagePropertyList_FormClosed(object sender, FormClosedEventArgs e)
    {
        mvarComdata.Dispose();
        mvarComdata = null;
    }

    void ManageCavities_Load(object sender, EventArgs e)
    {
        // The caption is passed by ref so the resource manager can replace it with the translated
        // one.
        string strCaption = Text;
        resManager.UpdateFromResourceFile(Controls, ref strCaption);
        Text = strCaption;

        mvarComdata = new ComponentData(string.Empty, null, 0);

        // Turns the internal name from the constructor into the display name used in every label
        // below.
        mvarPropertyName = mvarComdata.GetPropertyDisplayname(mvarPropertyInternalName);

        // Lowercasing with a fixed en-US culture keeps the result independent of the user's
        // current culture.
        lblavilable.Text = resManager.GetString("AvailableLbl") + " " + mvarPropertyName.ToLower(new System.Globalization.CultureInfo("en-US"));
        lblselected.Text = resManager.GetString("Selected") + " " + mvarPropertyName.ToLower(new System.Globalization.CultureInfo("en-US")) + " " + resManager.GetString("Property");
        lblResultStatus.Text = resManager.GetString("ThereIsNo") + " " + mvarPropertyName + " " + resManager.GetString("ToDisplay");
        PopulatePropertyList();
        // The editor stays disabled until an item is selected.
        SplitContainer2.Panel2.Enabled = false;
    }

    /// <summary>
    /// Refills the list from the first column of each returned row; a null table leaves the list
    /// empty. Row order does not matter because the list sorts itself.
    /// </summary>
    private void PopulatePropertyList()
    {
        DataTable dtPropertyValues = mvarComdata.GetModelPropertyValues(mvarPropertyInternalName, null);

        lsbProperties.Items.Clear();
        if (dtPropertyValues != null)
        {
            for (int indRow = 0, loopTo = dtPropertyValues.Rows.Count - 1; indRow <= loopTo; indRow++)
                lsbProperties.Items.Add(dtPropertyValues.Rows[indRow][0]);
        }
        lsbProperties.SelectedItem = null;
    }

    /// <summary>
    /// The internal name is only stored here; Load uses it, so it must be valid before the form is
    /// shown.
    /// </summary>
    public ManagePropertyList(string PropertyInternalName)
    {
        InitializeComponent();
        mvarPropertyInternalName = PropertyInternalName;
    }

    private ComponentData mvarComdata;
    private bool mvarUpdatingList;
    private string mvarPropertyInternalName;
    private string mvarPropertyName;

    /// <summary>
    /// True while the editor is treated as unchanged; IsAnyChange prompts only when it is false.
    /// </summary>
    bool oIsPopulating;
    /// <summary>
    /// Index of the item last loaded into the editor, used to restore the selection and to remove
    /// the old entry on rename.
    /// </summary>
    int oSelIndex;
    /// <summary>
    /// Set before prompting so that SavePropertyList reselects the item at the captured index after
    /// a successful save.
    /// </summary>
    bool oSave;
    /// <summary>
    /// Set by SavePropertyList when validation fails, telling the interrupted action to back out.
    /// </summary>
    bool oLeaveSelected;
    private void lsbProperties_SelectedIndexChanged(object sender, EventArgs e)
    {
        oSave = true;
        // The prompt must run before the editor is overwritten, because the pending text is still
        // in the text box and is what gets saved.
        IsAnyChange();
        if (oLeaveSelected == true)
        {
            oLeaveSelected = false;
            oIsPopulating = true;
            return;
        }

        // Reselecting the item already shown in the editor skips the reload, so in-progress text
        // is not overwritten.
        if (SplitContainer2.Panel2.Enabled && oSelIndex == lsbProperties.SelectedIndex)
        {
            return;
        }

        oIsPopulating = true;
        // A cleared selection empties the editor and disables both it and Delete.
        if (lsbProperties.SelectedItem is null)
        {
            tbsDelete.Enabled = false;
            txtSelctdPropertyName.Text = string.Empty;
            txtSelctdPropertyName.Tag = string.Empty;
            SplitContainer2.Panel2.Enabled = false;
            return;
        }
        tbsDelete.Enabled = true;
        txtSelctdPropertyName.Text = lsbProperties.Text.Trim();
        // For example, selecting "Steel" sets Text and Tag to "Steel"; typing "Steel2" makes them
        // differ, which counts as an unsaved edit.
        txtSelctdPropertyName.Tag = txtSelctdPropertyName.Text;
        SplitContainer2.Panel2.Enabled = true;
        oSelIndex = lsbProperties.SelectedIndex;
    }

    void tbsDelete_Click(object sender, EventArgs e)
    {
        if (Interaction.MsgBox(resManager.GetString("AreYouSureYouWantToDelete") + " " + lsbProperties.Text.Trim() + "?", MsgBoxStyle.YesNo, Text) == MsgBoxResult.Yes)
        {
            // The list item is removed only if the store reports success, so the list never drops
            // a value that still exists.
            if (mvarComdata.DeletePropertyValueFromMaster(mvarPropertyInternalName, lsbProperties.Text.Trim()))
            {
                lsbProperties.Items.Remove(lsbProperties.Text);
            }
        }
    }

    void ClearSelection()
    {
        lsbProperties.SelectedItem = null;
        SplitContainer2.Panel2.Enabled = false;
    }

    void tbsSave_Click(object sender, EventArgs e)
    {
        if (string.IsNullOrEmpty(txtSelctdPropertyName.Text.Trim()))
        {
            Interaction.MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.ApplicationModal, Text);
            return;
        }

        // An empty Tag selects the insert path; any other Tag is treated as the original name
        // being renamed.
        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(txtSelctdPropertyName.Tag, string.Empty, TextCompare: false)))
        {
            if (mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text.Replace("'", "''")))
            {
                Interaction.MsgBox(txtSelctdPropertyName.Text + " " + resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.ApplicationModal, Text);
                return;
            }

            mvarComdata.InsertMasterPropertyValue(mvarPropertyInternalName, txtSelctdPropertyName.Text.Replace("'", "''"));
            oIsPopulating = true;
            lsbProperties.Items.Add(txtSelctdPropertyName.Text);
        }
        else
        {

            // The duplicate check runs only when the name differs from the original after
            // lowercasing and trimming. For example, renaming "Steel" to "steel " skips the check,
            // so a case-only rename is accepted.
            if ((txtSelctdPropertyName.Tag.ToString().ToLower().Trim() ?? "") != (txtSelctdPropertyName.Text.ToLower().Trim() ?? ""))
            {
                if (mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text.Replace("'", "''")))
                {
                    Interaction.MsgBox(txtSelctdPropertyName.Text + " " + resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.ApplicationModal, Text);
                    return;
                }
            }

            // The store is given the original name from Tag and the new text.
            mvarComdata.UpdateMasterPropertyValue(mvarPropertyInternalName, Conversions.ToString(txtSelctdPropertyName.Tag), txtSelctdPropertyName.Text);
            oIsPopulating = true;
            string strNewName = txtSelctdPropertyName.Text;
            // The selected item is removed by its text and the new name is added, so the sorted
            // list places it correctly.
            lsbProperties.Items.Remove(lsbProperties.Text);
            lsbProperties.Items.Add(strNewName);
            ClearSelection();
        }
        oLeaveSelected = false;
        lblResultStatus.Visible = false;
    }

    /// <summary>
    /// Runs the same validation as Save, but is reached from the save prompt. Each rejection sets
    /// oLeaveSelected so that the selection change, New or closing that triggered it backs out.
    /// </summary>
    void SavePropertyList()
    {
        // Captured before the list changes so that the same position can be reselected afterwards.
        int iCurrentIndex = lsbProperties.SelectedIndex;
        if (string.IsNullOrEmpty(txtSelctdPropertyName.Text.Trim()))
        {
            Interaction.MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.ApplicationModal, Text);
            oLeaveSelected = true;
            return;
        }

        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(txtSelctdPropertyName.Tag, string.Empty, TextCompare: false)))
        {
            if (mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text))
            {
                Interaction.MsgBox(txtSelctdPropertyName.Text + " " + resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.ApplicationModal, Text);
                oLeaveSelected = true;
                return;
            }

            mvarComdata.InsertMasterPropertyValue(mvarPropertyInternalName, txtSelctdPropertyName.Text);
            oIsPopulating = true;
            lsbProperties.Items.Add(txtSelctdPropertyName.Text);
            ClearSelection();
            if (oSave == true)
                lsbProperties.SetSelected(iCurrentIndex, true);
        }
        else
        {
            if ((txtSelctdPropertyName.Tag.ToString().ToLower().Trim() ?? "") != (txtSelctdPropertyName.Text.ToLower().Trim() ?? ""))
            {
                if (mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text))
                {
                    Interaction.MsgBox(txtSelctdPropertyName.Text + " " + resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.ApplicationModal, Text);
                    oLeaveSelected = true;
                    return;
                }
            }

            mvarComdata.UpdateMasterPropertyValue(mvarPropertyInternalName, Conversions.ToString(txtSelctdPropertyName.Tag), txtSelctdPropertyName.Text);
            string strNewName = txtSelctdPropertyName.Text;
            oIsPopulating = true;
            // Removes by oSelIndex, the item loaded into the editor, because the list selection
            // may already point at the newly chosen item.
            object pSelItem = lsbProperties.SelectedItem;
            lsbProperties.Items.RemoveAt(oSelIndex);
            lsbProperties.Items.Add(strNewName);
            ClearSelection();
            if (oSave == true && pSelItem != null)
                lsbProperties.SelectedIndex = lsbProperties.Items.IndexOf(pSelItem);
            oSave = false;
        }

        oLeaveSelected = false;
        lblResultStatus.Visible = false;
    }

    /// <summary>
    /// A pending edit is offered for saving first. If that save is rejected, the previous item is
    /// reselected with oIsPopulating set, so no second prompt appears, and no new entry is added.
    /// </summary>
    void tbsAddNew_Click(object sender, EventArgs e)
    {
        oSave = true;
        IsAnyChange();
        if (oLeaveSelected == true)
        {
            oLeaveSelected = false;
            oIsPopulating = true;
            lsbProperties.SetSelected(oSelIndex, true);
            return;
        }

        // The placeholder exists only in the list. Selecting it at its sorted index loads it into
        // the editor through SelectedIndexChanged.
        int iNewItemIndex = lsbProperties.Items.Add(resManager.GetString("New") + " " + mvarPropertyName);
        lsbProperties.SelectedIndex = iNewItemIndex;
    }

    /// <summary>
    /// Prompts only when the editor is marked as edited and Text differs from Tag in a
    /// case-sensitive comparison. Answering No marks the editor as unchanged, so the edit is
    /// dropped without further prompts.
    /// </summary>
    void IsAnyChange()
    {
        if (!oIsPopulating)
        {
            if (Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(txtSelctdPropertyName.Tag, txtSelctdPropertyName.Text, TextCompare: false)))
            {
                MsgBoxResult iUserResponse = Interaction.MsgBox(resManager.GetString("DoYouWantToSaveTheChanges"), MsgBoxStyle.YesNo, Text);
                if (iUserResponse == MsgBoxResult.Yes)
                    SavePropertyList();
                else
                    oIsPopulating = true;
            }
        }
    }

    void txtSelctdPropertyName_TextChanged(object sender, EventArgs e)
    {
        // The editor is marked as edited only when the text actually differs from the loaded name.
        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(txtSelctdPropertyName.Tag, txtSelctdPropertyName.Text, TextCompare: false)))
        {
            oIsPopulating = false;
        }
    }
    /// <summary>
    /// Shared by all instances and assigned through SetResourceManager.
    /// </summary>
    private static ResManager resManager;

    void ManagePropertyList_FormClosing(object sender, FormClosingEventArgs e)
    {
        IsAnyChange();
        // A rejected save restores the previous selection and cancels closing, so the user can
        // correct the name.
        if (oLeaveSelected == true)
        {
            oLeaveSelected = false;
            oIsPopulating = true;
            lsbProperties.SetSelected(oSelIndex, true);
            e.Cancel = true;
        }
    }
}
