using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace VelraLor
{
    public partial class ImportfromExcel : Form
    {
        private bool ValidateInput(string pressure, string pressureUnit, string nominalSize, string material, int rowIndex, string connectorType)
        {
            try
            {
                bool IsHose = false;

                if (connectorType == resManager.GetString("Hose"))
                {
                    IsHose = true;
                }
                var emptyFields = new System.Collections.Generic.List<string>();

                if (string.IsNullOrEmpty(pressure))
                {
                    emptyFields.Add(resManager.GetString("Pressure"));
                }
                if (string.IsNullOrEmpty(nominalSize))
                {
                    emptyFields.Add(resManager.GetString("NominalSize"));
                }
                if (!IsHose && string.IsNullOrEmpty(material))
                {
                    emptyFields.Add(resManager.GetString("Material"));
                }

                if (emptyFields.Count > 0)
                {
                    string fieldsMessage = emptyFields.Count > 1
                        ? string.Join(", ", emptyFields.Take(emptyFields.Count - 1)) + " " + resManager.GetString("And") + " " + emptyFields.Last()
                        : emptyFields.Last();

                    string errorMessage;

                    if (!string.IsNullOrEmpty(pressure))
                    {
                        string pressureString = pressure + " " + pressureUnit;

                        if (!IsHose)
                        {
                            if (!string.IsNullOrEmpty(material))
                            {
                                errorMessage = $"{pressureString}, {material} [{fieldsMessage} {resManager.GetString("IsEmpty")}.]";
                            }
                            else if (!string.IsNullOrEmpty(nominalSize))
                            {
                                errorMessage = $"{pressureString}, {nominalSize} [{fieldsMessage} {resManager.GetString("IsEmpty")}.]";
                            }
                            else
                            {
                                errorMessage = $"{pressureString} [{fieldsMessage} {resManager.GetString("AreEmpty")}]";
                            }
                        }
                        else
                        {
                            errorMessage = $"{pressureString} [{fieldsMessage} {resManager.GetString("IsEmpty")}.]";
                        }
                    }
                    else
                    {
                        // Pressure is empty -> no comma
                        if (!IsHose)
                        {
                            if (!string.IsNullOrEmpty(nominalSize) && !string.IsNullOrEmpty(material))
                            {
                                errorMessage = $"{nominalSize} - {material} [{fieldsMessage} {resManager.GetString("IsEmpty")}.]";
                            }
                            else if (!string.IsNullOrEmpty(material))
                            {
                                errorMessage = $"{material} [{fieldsMessage} {resManager.GetString("AreEmpty")}]";
                            }
                            else
                            {
                                errorMessage = $"{nominalSize}[{fieldsMessage} {resManager.GetString("AreEmpty")}]";
                            }
                        }
                        else
                        {
                            errorMessage = !string.IsNullOrEmpty(nominalSize)
                                ? $"{nominalSize} [{fieldsMessage} {resManager.GetString("IsEmpty")}.]"
                                : $"[{fieldsMessage} {resManager.GetString("AreEmpty")}]";
                        }
                    }
                    NotImported.Add(errorMessage);

                    dgvModelList.Rows[rowIndex].Cells[0].Value = VelraLor.My.Resources.Resources.NetErr;
                    dgvModelList.Rows[rowIndex].Cells[0].Tag = 0;
                    ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag = "blank";
                    return false;
                }
            }
            catch
            {
                // Handle exceptions silently
            }
            return true;
        }


        private bool ProcessHose(string connectorType, string material, string nominalSize, string pressure, int rowIndex)
        {
            try
            {
                int NewHoseLineID = Conversions.ToInteger(mvarConnectionData.GetHoseLineIDMandatory(connectorType, nominalSize, pressure));
                bool hoseExists = Conversions.ToBoolean(mvarConnectionData.isHoseExistMandatory(connectorType, pressure, nominalSize));
                if (!hoseExists || NewHoseLineID == 0)
                {
                    if (cbAddNewCon.Checked)
                    {
                        var tempVar = mvarConnectionData.AddHoseMandatory(connectorType, pressure, nominalSize);
                        if ((bool)tempVar)
                        {
                            NewHoseLineID = Conversions.ToInteger(mvarConnectionData.GetHoseLineIDMandatory(connectorType, nominalSize, pressure));
                            ProcessAdditionalProperties(NewHoseLineID, false, rowIndex, connectorType);
                            NewConnectionsAdded.Add(FormatConnectionString(pressure, pressureUnit, nominalSize, material), null, null, null);
                            return true;
                        }
                    }
                }
                else
                {
                    if (chkUpdateExistingCon.Checked)
                    {
                        var tempVar = mvarConnectionData.UpdateHoseMandatory(NewHoseLineID, connectorType, pressure, nominalSize);
                        if ((bool)tempVar)
                        {
                            ProcessAdditionalProperties(NewHoseLineID, true, rowIndex, connectorType);
                            ConnectionsUpdated.Add(FormatConnectionString(pressure, pressureUnit, nominalSize, material), null, null, null);
                            return true;
                        }
                    }
                    else if ((!chkUpdateExistingCon.Checked & hoseExists))
                    {
                        NotImported.Add($"{FormatConnectionString(pressure, pressureUnit, nominalSize, material)} [ {connectorType} {resManager.GetString("AlreadyExisting")}]", null, null, null);
                    }
                }
            }
            catch (System.Exception ex)
            {
                NotImported.Add(FormatConnectionString(pressure, pressureUnit, nominalSize, material) + " [" + ex.Message + "]", null, null, null);
            }
            return false;
        }

        private string FormatConnectionString(string pressure, string pressureUnit, string nominalSize, string material)
        {
            if (!string.IsNullOrEmpty(material))
            {
                return $"{pressure} {pressureUnit} - {nominalSize} - {material}";
            }
            else
            {
                return $"{pressure} {pressureUnit} - {nominalSize}";
            }
        }

        private bool ProcessPipeOrTube(string connectorType, string material, string nominalSize, string pressure, int rowIndex)
        {
            try
            {
                int NewPipeOrTubeLineID = Conversions.ToInteger(mvarConnectionData.GetPipeOrTubeLineIDMandatory(connectorType, material, nominalSize, pressure));
                bool pipeOrTubeExists = Conversions.ToBoolean(mvarConnectionData.isPipeOrTubeExistMandatory(connectorType, material, pressure, nominalSize));

                if (!pipeOrTubeExists || NewPipeOrTubeLineID == 0)
                {
                    if (cbAddNewCon.Checked)
                    {
                        var tempVar = mvarConnectionData.AddPipeOrTubeMandatory(connectorType, material, pressure, nominalSize);
                        if ((bool)tempVar)
                        {
                            NewPipeOrTubeLineID = Conversions.ToInteger(mvarConnectionData.GetPipeOrTubeLineIDMandatory(connectorType, material, nominalSize, pressure));
                            ProcessAdditionalProperties(NewPipeOrTubeLineID, false, rowIndex, connectorType);
                            NewConnectionsAdded.Add($"{pressure} {pressureUnit} - {nominalSize} - {material}", null, null, null);
                            return true;
                        }
                    }
                }
                else if (chkUpdateExistingCon.Checked)
                {
                    var tempVar = mvarConnectionData.UpdatePipeOrTubeMandatory(NewPipeOrTubeLineID, connectorType, material, pressure, nominalSize);
                    if ((bool)tempVar)
                    {
                        ProcessAdditionalProperties(NewPipeOrTubeLineID, true, rowIndex, connectorType);
                        ConnectionsUpdated.Add($"{pressure} {pressureUnit}  - {nominalSize} - {material}", null, null, null);
                        return true;
                    }

                }
                else
                {
                    if (!chkUpdateExistingCon.Checked & pipeOrTubeExists)
                    {
                        NotImported.Add($"{pressure} {pressureUnit} - {nominalSize} - {material} [ {connectorType} {resManager.GetString("AlreadyExisting")}]", null, null, null);

                    }
                }
            }
            catch (System.Exception ex)
            {
                NotImported.Add($"{pressure} {pressureUnit} - {nominalSize} - {material} [{ex.Message}]", null, null, null);
            }
            return false;
        }

        private void ProcessAdditionalProperties(int lineID, bool isUpdate = false, int rowIndex = -1, string connectorType = "")
        {
            try
            {
                if (rowIndex < 0 || rowIndex >= dgvModelList.Rows.Count)
                {
                    return;
                }

                DataGridViewRow DgvRow = dgvModelList.Rows[rowIndex];

                foreach (DataGridViewColumn column in dgvModelList.Columns)
                {
                    string headerTxt = column.HeaderText;
                    string internalPropertyName = mvarConnectionData.GetPropertyInternalName(headerTxt);

                    if (connectorType == resManager.GetString("Hose"))
                    {
                        if (string.IsNullOrWhiteSpace(internalPropertyName) || internalPropertyName == "RatedPressure")
                        {
                            continue;
                        }
                        else if (internalPropertyName == "NominalSize")
                        {
                            continue;
                        }
                    }
                    else
                    {
                        if (string.IsNullOrWhiteSpace(internalPropertyName) || internalPropertyName == "Material" || internalPropertyName == "NominalSize" || internalPropertyName == "RatedPressure")
                        {
                            continue;
                        }
                    }

                    string val = DgvRow.Cells[column.Index].Value?.ToString() ?? "NULL";

                    if (isUpdate)
                    {
                        mvarConnectionData.UpdatePipeOrTubeOtherProperties(lineID, val, internalPropertyName);
                    }
                    else
                    {
                        mvarConnectionData.AddPipeOrTubeOtherProperties(lineID, val, internalPropertyName);
                    }
                }
            }
            catch (System.Exception ex)
            {
                NotImported.Add(ex.Message, null, null, null);
            }
        }

        private void UpdateRowStatus(int rowIndex, bool success)
        {
            try
            {
                if (success)
                {
                    if (ChkRemoveImportedItems.Checked)
                    {
                        dgvModelList.Rows[rowIndex].Visible = false;
                    }
                    dgvModelList.Rows[rowIndex].Cells[0].Value = VelraLor.My.Resources.Resources.GreenTick;
                    dgvModelList.Rows[rowIndex].Cells[0].Tag = 1;
                    ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag = "green";
                }
                else
                {
                    dgvModelList.Rows[rowIndex].Cells[0].Value = VelraLor.My.Resources.Resources.NetErr;
                    dgvModelList.Rows[rowIndex].Cells[0].Tag = 0;
                    ((dynamic)dgvModelList.Rows[rowIndex].Cells[0].Value).Tag = "blank";
                }
            }
            catch (System.Exception ex)
            {
            }
        }


        private void FinalizeImport()
        {
            dgvModelList.Enabled = true;
            ProgressBarImport.Visible = false;
            BtnErrorLog.Enabled = true;
            BtnImportCancel.Enabled = true;
            BtnImportCancel.Text = resManager.GetString("Close");
            BtnImportBack.Enabled = true;
            BtnAssignCompType.Enabled = true;
            ChkRemoveImportedItems.Enabled = true;
        }

        private bool UpdateModelData(int RowNo, string valModelcodeORPartNumber, string ComponentType, bool updatebyModelCode, ref bool ProcessCancelled)
        {
            int ID, CompTypeID;

            HyDrawSystem.Properties Props = new HyDrawSystem.Properties();
            try
            {
                if (updatebyModelCode)
                {
                    ID = mvarComponentData.getModelCodeIDbyModelCode(valModelcodeORPartNumber);
                }
                else
                {
                    ID = mvarComponentData.getModelCodeIDbyPartNumber(valModelcodeORPartNumber);
                }
                CompTypeID = mvarComponentData.GetCompTypeIDFromCompType(ComponentType, Conversions.ToInteger(StrApplicationID));

                mvarComponentData.UpdateComponentCompType(ID, CompTypeID);

                HyDrawSystem.Properties LinkedProps = new HyDrawSystem.Properties();

                var loopTo = dgvModelList.Columns.Count - 1;
                for (int i = 0; i <= loopTo; i++)
                {
                    if (((dgvModelList.Columns[i].HeaderText.ToLowerInvariant() ?? "") != (resManager.GetString("ComponentType").ToLowerInvariant() ?? "") & (dgvModelList.Columns[i].HeaderText.ToLowerInvariant() ?? "") != (resManager.GetString("Status").ToLowerInvariant() ?? "")))
                    {
                        var Prop = new HyDrawSystem.PropertySpec() { };
                        try
                        {
                            if (dgvModelList.Columns[i].Name != null | !string.IsNullOrEmpty(dgvModelList.Columns[i].Name))
                            {
                                Prop.InternalName = dgvModelList.Columns[i].Name;
                            }
                            else
                            {
                                Prop.InternalName = mvarComponentData.GetPropertyInternalName(dgvModelList.Columns[i].HeaderText);
                            }
                        }
                        catch (Exception ex)
                        {
                            Prop.InternalName = mvarComponentData.GetPropertyInternalName(dgvModelList.Columns[i].HeaderText);
                        }
                        Prop.Name = dgvModelList.Columns[i].HeaderText;
                        if (dgvModelList.Rows[RowNo].Cells[i].Value == System.DBNull.Value)
                        {
                            dgvModelList.Rows[RowNo].Cells[i].Value = "";
                        }
                        Prop.Value = System.Convert.ToString(dgvModelList.Rows[RowNo].Cells[i].Value);
                        int dataTypeID = mvarComponentData.GetPropertyDataTypeID(Prop.InternalName);
                        Prop.Datatype = (HyDrawSystem.PropertySpec.EnumDataType)dataTypeID;
                        int PropID = mvarComponentData.GetPropertyID(Prop.Name);
                        if (mvarComponentData.IsPropertyLinkedToComponentType(CompTypeID, PropID))
                        {
                            Props.AddProperty(Prop);
                        }
                        else if (!string.IsNullOrEmpty(Prop.Value.Trim()))
                        {
                            LinkedProps.AddProperty(Prop);
                        }
                    }
                }

                if ((LinkedProps.Count > 0) & !ComponentTypeWithPropertiesNotLinked.Contains(ComponentType))
                {
                    string Message = string.Empty;
                    if (LinkedProps.Count == 1)
                    {
                        Message = LinkedProps.Item(0).Name + " " + resManager.GetString("CannotBeUpdatedBecauseThePropertyIsNotLinkedToComponentType") + " " + ComponentType + ".";
                    }
                    else
                    {
                        string Temp = string.Empty;
                        var loopTo1 = LinkedProps.Count - 1;
                        for (int i = 0; i <= loopTo1; i++)
                        {
                            if (i == (LinkedProps.Count - 1))
                            {
                                Temp = Temp + " " + resManager.GetString("And") + " " + LinkedProps.Item(i).Name;
                            }
                            else if (i == 0)
                            {
                                Temp = LinkedProps.Item(i).Name;
                            }
                            else
                            {
                                Temp = Temp + ", " + LinkedProps.Item(i).Name;
                            }
                        }
                        Message = resManager.GetString("Properties") + " " + Temp + " " + resManager.GetString("CannotBeUpdatedBecauseThePropertiesAreNotLinkedToComponentType") + " " + ComponentType + ".";

                    }

                    Message = Message + Environment.NewLine + resManager.GetString("ClickOkToContinueOrCancelToSkipTheModel");
                    if (MessageBox.Show(Message, MsgCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) == DialogResult.Cancel)
                    {
                        ProcessCancelled = true;
                        return false;
                    }
                    ComponentTypeWithPropertiesNotLinked.Add(resManager.GetString("MessageShown"), ComponentType);
                }

                string errorMessage = "";

                if (mvarComponentData.UpdateComponentData(Props, ID, ref errorMessage, CurrentUnit))
                {
                    return true;
                }
                else
                {
                    return false;
                }

            }
            catch (Exception ex)
            {
                return false;
            }
        }

        private bool SaveNewModelData(int RowNo, string ComponentType, ref bool ProcessCancelled)
        {
            int CompTypeID;
            var Props = new HyDrawSystem.Properties();
            var LinkedProps = new HyDrawSystem.Properties();
            try
            {
                CompTypeID = mvarComponentData.GetCompTypeIDFromCompType(ComponentType, Conversions.ToInteger(StrApplicationID));
                var tempLoopTo = dgvModelList.Columns.Count - 1;
                for (int i = 0; i <= tempLoopTo; i++)
                {
                    if (((dgvModelList.Columns[i].HeaderText.ToLowerInvariant() ?? "") != (resManager.GetString("ComponentType").ToLowerInvariant() ?? "") & (dgvModelList.Columns[i].HeaderText.ToLowerInvariant() ?? "") != (resManager.GetString("Status").ToLowerInvariant() ?? "")))
                    {
                        var Prop = new HyDrawSystem.PropertySpec();
                        if (!string.IsNullOrEmpty(dgvModelList.Columns[i].HeaderText))
                        {
                            try
                            {
                                if ((dgvModelList.Columns[i].Name != null) | !string.IsNullOrEmpty(dgvModelList.Columns[i].Name))
                                {
                                    Prop.InternalName = dgvModelList.Columns[i].Name;
                                }
                                else
                                {
                                    Prop.InternalName = mvarComponentData.GetPropertyInternalName(dgvModelList.Columns[i].HeaderText);
                                }
                            }
                            catch (Exception ex)
                            {
                                Prop.InternalName = mvarComponentData.GetPropertyInternalName(dgvModelList.Columns[i].HeaderText);
                            }
                            Prop.Name = dgvModelList.Columns[i].HeaderText;
                            if (dgvModelList.Rows[RowNo].Cells[i].Value == System.DBNull.Value)
                            {
                                Prop.Value = "";
                            }
                            else
                            {
                                Prop.Value = System.Convert.ToString(dgvModelList.Rows[RowNo].Cells[i].Value);
                            }
                        }

                        int PropID = mvarComponentData.GetPropertyID(Prop.Name);

                        if (mvarComponentData.IsPropertyLinkedToComponentType(CompTypeID, PropID))
                        {
                            Props.AddProperty(Prop);
                        }
                        else if (!string.IsNullOrEmpty(Prop.Value.Trim()))
                        {
                            LinkedProps.AddProperty(Prop);
                        }
                    }
                }
                string MissingMandatoryPropNames = string.Empty;
                if (!ValidateForRequiredData(Props, ref MissingMandatoryPropNames))
                {
                    if (FindExistingModelsUsingModelCode)
                    {
                        if (MissingMandatoryPropNames.Contains(resManager.GetString("And")))
                        {
                            MessageBox.Show(Props.Item("ModelCode").Value + " " + resManager.GetString("CannotBeAddedBecause") + " " + MissingMandatoryPropNames + " " + resManager.GetString("AreMissing"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                        else
                        {
                            MessageBox.Show(Props.Item("ModelCode").Value + " " + resManager.GetString("CannotBeAddedBecause") + " " + MissingMandatoryPropNames + " " + resManager.GetString("IsMissing"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                    }
                    else
                    {
                        if (MissingMandatoryPropNames.Contains(resManager.GetString("And")))
                        {
                            MessageBox.Show(Props.Item("PartNumber").Value + " " + resManager.GetString("CannotBeAddedBecause") + " " + MissingMandatoryPropNames + " " + resManager.GetString("AreMissing"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                        else
                        {
                            MessageBox.Show(Props.Item("PartNumber").Value + " " + resManager.GetString("CannotBeAddedBecause") + " " + MissingMandatoryPropNames + " " + resManager.GetString("IsMissing"), MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                    }
                    ProcessCancelled = true;
                    return false;
                }
                if ((LinkedProps.Count > 0) & !ComponentTypeWithPropertiesNotLinked.Contains(ComponentType))
                {
                    string Message = string.Empty;
                    if (LinkedProps.Count == 1)
                    {
                        Message = LinkedProps.Item(0).Name + " " + resManager.GetString("CannotBeImportedBecauseThePropertyNotLinkedToComponentType") + " " + ComponentType + ".";
                    }
                    else
                    {
                        string Temp = string.Empty;
                        var tempLoopTo1 = LinkedProps.Count - 1;
                        for (int i = 0; i <= tempLoopTo1; i++)
                        {
                            if (i == (LinkedProps.Count - 1))
                            {
                                Temp = Temp + " " + resManager.GetString("And") + " " + LinkedProps.Item(i).Name;
                            }
                            else if (i == 0)
                            {
                                Temp = LinkedProps.Item(i).Name;
                            }
                            else
                            {
                                Temp = Temp + ", " + LinkedProps.Item(i).Name;
                            }
                        }
                        Message = resManager.GetString("Properties") + " " + Temp + " " + resManager.GetString("CannotBeImportedBecauseThePropertiesNotLinkedToComponentType") + " " + ComponentType + ".";

                    }
                    Message = Message + Environment.NewLine + resManager.GetString("ClickOkToContinueOrCancelToSkipTheModel");
                    if (MessageBox.Show(Message, MsgCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) == DialogResult.Cancel)
                    {
                        ProcessCancelled = true;
                        return false;
                    }
                    ComponentTypeWithPropertiesNotLinked.Add(resManager.GetString("MessageShown"), ComponentType);
                }

                if (mvarComponentData.InsertCompData(Props, CompTypeID, Conversions.ToInteger(StrApplicationID), CurrentUnit))
                {
                    return true;
                }
                else
                {
                    return false;
                }

            }
            catch (Exception ex)
            {
                return false;
            }
        }
        private void BtnErrorLog_Click(object sender, EventArgs e)
        {
            BackgroundWorker1.CancelAsync();
            Logviewd = true;
            PopulateLog();
            BtnErrorLog.BackColor = SystemColors.Control;
            BtnErrorLog.UseVisualStyleBackColor = true;
            BtnErrorLog.ForeColor = SystemColors.ControlText;
            if (IsConnection)
            {
                ErrorLogConn.Text = resManager.GetString("ImportConnectionDataLog");
                ErrorLogConn.ShowDialog();
            }
            else
            {
                ErrorLog.ShowDialog();
            }

            Logviewd = false;
        }

        private void DataGridViewAssignProp_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            BtnAssignPropr.Enabled = true;
        }


        private void DataGridViewDisplay_CellClick(object sender, DataGridViewCellEventArgs e)
        {
        }

        private void TxtCompType_TextChanged(object sender, EventArgs e)
        {
            if (ChkDataContainsCompType.Checked & !string.IsNullOrEmpty(TxtCompType.Text))
            {
                ShowHideGridViewRow(Conversions.ToInteger(TxtCompType.Tag));
            }
        }
    }
}
