namespace GarleFen
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class UpdateLibrary : global::System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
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
        private global::System.ComponentModel.IContainer components;


        internal global::System.Windows.Forms.Label Label6;
        internal global::System.Windows.Forms.ComboBox ComLibrary;
        internal global::System.Windows.Forms.Panel PanelBtm;
        internal global::System.Windows.Forms.SplitContainer SplitContainer1;
        internal global::System.Windows.Forms.Button BtnWholeLib;
        internal global::System.Windows.Forms.StatusStrip StatusStrip;
        internal global::System.Windows.Forms.ToolStripStatusLabel TStripStsLbl;
        internal global::System.Windows.Forms.ContextMenuStrip ContextMenuSelect;
        internal global::System.Windows.Forms.ToolStripMenuItem SelectAllToolStripMenuItem;
        internal global::System.Windows.Forms.ToolStripMenuItem UpdateSymbolsToolStripMenuItem;
        internal global::System.Windows.Forms.ColumnHeader ColumnHeader1;
        internal global::System.Windows.Forms.Panel Panel2;
        internal global::System.Windows.Forms.TabControl TabControl1;
        internal global::System.Windows.Forms.TabPage TabMod;
        internal global::System.Windows.Forms.TreeView TVModify;
        internal global::System.Windows.Forms.Panel Panel3;
        internal global::System.Windows.Forms.ToolStrip ToolStrip1;
        internal global::System.Windows.Forms.ToolStripButton BtnUpSelectedSymbols;
        internal global::System.Windows.Forms.ToolStripButton butSelectAll;
        internal global::System.Windows.Forms.ToolStripButton CompareButton;
        internal global::System.Windows.Forms.ToolStripStatusLabel statuslbl;
        internal global::System.Windows.Forms.ToolStripSeparator ToolStripSeparator1;
        internal global::System.Windows.Forms.ToolStripSeparator ToolStripSeparator2;
        internal global::System.Windows.Forms.Label Label1;
        internal global::System.Windows.Forms.Label lblLasteUpdated;
        internal global::System.Windows.Forms.Panel Panel1;
        internal global::System.Windows.Forms.Panel Panel4;
        internal global::System.Windows.Forms.Panel Panel6;
        internal global::System.Windows.Forms.ToolStripProgressBar ProgressBar1;
        internal global::System.Windows.Forms.Panel PanelUpdates;
        internal global::System.Windows.Forms.TabPage TabAdd;
        internal global::System.Windows.Forms.TreeView TVAdd;
        internal global::System.Windows.Forms.RadioButton RadDwg;
        internal global::System.Windows.Forms.RadioButton RadVisio;
        internal global::System.Windows.Forms.Panel Panel5;
        internal global::System.Windows.Forms.GroupBox GroupBox1;
        internal global::System.Windows.Forms.CheckBox ChkExclude;
        internal global::System.Windows.Forms.ToolStripMenuItem CompareSelectedSymbol;
        internal global::System.Windows.Forms.ToolStripMenuItem DetailsOfSelectedSymbol;
        internal global::System.Windows.Forms.ListView LstViewImages;
        internal global::System.Windows.Forms.Label LblNoModifySymbols;
        internal global::System.Windows.Forms.Button butCheckUpdates;
        internal global::System.Windows.Forms.Panel PanelNoModifySymbol;
        internal global::System.Windows.Forms.Label LblNoNewSymbols;
        internal global::System.Windows.Forms.Panel PanelNoNewSymbol;
        internal global::System.Windows.Forms.ImageList ImageList1;
        internal global::System.Windows.Forms.Label LblListViewExcludeSymbol;
    }
}
