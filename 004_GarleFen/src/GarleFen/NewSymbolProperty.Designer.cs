using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using VestLocalization;

namespace GarleFen
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class NewSymbolProperty : Form
    {
        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            Label1 = new System.Windows.Forms.Label();
            Label2 = new System.Windows.Forms.Label();
            Label3 = new System.Windows.Forms.Label();
            Label5 = new System.Windows.Forms.Label();
            LblDC = new System.Windows.Forms.Label();
            LblSN = new System.Windows.Forms.Label();
            LblCT = new System.Windows.Forms.Label();
            LblPP = new System.Windows.Forms.Label();
            LblColonNewDC = new System.Windows.Forms.Label();
            LblColonNewSN = new System.Windows.Forms.Label();
            LblColonNewCT = new System.Windows.Forms.Label();
            LblColonNewPP = new System.Windows.Forms.Label();
            SuspendLayout();
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new System.Drawing.Point(7, 8);
            Label1.Name = "Label1";
            Label1.AccessibleName = "Label1";
            Label1.Size = new System.Drawing.Size(69, 13);
            Label1.TabIndex = 0;
            Label1.Text = "Date created";
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new System.Drawing.Point(7, 27);
            Label2.Name = "Label2";
            Label2.AccessibleName = "Label2";
            Label2.Size = new System.Drawing.Size(70, 13);
            Label2.TabIndex = 1;
            Label2.Text = "Symbol name";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Location = new System.Drawing.Point(7, 69);
            Label3.Name = "Label3";
            Label3.AccessibleName = "Label3";
            Label3.Size = new System.Drawing.Size(70, 13);
            Label3.TabIndex = 2;
            Label3.Text = "Physical path";
            // 
            // Label5
            // 
            Label5.AutoSize = true;
            Label5.Location = new System.Drawing.Point(8, 48);
            Label5.Name = "Label5";
            Label5.AccessibleName = "Label5";
            Label5.Size = new System.Drawing.Size(84, 13);
            Label5.TabIndex = 4;
            Label5.Text = "Component type";
            // 
            // LblDC
            // 
            LblDC.AutoSize = true;
            LblDC.Location = new System.Drawing.Point(112, 8);
            LblDC.Name = "LblDC";
            LblDC.AccessibleName = "LblDC";
            LblDC.Size = new System.Drawing.Size(39, 13);
            LblDC.TabIndex = 5;
            LblDC.Text = "Label1";
            // 
            // LblSN
            // 
            LblSN.AutoSize = true;
            LblSN.Location = new System.Drawing.Point(112, 27);
            LblSN.Name = "LblSN";
            LblSN.AccessibleName = "LblSN";
            LblSN.Size = new System.Drawing.Size(39, 13);
            LblSN.TabIndex = 6;
            LblSN.Text = "Label2";
            // 
            // LblCT
            // 
            LblCT.AutoSize = true;
            LblCT.Location = new System.Drawing.Point(112, 48);
            LblCT.Name = "LblCT";
            LblCT.AccessibleName = "LblCT";
            LblCT.Size = new System.Drawing.Size(39, 13);
            LblCT.TabIndex = 7;
            LblCT.Text = "Label3";
            // 
            // LblPP
            // 
            LblPP.AutoSize = true;
            LblPP.Location = new System.Drawing.Point(112, 69);
            LblPP.Name = "LblPP";
            LblPP.AccessibleName = "LblPP";
            LblPP.Size = new System.Drawing.Size(39, 13);
            LblPP.TabIndex = 8;
            LblPP.Text = "Label4";
            // 
            // LblColonNewDC
            // 
            LblColonNewDC.AutoSize = true;
            LblColonNewDC.Location = new System.Drawing.Point(102, 7);
            LblColonNewDC.Name = "LblColonNewDC";
            LblColonNewDC.AccessibleName = "LblColonNewDC";
            LblColonNewDC.Size = new System.Drawing.Size(10, 13);
            LblColonNewDC.TabIndex = 9;
            LblColonNewDC.Text = ":";
            // 
            // LblColonNewSN
            // 
            LblColonNewSN.AutoSize = true;
            LblColonNewSN.Location = new System.Drawing.Point(102, 26);
            LblColonNewSN.Name = "LblColonNewSN";
            LblColonNewSN.AccessibleName = "LblColonNewSN";
            LblColonNewSN.Size = new System.Drawing.Size(10, 13);
            LblColonNewSN.TabIndex = 10;
            LblColonNewSN.Text = ":";
            // 
            // LblColonNewCT
            // 
            LblColonNewCT.AutoSize = true;
            LblColonNewCT.Location = new System.Drawing.Point(102, 47);
            LblColonNewCT.Name = "LblColonNewCT";
            LblColonNewCT.AccessibleName = "LblColonNewCT";
            LblColonNewCT.Size = new System.Drawing.Size(10, 13);
            LblColonNewCT.TabIndex = 11;
            LblColonNewCT.Text = ":";
            // 
            // LblColonNewPP
            // 
            LblColonNewPP.AutoSize = true;
            LblColonNewPP.Location = new System.Drawing.Point(102, 68);
            LblColonNewPP.Name = "LblColonNewPP";
            LblColonNewPP.AccessibleName = "LblColonNewPP";
            LblColonNewPP.Size = new System.Drawing.Size(10, 13);
            LblColonNewPP.TabIndex = 12;
            LblColonNewPP.Text = ":";
            // 
            // NewSymbolProperty
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            AutoSize = true;
            BackColor = System.Drawing.SystemColors.ButtonHighlight;
            ClientSize = new System.Drawing.Size(449, 92);
            Controls.Add(LblColonNewPP);
            Controls.Add(LblColonNewCT);
            Controls.Add(LblColonNewSN);
            Controls.Add(LblColonNewDC);
            Controls.Add(LblPP);
            Controls.Add(LblCT);
            Controls.Add(LblSN);
            Controls.Add(LblDC);
            Controls.Add(Label5);
            Controls.Add(Label3);
            Controls.Add(Label2);
            Controls.Add(Label1);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "NewSymbolProperty";
            AccessibleName = "NewSymbolProperty";
            ShowIcon = false;
            StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            Text = "New Symbol Property";
            TopMost = true;
            KeyDown += new System.Windows.Forms.KeyEventHandler(NewSymbolProperty_KeyDown);
            Load += new System.EventHandler(NewSymbolProperty_Load);
            ResumeLayout(false);
            PerformLayout();
        }

        internal Label Label1;
        internal Label Label2;
        internal Label Label3;
        internal Label Label5;
        internal Label LblDC;
        internal Label LblSN;
        internal Label LblCT;
        internal Label LblPP;
        internal Label LblColonNewDC;
        internal Label LblColonNewSN;
        internal Label LblColonNewCT;
        internal Label LblColonNewPP;
        private ResManager MyResManager = new VestLocalization.ResManager();
    }
}
