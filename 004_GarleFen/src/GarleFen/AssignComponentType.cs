/*
 * Shows a modal grid of missing component types and lets the user pick an equivalent type for each
 * one, then hands the picks back to the caller as type IDs. AssignComponentTypes stores the
 * missing types and shows the form, and the Load handler fills one row per type. Each Assign click
 * opens SelectComponentType for the selected row, and OK is enabled only once every row has an
 * equivalent. SetResourceManager must be called before the constructor, because the constructor
 * uses the shared resource manager to localise the captions.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using FenroVel;
using VestLocalization;
using System.Diagnostics;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GarleFen
{
	[DesignerGenerated()]
	public class AssignComponentType : System.Windows.Forms.Form
	{

		/// <summary>
		/// Passed on to SelectComponentType so that its choices match the caller's application.
		/// </summary>
		private int oApplicationType;
		/// <summary>
		/// One-based VB Collection of missing type names. It is set before the form is shown
		/// because Load reads it.
		/// </summary>
		private Collection mvarMissingCompTypes;
		private static ResManager resManager;

		private System.ComponentModel.IContainer components;
		internal System.Windows.Forms.DataGridView dgvComponentTypes;
		internal System.Windows.Forms.DataGridViewTextBoxColumn compType;
		internal System.Windows.Forms.DataGridViewTextBoxColumn EquCompType;
		internal System.Windows.Forms.Button BtnAssignCompType;
		internal System.Windows.Forms.Button butCancel;
		internal System.Windows.Forms.Button butOK;
		internal System.Windows.Forms.GroupBox GroupBox1;

		public static void SetResourceManager(ResManager oResourceManager)
		{
			resManager = oResourceManager;
		}

		private void AssignComponentType_Load(object sender, System.EventArgs e)
		{

			int rownum;

			// The VB Collection is one-based, so the loop runs from 1 to Count.
			for (int i = 1; i <= mvarMissingCompTypes.Count; i++)
			{
				rownum = dgvComponentTypes.Rows.Add();
				dgvComponentTypes.Rows[rownum].Cells[0].Value = mvarMissingCompTypes[i];
				// An empty string rather than null, so the completeness check in
				// BtnAssignCompType_Click can call ToString on every cell.
				dgvComponentTypes.Rows[rownum].Cells[1].Value = string.Empty;
			}

		}

		private void BtnAssignCompType_Click(object sender, EventArgs e)
		{
			SelectComponentType.SetResourceManager(resManager);
			SelectComponentType compForSymbol = new SelectComponentType(oApplicationType);

			if (compForSymbol.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
			{
				dgvComponentTypes.SelectedRows[0].Cells[1].Value = compForSymbol.SelectedItem;
			}

			compForSymbol.Dispose();
			compForSymbol = null;

			// Re-checks every row after each pick. OK stays disabled while any row still has an
			// empty equivalent, so the dialog can only return OK with a full mapping.
			for (int i = 0; i <= dgvComponentTypes.Rows.Count - 1; i++)
			{
				if (string.IsNullOrEmpty(dgvComponentTypes.Rows[i].Cells[1].Value.ToString()))
				{
					butOK.Enabled = false;
					return;
				}
			}

			butOK.Enabled = true;
		}


		public AssignComponentType(int oAppType)
		{
			oApplicationType = (int)AppType.Symbols;

			InitializeComponent();

			oApplicationType = oAppType;
			string caption = Text;
			resManager.UpdateFromResourceFile(Controls, ref caption);
			Text = caption;
		}


		public bool AssignComponentTypes(ref Collection AssignedCompTypes, int ApplicationID, Collection missingCompTypes, System.Windows.Forms.IWin32Window owner = null)
		{

			string MissingCompType;
			string CompType;
			mvarMissingCompTypes = missingCompTypes;
			DialogResult dialogResult;

			// When the owner lives on another thread, the dialog is shown through Invoke so that
			// it runs on the owner's UI thread.
			if (owner is Control parentControl && parentControl.InvokeRequired)
			{
				dialogResult = (DialogResult)parentControl.Invoke(new Func<DialogResult>(() => ShowAssignComponentTypesDialog(owner)));
			}
			else
			{
				dialogResult = ShowAssignComponentTypesDialog(owner);
			}

			if (dialogResult == DialogResult.OK)
			{
				ComponentData compdat = new ComponentData();

				for (int i = 0; i <= dgvComponentTypes.Rows.Count - 1; i++)
				{
					MissingCompType = Conversions.ToString(dgvComponentTypes.Rows[i].Cells[0].Value);
					CompType = Conversions.ToString(dgvComponentTypes.Rows[i].Cells[1].Value);
					// The item is the ID found for the chosen equivalent and the key is the
					// missing type name. Collection.Add throws if the same missing name appears
					// twice.
					AssignedCompTypes.Add(compdat.GetCompTypeIDFromCompType(CompType, ApplicationID), MissingCompType, Before: null, After: null);
				}

				compdat.Dispose();
				compdat = null;

				return true;
			}
			else
				return false;


		}

		private System.Windows.Forms.DialogResult ShowAssignComponentTypesDialog(System.Windows.Forms.IWin32Window owner)
		{
			// Centers on the owner when one is given, otherwise on the screen.
			StartPosition = owner == null ? System.Windows.Forms.FormStartPosition.CenterScreen : System.Windows.Forms.FormStartPosition.CenterParent;
			BringToFront();
			Activate();
			return owner == null ? ShowDialog() : ShowDialog(owner);
		}

		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// The grid is read-only with full-row selection, so cells change only through the Assign
		/// button. OK starts disabled, Enter maps to OK and Esc maps to Cancel.
		/// </summary>
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.Windows.Forms.DataGridViewCellStyle DataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle DataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle DataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle DataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
			dgvComponentTypes = new System.Windows.Forms.DataGridView();
			compType = new System.Windows.Forms.DataGridViewTextBoxColumn();
			EquCompType = new System.Windows.Forms.DataGridViewTextBoxColumn();
			BtnAssignCompType = new System.Windows.Forms.Button();
			butCancel = new System.Windows.Forms.Button();
			butOK = new System.Windows.Forms.Button();
			GroupBox1 = new System.Windows.Forms.GroupBox();
			((System.ComponentModel.ISupportInitialize)dgvComponentTypes).BeginInit();
			GroupBox1.SuspendLayout();
			SuspendLayout();
			//
			// dgvComponentTypes
			//
			dgvComponentTypes.AccessibleName = "dgvComponentTypes";
			dgvComponentTypes.AllowUserToAddRows = false;
			dgvComponentTypes.AllowUserToDeleteRows = false;
			dgvComponentTypes.AllowUserToOrderColumns = true;
			dgvComponentTypes.AllowUserToResizeRows = false;
			DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke;
			dgvComponentTypes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1;
			dgvComponentTypes.BackgroundColor = System.Drawing.SystemColors.Window;
			dgvComponentTypes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
			DataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
			DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
			DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			dgvComponentTypes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2;
			dgvComponentTypes.ColumnHeadersHeight = 25;
			dgvComponentTypes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			dgvComponentTypes.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { compType, EquCompType });
			DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
			DataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
			DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
			DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			dgvComponentTypes.DefaultCellStyle = DataGridViewCellStyle3;
			dgvComponentTypes.Dock = System.Windows.Forms.DockStyle.Top;
			dgvComponentTypes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
			dgvComponentTypes.Location = new System.Drawing.Point(8, 17);
			dgvComponentTypes.Margin = new System.Windows.Forms.Padding(3, 1, 3, 3);
			dgvComponentTypes.Name = "dgvComponentTypes";
			dgvComponentTypes.ReadOnly = true;
			DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
			DataGridViewCellStyle4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
			DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
			DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			dgvComponentTypes.RowHeadersDefaultCellStyle = DataGridViewCellStyle4;
			dgvComponentTypes.RowHeadersVisible = false;
			dgvComponentTypes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
			dgvComponentTypes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			dgvComponentTypes.ShowCellErrors = false;
			dgvComponentTypes.ShowCellToolTips = false;
			dgvComponentTypes.ShowEditingIcon = false;
			dgvComponentTypes.Size = new System.Drawing.Size(433, 205);
			dgvComponentTypes.TabIndex = 12;
			//
			// compType
			//
			compType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			compType.HeaderText = "Missing Component Type";
			compType.Name = "compType";
			compType.ReadOnly = true;
			//
			// EquCompType
			//
			EquCompType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			EquCompType.HeaderText = "Equivalent Component Type";
			EquCompType.Name = "EquCompType";
			EquCompType.ReadOnly = true;
			//
			// BtnAssignCompType
			//
			BtnAssignCompType.AccessibleName = "BtnAssignCompType";
			BtnAssignCompType.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			BtnAssignCompType.Location = new System.Drawing.Point(303, 225);
			BtnAssignCompType.Name = "BtnAssignCompType";
			BtnAssignCompType.Size = new System.Drawing.Size(139, 25);
			BtnAssignCompType.TabIndex = 14;
			BtnAssignCompType.Text = "Assign Component Type";
			BtnAssignCompType.UseVisualStyleBackColor = true;
			BtnAssignCompType.Click += new System.EventHandler(BtnAssignCompType_Click);
			//
			// butCancel
			//
			butCancel.AccessibleName = "butCancel";
			butCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			butCancel.Location = new System.Drawing.Point(385, 274);
			butCancel.Name = "butCancel";
			butCancel.Size = new System.Drawing.Size(75, 25);
			butCancel.TabIndex = 14;
			butCancel.Text = "Cancel";
			butCancel.UseVisualStyleBackColor = true;
			//
			// butOK
			//
			butOK.AccessibleName = "butOK";
			butOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			butOK.DialogResult = System.Windows.Forms.DialogResult.OK;
			butOK.Enabled = false;
			butOK.Location = new System.Drawing.Point(298, 274);
			butOK.Name = "butOK";
			butOK.Size = new System.Drawing.Size(75, 25);
			butOK.TabIndex = 14;
			butOK.Text = "OK";
			butOK.UseVisualStyleBackColor = true;
			//
			// GroupBox1
			//
			GroupBox1.AccessibleName = "GroupBox1";
			GroupBox1.Controls.Add(dgvComponentTypes);
			GroupBox1.Controls.Add(BtnAssignCompType);
			GroupBox1.Location = new System.Drawing.Point(10, 4);
			GroupBox1.Name = "GroupBox1";
			GroupBox1.Padding = new System.Windows.Forms.Padding(8, 1, 8, 3);
			GroupBox1.Size = new System.Drawing.Size(449, 258);
			GroupBox1.TabIndex = 15;
			GroupBox1.TabStop = false;
			//
			// AssignComponentType
			//
			AcceptButton = butOK;
			AccessibleName = "AssignComponentType";
			AutoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
			AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			CancelButton = butCancel;
			ClientSize = new System.Drawing.Size(469, 308);
			Controls.Add(GroupBox1);
			Controls.Add(butOK);
			Controls.Add(butCancel);
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "AssignComponentType";
			Padding = new System.Windows.Forms.Padding(8, 5, 10, 5);
			ShowIcon = false;
			ShowInTaskbar = true;
			StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			Text = "Assign Component Type";
			Load += new System.EventHandler(AssignComponentType_Load);
			((System.ComponentModel.ISupportInitialize)dgvComponentTypes).EndInit();
			GroupBox1.ResumeLayout(false);
			ResumeLayout(false);
		}

	}
}
