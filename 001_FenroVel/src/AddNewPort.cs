/*
 * Shows a property grid for a new port definition and, on OK, checks it and stores it through an
 * ExternalPortData object. Load creates that data object and builds the grid's property set from
 * it, filling the selection lists for port type and mounting. FormClosed disposes the data object,
 * so it lives only while the dialog is open. The static resource manager must be set through
 * SetResourceManager before construction, because the constructor and every message use it.
 * Choosing a cavity opens a SelectCavity dialog through the property set's master-list event.
 */
using System;
using System.Data;
using System.Windows.Forms;
using HyDrawSystem.Utilities;
using VestLocalization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace FenroVel
{
    [DesignerGenerated]
    public class AddNewPort : Form
    {
        internal System.Windows.Forms.PropertyGrid PortPropGrid;
        internal System.Windows.Forms.SplitContainer SplitContainer1;
        internal System.Windows.Forms.Panel Panel1BasicProp;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.Button butOK;
        internal System.Windows.Forms.Button butCancel;

        private System.ComponentModel.IContainer components;

        private string mvarPortType;
        private HyDrawSystem.Properties _mvarPortProperties;
        /// <summary>
        /// The setter moves the master-list event handler from the old property set to the new one,
        /// so only the set currently in the grid reaches the handler.
        /// </summary>
        private HyDrawSystem.Properties mvarPortProperties
        {
            get
            {
                return _mvarPortProperties;
            }
            set
            {
                if (_mvarPortProperties != null)
                {
                    _mvarPortProperties.PropertyEditValueFromMasterListInvoked -= new HyDrawSystem.Properties.PropertyEditValueFromMasterListInvokedEventHandler(mvarPortProperties_PropertyEditValueFromMasterListInvoked);
                }
                _mvarPortProperties = value;
                if (_mvarPortProperties != null)
                {
                    _mvarPortProperties.PropertyEditValueFromMasterListInvoked += new HyDrawSystem.Properties.PropertyEditValueFromMasterListInvokedEventHandler(mvarPortProperties_PropertyEditValueFromMasterListInvoked);
                }
            }
        }

        /// <summary>
        /// Static and shared by all instances, and null until SetResourceManager is called.
        /// </summary>
        private static VestLocalization.ResManager resManager;

        public static void SetResourceManager(VestLocalization.ResManager oResourceManager)
        {
            resManager = oResourceManager;
        }

        private ExternalPortData mvarPortData;

        /// <summary>
        /// Read in GetNewPort and passed to InsertPortData, so stored ratings use the unit system
        /// the grid was built with.
        /// </summary>
        private EnumUnitType curntUnitType;

        /// <summary>
        /// Runs whether the dialog ends through OK or Cancel.
        /// </summary>
        private void AddNewPort_FormClosed(object sender, EventArgs e)
        {
            if (mvarPortData != null)
            {
                mvarPortData.Dispose();
                mvarPortData = null;
            }
        }

        /// <summary>
        /// The order matters: GetNewPort reads from mvarPortData, and assigning mvarPortProperties
        /// hooks the cavity event before the grid shows the set.
        /// </summary>
        private void AddNewPort_Load(object sender, EventArgs e)
        {
            mvarPortData = new ExternalPortData("", null);
            mvarPortProperties = this.GetNewPort();
            this.PortPropGrid.SelectedObject = mvarPortProperties;
        }

        /// <summary>
        /// Reads the current unit type from a short-lived HyDrawGenData. It then copies each spec
        /// from mvarPortData's property set into a new collection, adjusting five of them by
        /// internal name on the way.
        /// </summary>
        private HyDrawSystem.Properties GetNewPort()
        {
            HyDrawSystem.Properties PortProperties = new HyDrawSystem.Properties();
            HyDrawGenData genData = new HyDrawGenData("", null, 0);
            curntUnitType = genData.GetCurrentDataUnitType();
            string drDefPressUnit = genData.GetDefaultUnit("Pressure", curntUnitType);
            string drDefFLowUnit = genData.GetDefaultUnit("Flow", curntUnitType);
            genData.Dispose();
            genData = null;

            HyDrawSystem.Properties propColl = mvarPortData.GetPortProperties(curntUnitType);
            foreach (HyDrawSystem.PropertySpec oPropSpec in propColl)
            {
                if (oPropSpec.InternalName == "PortType")
                {
                    oPropSpec.ShowList = true;
                    // Port type choices are the first column of the table GetPortType returns. A
                    // null or empty table gives a null list.
                    oPropSpec.SelectionList = this.GetPortPropertySelectionList(mvarPortData.GetPortType());
                }
                else if (oPropSpec.InternalName == "Mounting")
                {
                    oPropSpec.ShowList = true;
                    // Mounting starts as Threaded, so the mounting check in butOK_Click passes
                    // unless the user clears it.
                    string[] MountingTypes = new string[] { "Threaded", "Flange", "Drill Hole" };
                    oPropSpec.Value = "Threaded";
                    oPropSpec.SelectionList = MountingTypes;
                }
                else if (oPropSpec.InternalName == "CavityName")
                {
                    // Marks cavity as picked from a master list, which raises the event handled by
                    // mvarPortProperties_PropertyEditValueFromMasterListInvoked.
                    oPropSpec.ValueFromMasterList = true;
                }
                else if (oPropSpec.InternalName == "WithOring")
                {
                    oPropSpec.ShowList = true;
                }
                else if (oPropSpec.InternalName == "WithThroughBoltHoles")
                {
                    oPropSpec.ShowList = true;
                }

                PortProperties.AddProperty(oPropSpec);
            }
            return PortProperties;
        }

        /// <summary>
        /// Copies column 0 of each row as text. For example, a table with rows A and B gives {"A",
        /// "B"}. A null or zero-row table returns null rather than an empty array.
        /// </summary>
        private string[] GetPortPropertySelectionList(DataTable PropValueTable)
        {
            if (PropValueTable != null)
            {
                if (PropValueTable.Rows.Count > 0)
                {
                    string[] strArrPropValue = new string[PropValueTable.Rows.Count];
                    for (int i = 0; i <= PropValueTable.Rows.Count - 1; i++)
                    {
                        strArrPropValue[i] = Conversions.ToString(PropValueTable.Rows[i][0]);
                    }
                    return strArrPropValue;
                }
                else
                {
                    return null;
                }
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Reads every value from the grid's current object. It then checks port type, size,
        /// description, cavity and mounting in that order, reports the first blank one and leaves
        /// the dialog open. Pressure, flow and nominal ID may be blank.
        /// </summary>
        private void butOK_Click(object sender, EventArgs e)
        {
            HyDrawSystem.Properties oPortProperties = (HyDrawSystem.Properties)this.PortPropGrid.SelectedObject;
            string strPortSize = oPortProperties.Item("PortSize").Value;
            string strDescription = oPortProperties.Item("Description").Value;
            string strPortType = oPortProperties.Item("PortType").Value;
            string strRatedPressure = oPortProperties.Item("RatedPressure").Value;
            string strPressureLineMaxFlow = oPortProperties.Item("PressureLineMaxFlow").Value;
            string strReturnLineMaxFlow = oPortProperties.Item("ReturnLineMaxFlow").Value;

            string strCavityName = oPortProperties.Item("CavityName").Value;
            string strMounting = oPortProperties.Item("Mounting").Value;
            bool blnWithOring = oPortProperties.Item("WithOring").ValueToBoolean();
            bool blnWithThroughBoltHoles = oPortProperties.Item("withThroughBoltHoles").ValueToBoolean();

            string strNominalID = oPortProperties.Item("NominalID").Value;
            if (strPortType.Trim() == string.Empty)
            {
                Interaction.MsgBox(resManager.GetString("EnterPortType"), MsgBoxStyle.ApplicationModal, this.Text);
                return;
            }
            if (strPortSize.Trim() == string.Empty)
            {
                Interaction.MsgBox(resManager.GetString("EnterPortSize"), MsgBoxStyle.ApplicationModal, this.Text);
                return;
            }
            if (strDescription.Trim() == string.Empty)
            {
                Interaction.MsgBox(resManager.GetString("EnterPortDescription"), MsgBoxStyle.ApplicationModal, this.Text);
                return;
            }

            if (strCavityName.Trim() == string.Empty)
            {
                Interaction.MsgBox(resManager.GetString("SpecifyACavity"), MsgBoxStyle.ApplicationModal, this.Text);
                return;
            }
            if (strMounting.Trim() == string.Empty)
            {
                Interaction.MsgBox(resManager.GetString("SpecifyAMountingType"), MsgBoxStyle.ApplicationModal, this.Text);
                return;
            }

            // A port is unique by size within a type. It is inserted only when isPortExists
            // returns false. Otherwise the message names both size and type, and the dialog stays
            // open.
            if (mvarPortData.isPortExists(strPortSize, strPortType) == false)
            {
                mvarPortData.InsertPortData(strPortSize, strDescription, strPortType, strRatedPressure, strPressureLineMaxFlow,
                    strReturnLineMaxFlow, strMounting, strNominalID, blnWithOring, blnWithThroughBoltHoles, curntUnitType, strCavityName);
            }
            else
            {
                Interaction.MsgBox(strPortSize + " " + resManager.GetString("AlreadyExistsInPortType") + " " + strPortType + ". "
                    + resManager.GetString("EnterADifferentPortSize"), MsgBoxStyle.ApplicationModal, this.Text);
                return;
            }

            // DialogResult is set to OK only after a successful insert, so a caller can treat OK
            // alone as a new port stored.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void butCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// InitializeComponent must run first so the controls exist when UpdateFromResourceFile
        /// localises them. The title goes through a local passed by ref because Text is a property.
        /// </summary>
        public AddNewPort(string PortType)
        {
            // This call is required by the designer.
            InitializeComponent();

            // Add any initialization after the InitializeComponent() call.
            mvarPortType = PortType;

            string controlText = this.Text;
            resManager.UpdateFromResourceFile(this.Controls, ref controlText);
            this.Text = controlText;
        }

        /// <summary>
        /// Acts only for CavityName. A cancelled SelectCavity leaves the value unchanged, and the
        /// helper gets this dialog's resource manager before it is created.
        /// </summary>
        private void mvarPortProperties_PropertyEditValueFromMasterListInvoked(object sender, HyDrawSystem.PropertyValueChangedEventArgs e)
        {
            if (e.PropertyChanged.InternalName == "CavityName")
            {
                SelectCavity.SetResourceManager(resManager);
                SelectCavity objSelectCavity = new SelectCavity();
                if (objSelectCavity.ShowDialog() == DialogResult.OK)
                {
                    e.PropertyChanged.Value = objSelectCavity.SelectedItem;
                }
                objSelectCavity.Dispose();
            }
        }

        /// <summary>
        /// Disposes the designer components only; mvarPortData is released separately in
        /// AddNewPort_FormClosed.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// butCancel carries DialogResult.Cancel and is the form's CancelButton, so Escape closes
        /// with Cancel. butOK is the AcceptButton, so Enter runs the same checks as clicking OK.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.PortPropGrid = new System.Windows.Forms.PropertyGrid();
            this.SplitContainer1 = new System.Windows.Forms.SplitContainer();
            this.Panel1BasicProp = new System.Windows.Forms.Panel();
            this.Label4 = new System.Windows.Forms.Label();
            this.butOK = new System.Windows.Forms.Button();
            this.butOK.Click += new System.EventHandler(this.butOK_Click);
            this.butCancel = new System.Windows.Forms.Button();
            this.butCancel.Click += new System.EventHandler(this.butCancel_Click);
            ((System.ComponentModel.ISupportInitialize)this.SplitContainer1).BeginInit();
            this.SplitContainer1.Panel1.SuspendLayout();
            this.SplitContainer1.Panel2.SuspendLayout();
            this.SplitContainer1.SuspendLayout();
            this.Panel1BasicProp.SuspendLayout();
            this.SuspendLayout();
            //
            // PortPropGrid
            //
            this.PortPropGrid.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.PortPropGrid.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.PortPropGrid.HelpVisible = false;
            this.PortPropGrid.LineColor = System.Drawing.SystemColors.Control;
            this.PortPropGrid.Location = new System.Drawing.Point(10, 0);
            this.PortPropGrid.Name = "PortPropGrid";
            this.PortPropGrid.PropertySort = System.Windows.Forms.PropertySort.NoSort;
            this.PortPropGrid.Size = new System.Drawing.Size(332, 179);
            this.PortPropGrid.TabIndex = 0;
            this.PortPropGrid.ToolbarVisible = false;
            //
            // SplitContainer1
            //
            this.SplitContainer1.BackColor = System.Drawing.SystemColors.InactiveBorder;
            this.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Top;
            this.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.SplitContainer1.IsSplitterFixed = true;
            this.SplitContainer1.Location = new System.Drawing.Point(0, 0);
            this.SplitContainer1.Margin = new System.Windows.Forms.Padding(0);
            this.SplitContainer1.Name = "SplitContainer1";
            this.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            //
            // SplitContainer1.Panel1
            //
            this.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.InactiveBorder;
            this.SplitContainer1.Panel1.Controls.Add(this.Panel1BasicProp);
            this.SplitContainer1.Panel1MinSize = 20;
            //
            // SplitContainer1.Panel2
            //
            this.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.SplitContainer1.Panel2.Controls.Add(this.PortPropGrid);
            this.SplitContainer1.Panel2.Padding = new System.Windows.Forms.Padding(3);
            this.SplitContainer1.Panel2MinSize = 0;
            this.SplitContainer1.Size = new System.Drawing.Size(352, 211);
            this.SplitContainer1.SplitterDistance = 25;
            this.SplitContainer1.SplitterWidth = 1;
            this.SplitContainer1.TabIndex = 134;
            this.SplitContainer1.Tag = "";
            //
            // Panel1BasicProp
            //
            this.Panel1BasicProp.Controls.Add(this.Label4);
            this.Panel1BasicProp.Location = new System.Drawing.Point(0, 0);
            this.Panel1BasicProp.Name = "Panel1BasicProp";
            this.Panel1BasicProp.Size = new System.Drawing.Size(352, 22);
            this.Panel1BasicProp.TabIndex = 0;
            //
            // Label4
            //
            this.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(7, 8);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(75, 13);
            this.Label4.TabIndex = 19;
            this.Label4.Text = "Port properties";
            //
            // butOK
            //
            this.butOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.butOK.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.butOK.Location = new System.Drawing.Point(188, 218);
            this.butOK.Name = "butOK";
            this.butOK.Size = new System.Drawing.Size(75, 25);
            this.butOK.TabIndex = 1;
            this.butOK.Text = "OK";
            this.butOK.UseVisualStyleBackColor = true;
            //
            // butCancel
            //
            this.butCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.butCancel.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.butCancel.Location = new System.Drawing.Point(268, 218);
            this.butCancel.Name = "butCancel";
            this.butCancel.Size = new System.Drawing.Size(75, 25);
            this.butCancel.TabIndex = 0;
            this.butCancel.Text = "Cancel";
            this.butCancel.UseVisualStyleBackColor = true;
            //
            // AddNewPort
            //
            this.AcceptButton = this.butOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.CancelButton = this.butCancel;
            this.ClientSize = new System.Drawing.Size(352, 252);
            this.Controls.Add(this.butOK);
            this.Controls.Add(this.butCancel);
            this.Controls.Add(this.SplitContainer1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "AddNewPort";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = " Add New Port";
            this.SplitContainer1.Panel1.ResumeLayout(false);
            this.SplitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)this.SplitContainer1).EndInit();
            this.SplitContainer1.ResumeLayout(false);
            this.Panel1BasicProp.ResumeLayout(false);
            this.Panel1BasicProp.PerformLayout();
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.AddNewPort_FormClosed);
            this.Load += new System.EventHandler(this.AddNewPort_Load);
            this.ResumeLayout(false);
        }
    }
}
