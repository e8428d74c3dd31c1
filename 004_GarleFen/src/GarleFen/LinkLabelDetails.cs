/*
 * A fixed-border, topmost form that shows eight values passed to its constructor in caption and
 * value labels. The constructor only stores the values, and EnterValues copies them into the
 * labels, so it must be called before they appear. On load the resource manager rewrites control
 * texts and the title. A KeyDown handler closes the form on Escape.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using Microsoft.VisualBasic.CompilerServices;
using System.Diagnostics;
using System.Windows.Forms;

namespace GarleFen
{
	[DesignerGenerated()]
	public class LinkLabelDetails : Form
	{
		private string MB;
		private DateTime DM;
		private string MN;
		private string SN;
		private string CT;
		private string PP;
		private DateTime VM;
		private DateTime DC;
		private IContainer components;
		internal Label LblPP;
		internal Label LblColonPP;
		internal Label LblColonDC;
		internal Label LblDateCreated;
		internal Label LblModifiedBy;
		internal Label LblVestModified;
		internal Label LblColonCT;
		internal Label LblDateModified;
		internal Label LblColonSN;
		internal Label LblCT;
		internal Label LblModifierName;
		internal Label LblColonUN;
		internal Label LblSymbolName;
		internal Label LblSN;
		internal Label LblColonUM;
		internal Label LblComponentType;
		internal Label LblColonVM;
		internal Label LblUN;
		internal Label LblPhysicalPath;
		internal Label LblColonMB;
		internal Label LblDC;
		internal Label LblUM;
		internal Label LblMB;
		internal Label LblVM;
		private VestLocalization.ResManager MyResManager = new VestLocalization.ResManager();
		
		/// <summary>
		/// Stores the arguments in order for EnterValues, e.g. ModifiedBy goes to MB and
		/// VestModified to VM.
		/// </summary>
		public LinkLabelDetails(string ModifiedBy, DateTime DateModified, string ModifierName, string SymbolName, string ComponentType, string PhysicalPath, DateTime VestModified, DateTime DateCreated)
		{
			this.InitializeComponent();
			MB = ModifiedBy;
			DM = DateModified;
			MN = ModifierName;
			SN = SymbolName;
			CT = ComponentType;
			PP = PhysicalPath;
			VM = VestModified;
			DC = DateCreated;
		}
		
		public void EnterValues()
		{
			this.LblMB.Text = MB;
			// DateTime.MinValue means no value and leaves the label empty; DM and DC get no such
			// check and always print.
			if (VM.CompareTo(DateTime.MinValue) == 0)
			{
				LblVM.Text = "";
			}
			else
			{
				// Conversions.ToString follows Visual Basic date formatting, which drops a
				// midnight time part, while DM uses DateTime.ToString.
				LblVM.Text = Conversions.ToString(VM);
			}
			LblUM.Text = DM.ToString();
			LblUN.Text = MN;
			LblSN.Text = SN;
			LblCT.Text = CT;
			LblPP.Text = PP;
			LblDC.Text = Conversions.ToString(DC);
		}
		
		private void LinkLabel_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Escape)
				Close();
		}

        private void LinkLabelDetails_Load(object sender, EventArgs e)
        {
            string formText = this.Text;
            // The title goes through a local because a property cannot be passed by ref.
            this.MyResManager.UpdateFromResourceFile(this.Controls, ref formText);
            this.Text = formText;
        }

		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(LinkLabelDetails));
			this.LblPP = new Label();
			this.LblColonPP = new Label();
			this.LblColonDC = new Label();
			this.LblDateCreated = new Label();
			this.LblModifiedBy = new Label();
			this.LblVestModified = new Label();
			this.LblColonCT = new Label();
			this.LblDateModified = new Label();
			this.LblColonSN = new Label();
			this.LblCT = new Label();
			this.LblModifierName = new Label();
			this.LblColonUN = new Label();
			this.LblSymbolName = new Label();
			this.LblSN = new Label();
			this.LblColonUM = new Label();
			this.LblComponentType = new Label();
			this.LblColonVM = new Label();
			this.LblUN = new Label();
			this.LblPhysicalPath = new Label();
			this.LblColonMB = new Label();
			this.LblDC = new Label();
			this.LblUM = new Label();
			this.LblMB = new Label();
			this.LblVM = new Label();
			this.SuspendLayout();
			//
			// LblPP
			//
			resources.ApplyResources(this.LblPP, "LblPP");
			this.LblPP.Name = "LblPP";
			this.LblPP.AccessibleName = "LblPP";
			//
			// LblColonPP
			//
			resources.ApplyResources(this.LblColonPP, "LblColonPP");
			this.LblColonPP.Name = "LblColonPP";
			this.LblColonPP.AccessibleName = "LblColonPP";
			//
			// LblColonDC
			//
			resources.ApplyResources(this.LblColonDC, "LblColonDC");
			this.LblColonDC.Name = "LblColonDC";
			this.LblColonDC.AccessibleName = "LblColonDC";
			//
			// LblDateCreated
			//
			resources.ApplyResources(this.LblDateCreated, "LblDateCreated");
			this.LblDateCreated.BackColor = SystemColors.ButtonHighlight;
			this.LblDateCreated.Name = "LblDateCreated";
			this.LblDateCreated.AccessibleName = "LblDateCreated";
			//
			// LblModifiedBy
			//
			resources.ApplyResources(this.LblModifiedBy, "LblModifiedBy");
			this.LblModifiedBy.BackColor = SystemColors.ButtonHighlight;
			this.LblModifiedBy.Name = "LblModifiedBy";
			this.LblModifiedBy.AccessibleName = "LblModifiedBy";
			//
			// LblVestModified
			//
			resources.ApplyResources(this.LblVestModified, "LblVestModified");
			this.LblVestModified.Name = "LblVestModified";
			this.LblVestModified.AccessibleName = "LblVestModified";
			//
			// LblColonCT
			//
			resources.ApplyResources(this.LblColonCT, "LblColonCT");
			this.LblColonCT.Name = "LblColonCT";
			this.LblColonCT.AccessibleName = "LblColonCT";
			//
			// LblDateModified
			//
			resources.ApplyResources(this.LblDateModified, "LblDateModified");
			this.LblDateModified.Name = "LblDateModified";
			this.LblDateModified.AccessibleName = "LblDateModified";
			//
			// LblColonSN
			//
			resources.ApplyResources(this.LblColonSN, "LblColonSN");
			this.LblColonSN.Name = "LblColonSN";
			this.LblColonSN.AccessibleName = "LblColonSN";
			//
			// LblCT
			//
			resources.ApplyResources(this.LblCT, "LblCT");
			this.LblCT.Name = "LblCT";
			this.LblCT.AccessibleName = "LblCT";
			//
			// LblModifierName
			//
			resources.ApplyResources(this.LblModifierName, "LblModifierName");
			this.LblModifierName.Name = "LblModifierName";
			this.LblModifierName.AccessibleName = "LblModifierName";
			//
			// LblColonUN
			//
			resources.ApplyResources(this.LblColonUN, "LblColonUN");
			this.LblColonUN.Name = "LblColonUN";
			this.LblColonUN.AccessibleName = "LblColonUN";
			//
			// LblSymbolName
			//
			resources.ApplyResources(this.LblSymbolName, "LblSymbolName");
			this.LblSymbolName.Name = "LblSymbolName";
			this.LblSymbolName.AccessibleName = "LblSymbolName";
			//
			// LblSN
			//
			resources.ApplyResources(this.LblSN, "LblSN");
			this.LblSN.Name = "LblSN";
			this.LblSN.AccessibleName = "LblSN";
			//
			// LblColonUM
			//
			resources.ApplyResources(this.LblColonUM, "LblColonUM");
			this.LblColonUM.Name = "LblColonUM";
			this.LblColonUM.AccessibleName = "LblColonUM";
			//
			// LblComponentType
			//
			resources.ApplyResources(this.LblComponentType, "LblComponentType");
			this.LblComponentType.Name = "LblComponentType";
			this.LblComponentType.AccessibleName = "LblComponentType";
			//
			// LblColonVM
			//
			resources.ApplyResources(this.LblColonVM, "LblColonVM");
			this.LblColonVM.Name = "LblColonVM";
			this.LblColonVM.AccessibleName = "LblColonVM";
			//
			// LblUN
			//
			resources.ApplyResources(this.LblUN, "LblUN");
			this.LblUN.Name = "LblUN";
			this.LblUN.AccessibleName = "LblUN";
			//
			// LblPhysicalPath
			//
			resources.ApplyResources(this.LblPhysicalPath, "LblPhysicalPath");
			this.LblPhysicalPath.Name = "LblPhysicalPath";
			this.LblPhysicalPath.AccessibleName = "LblPhysicalPath";
			//
			// LblColonMB
			//
			resources.ApplyResources(this.LblColonMB, "LblColonMB");
			this.LblColonMB.Name = "LblColonMB";
			this.LblColonMB.AccessibleName = "LblColonMB";
			//
			// LblDC
			//
			resources.ApplyResources(this.LblDC, "LblDC");
			this.LblDC.Name = "LblDC";
			this.LblDC.AccessibleName = "LblDC";
			//
			// LblUM
			//
			resources.ApplyResources(this.LblUM, "LblUM");
			this.LblUM.Name = "LblUM";
			this.LblUM.AccessibleName = "LblUM";
			//
			// LblMB
			//
			resources.ApplyResources(this.LblMB, "LblMB");
			this.LblMB.Name = "LblMB";
			this.LblMB.AccessibleName = "LblMB";
			//
			// LblVM
			//
			resources.ApplyResources(this.LblVM, "LblVM");
			this.LblVM.Name = "LblVM";
			this.LblVM.AccessibleName = "LblVM";
			//
			// LinkLabelDetails
			//
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = AutoScaleMode.Font;
			this.BackColor = Color.White;
			this.Controls.Add(this.LblPP);
			this.Controls.Add(this.LblColonPP);
			this.Controls.Add(this.LblColonDC);
			this.Controls.Add(this.LblDateCreated);
			this.Controls.Add(this.LblModifiedBy);
			this.Controls.Add(this.LblVestModified);
			this.Controls.Add(this.LblColonCT);
			this.Controls.Add(this.LblDateModified);
			this.Controls.Add(this.LblColonSN);
			this.Controls.Add(this.LblCT);
			this.Controls.Add(this.LblModifierName);
			this.Controls.Add(this.LblColonUN);
			this.Controls.Add(this.LblSymbolName);
			this.Controls.Add(this.LblSN);
			this.Controls.Add(this.LblColonUM);
			this.Controls.Add(this.LblComponentType);
			this.Controls.Add(this.LblColonVM);
			this.Controls.Add(this.LblUN);
			this.Controls.Add(this.LblPhysicalPath);
			this.Controls.Add(this.LblColonMB);
			this.Controls.Add(this.LblDC);
			this.Controls.Add(this.LblUM);
			this.Controls.Add(this.LblMB);
			this.Controls.Add(this.LblVM);
			this.ForeColor = SystemColors.ControlText;
			this.FormBorderStyle = FormBorderStyle.Fixed3D;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "LinkLabelDetails";
			this.AccessibleName = "LinkLabelDetails";
			this.ShowIcon = false;
			this.TopMost = true;
			this.KeyDown += new KeyEventHandler(this.LinkLabel_KeyDown);
			this.Load += new EventHandler(this.LinkLabelDetails_Load);
			this.ResumeLayout(false);
			this.PerformLayout();
		}
    }
}
