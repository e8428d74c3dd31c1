using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace BellaVia
{
    [DesignerGenerated]
    public class ComponentLibraryManager : Form
    {
        internal SymbolLibraryUI SymbolLibraryUI1;
        private IContainer components;

        private bool SymbolEditMode = false;
        private string mvarSelectedLibrary;
        private string mvarIsSubSystem;
        private static VestLocalization.ResManager resManager;

        public static void SetResourceManager(VestLocalization.ResManager oResourceManager)
        {
            resManager = oResourceManager;
        }

        public ComponentLibraryManager(bool EditSymbols, string SelectedLibrary, bool IsSubSystem)
        {
            mvarIsSubSystem = Conversions.ToString(IsSubSystem);
            SymbolEditMode = EditSymbols;
            mvarSelectedLibrary = SelectedLibrary;
            InitializeComponent();

            SymbolLibraryUI1.IsSubSystem = Conversions.ToBoolean(mvarIsSubSystem);

            string sCaption = this.Text;
            resManager.UpdateFromResourceFile(this.Controls, ref sCaption);
            this.Text = sCaption;
        }
        private void LibraryManager_Load(object sender, EventArgs e)
        {
            MExplorer.oUtility = new HyDrawLibraryManager_Utility.CUtility();
            MExplorer.myLibrary = new CLibraryList();

            SymbolLibraryUI1.EditSymbolsOnly = SymbolEditMode;

            SymbolLibraryUI1.IsSubSystem = Conversions.ToBoolean(mvarIsSubSystem);
            SymbolLibraryUI1.SelectedLibrary = mvarSelectedLibrary;

            SymbolLibraryUI1.ShowTreview();
            MExplorer.showmsg = 1;
        }

        private void ComonentLibraryManager_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            Clipboard.Clear();
            if (!SymbolLibraryUI1.SaveModelDataChanges())
            {
                e.Cancel = true;
            }
        }

        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(ComponentLibraryManager));
            SymbolLibraryUI1 = new SymbolLibraryUI(Conversions.ToBoolean(mvarIsSubSystem));
            SuspendLayout();
            //
            // SymbolLibraryUI1
            //
            SymbolLibraryUI1.AutoSize = true;
            SymbolLibraryUI1.Dock = DockStyle.Fill;
            SymbolLibraryUI1.Location = new Point(0, 0);
            SymbolLibraryUI1.Name = "SymbolLibraryUI1";
            SymbolLibraryUI1.AccessibleName = "SymbolLibraryUI1";
            SymbolLibraryUI1.SelectedLibrary = "";
            SymbolLibraryUI1.Size = new Size(892, 566);
            SymbolLibraryUI1.TabIndex = 4;
            //
            // ComponentLibraryManager
            //
            AutoScaleDimensions = new SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(892, 566);
            Controls.Add(SymbolLibraryUI1);
            Icon = (Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "ComponentLibraryManager";
            AccessibleName = "ComponentLibraryManager";
            SizeGripStyle = SizeGripStyle.Show;
            Text = "Library Manager";
            Load += new EventHandler(LibraryManager_Load);
            FormClosing += new FormClosingEventHandler(ComonentLibraryManager_FormClosing);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
