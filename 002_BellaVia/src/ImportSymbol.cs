/*
 * Picks symbols of the parent library to import into the current one: lists the parent library's
 * symbols that the current library does not hold yet (thumbnails, the drawing name as each item's
 * Tag) and hands back the selected drawing names in SelectedSymbols. SetResourceManager must be
 * called before an instance is built.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using VestLocalization;

namespace BellaVia
{
    public class ImportSymbol : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        internal ListView ListViewSymbols;
        internal Label LabelSelect;
        internal Button ButtonOK;
        internal Button ButtonCancel;

        /// <summary>
        /// Static and set by SetResourceManager; the constructor dereferences it.
        /// </summary>
        private static ResManager oResManager;
        private string mvarParentLibraryName;
        /// <summary>
        /// Looked up by key with Contains, so it must be keyed by drawing name; when it is null, no
        /// symbol is filtered out.
        /// </summary>
        private Collection mvarExistingSymbols;
        /// <summary>
        /// Starts empty, so SelectedSymbols is never null, even if OK is never pressed.
        /// </summary>
        private Collection mvarSelectedSymbols = new Collection();

        protected override void Dispose(bool disposing)
        {
            if (disposing && components is not null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            ListViewSymbols = new ListView();
            LabelSelect = new Label();
            ButtonOK = new Button();
            ButtonCancel = new Button();
            SuspendLayout();
            // 
            // LabelSelect
            // 
            LabelSelect.AutoSize = true;
            LabelSelect.Location = new System.Drawing.Point(9, 9);
            LabelSelect.Name = "LabelSelect";
            LabelSelect.TabIndex = 0;
            LabelSelect.Text = "Select the symbols to import";
            // 
            // ListViewSymbols
            // 
            ListViewSymbols.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            ListViewSymbols.HideSelection = false;
            ListViewSymbols.Location = new System.Drawing.Point(12, 28);
            ListViewSymbols.MultiSelect = true;
            ListViewSymbols.Name = "ListViewSymbols";
            ListViewSymbols.ShowItemToolTips = true;
            ListViewSymbols.Size = new System.Drawing.Size(460, 280);
            ListViewSymbols.TabIndex = 1;
            ListViewSymbols.UseCompatibleStateImageBehavior = false;
            // 
            // ButtonOK
            // 
            ButtonOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            ButtonOK.Location = new System.Drawing.Point(316, 318);
            ButtonOK.Name = "ButtonOK";
            ButtonOK.Size = new System.Drawing.Size(75, 25);
            ButtonOK.TabIndex = 2;
            ButtonOK.Text = "OK";
            ButtonOK.Click += new EventHandler(ButtonOK_Click);
            // 
            // ButtonCancel
            // 
            ButtonCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            ButtonCancel.Location = new System.Drawing.Point(397, 318);
            ButtonCancel.Name = "ButtonCancel";
            ButtonCancel.Size = new System.Drawing.Size(75, 25);
            ButtonCancel.TabIndex = 3;
            ButtonCancel.Text = "Cancel";
            // 
            // ImportSymbol
            // 
            AcceptButton = ButtonOK;
            AutoScaleDimensions = new System.Drawing.SizeF(96.0f, 96.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            CancelButton = ButtonCancel;
            ClientSize = new System.Drawing.Size(484, 352);
            Controls.Add(LabelSelect);
            Controls.Add(ListViewSymbols);
            Controls.Add(ButtonOK);
            Controls.Add(ButtonCancel);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "ImportSymbol";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            this.Text = "Import Symbols";
            Load += new EventHandler(ImportSymbol_Load);
            ResumeLayout(false);
            PerformLayout();
        }

        public ImportSymbol(string ParentLibraryName, Collection ExistingSymbols) : base()
        {
            // Stored before InitializeComponent; ImportSymbol_Load reads both.
            mvarParentLibraryName = ParentLibraryName;
            mvarExistingSymbols = ExistingSymbols;
            InitializeComponent();
            string strFormCaption = this.Text;
            oResManager.UpdateFromResourceFile(Controls, ref strFormCaption);
            this.Text = strFormCaption;
        }

        public static void SetResourceManager(ResManager oResMgr)
        {
            oResManager = oResMgr;
        }

        /// <summary>
        /// The drawing names chosen with OK (a 1-based Collection).
        /// </summary>
        public Collection SelectedSymbols
        {
            get
            {
                return mvarSelectedSymbols;
            }
        }

        private void ImportSymbol_Load(object sender, EventArgs e)
        {
            var oLibraryData = new FenroVel.LibrariesData(MExplorer.GetDataBasePathByLibraryName(mvarParentLibraryName), string.Empty);
            var names = new Collection();
            foreach (object name in oLibraryData.GetSymbolsNames())
            {
                // Each name is keyed by its own text, so a name that came back twice would make
                // Add throw, since Collection keys must be unique.
                if (mvarExistingSymbols is null || !mvarExistingSymbols.Contains(name.ToString()))
                    names.Add(name, name.ToString());
            }

            // The rows are fetched only when at least one name remains; otherwise dtSymbols is
            // null and the list stays empty.
            DataTable dtSymbols = names.Count > 0 ? oLibraryData.FetchDataTablebyDrawingNames(names) : null;
            // The rows are already held in dtSymbols, so the database is released before the
            // thumbnails load.
            oLibraryData.Dispose();

            var oSymbolList = new CSymbolList();
            if (dtSymbols is not null)
            {
                for (int i = 0; i < dtSymbols.Rows.Count; i++)
                {
                    // Row i goes to index i, so the list keeps the table's order.
                    oSymbolList.set_DrawingName(i, dtSymbols.Rows[i]["DrawingName"].ToString());
                    oSymbolList.set_DrawingPath(i, dtSymbols.Rows[i]["Path"].ToString());
                }
            }

            MExplorer.PopulateLVWithModelCode(oSymbolList, ListViewSymbols, mvarParentLibraryName, true);
            foreach (ListViewItem item in ListViewSymbols.Items)
            {
                // Convert.ToString turns a null Tag into empty text.
                item.ToolTipText = Convert.ToString(item.Tag);
            }
        }

        private void ButtonOK_Click(object sender, EventArgs e)
        {
            // Replaced on each press, so the result holds only this selection. With nothing
            // selected it is empty, and the dialog still closes with OK.
            mvarSelectedSymbols = new Collection();
            foreach (ListViewItem item in ListViewSymbols.SelectedItems)
            {
                // Added without keys, in the order of SelectedItems.
                mvarSelectedSymbols.Add(item.Tag);
            }
        }
    }
}
