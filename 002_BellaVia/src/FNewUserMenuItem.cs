/*
 * Adds a user menu folder to a library's database: the sibling of FEditUserMenuItem. The caller
 * sets ParentNodeID (0 for a top-level folder) and LibraryName; OK trims the name, rejects an empty
 * name or one that already stands under the parent, adds the folder with AddMenuItem and keeps its
 * new NodeID. SetResourceManager must be called before an instance is built.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using VestLocalization;

namespace BellaVia
{
    public class FNewUserMenuItem : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        private Button _ButtonCancel;
        private Button _ButtonOK;
        private TextBox _TextBoxNodeName;

        /// <summary>
        /// The parent node under which OK adds the folder and checks for a duplicate name; the
        /// caller sets it through ParentNodeID before showing the dialog.
        /// </summary>
        private int mvarParentNodeID; // LOCAL COPY
        /// <summary>
        /// Stays 0 unless OK adds the folder, and is read through NodeID after the dialog closes.
        /// </summary>
        private int mvarNodeID; // LOCAL COPY
        private string mvarLibraryName; // LOCAL COPY

        /// <summary>
        /// Static, so one call to SetResourceManager serves every dialog built later; the
        /// constructor dereferences it.
        /// </summary>
        private static ResManager oResManager;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components is not null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        internal Button ButtonCancel => _ButtonCancel;
        internal Button ButtonOK => _ButtonOK;
        internal TextBox TextBoxNodeName => _TextBoxNodeName;
        internal Label LabelNodeName { get; set; }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            _ButtonCancel = new Button();
            _ButtonCancel.Click += new EventHandler(ButtonCancel_Click);
            _ButtonOK = new Button();
            _ButtonOK.Click += new EventHandler(ButtonOK_Click);
            _TextBoxNodeName = new TextBox();
            _TextBoxNodeName.KeyPress += new KeyPressEventHandler(TextBoxNodeName_KeyPress);
            LabelNodeName = new Label();
            SuspendLayout();
            // 
            // ButtonCancel
            // 
            _ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _ButtonCancel.Location = new System.Drawing.Point(153, 57);
            _ButtonCancel.Name = "_ButtonCancel";
            _ButtonCancel.Size = new System.Drawing.Size(75, 25);
            _ButtonCancel.TabIndex = 3;
            _ButtonCancel.Text = "Cancel";
            // 
            // ButtonOK
            // 
            _ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            _ButtonOK.Location = new System.Drawing.Point(73, 57);
            _ButtonOK.Name = "_ButtonOK";
            _ButtonOK.Size = new System.Drawing.Size(75, 25);
            _ButtonOK.TabIndex = 2;
            _ButtonOK.Text = "OK";
            // 
            // TextBoxNodeName
            // 
            _TextBoxNodeName.Location = new System.Drawing.Point(10, 24);
            _TextBoxNodeName.MaxLength = 50;
            _TextBoxNodeName.Name = "_TextBoxNodeName";
            _TextBoxNodeName.Size = new System.Drawing.Size(217, 20);
            _TextBoxNodeName.TabIndex = 1;
            // 
            // LabelNodeName
            // 
            LabelNodeName.AutoSize = true;
            LabelNodeName.Location = new System.Drawing.Point(7, 8);
            LabelNodeName.Name = "_LabelNodeName";
            LabelNodeName.Size = new System.Drawing.Size(35, 13);
            LabelNodeName.TabIndex = 5;
            LabelNodeName.Text = "Name";
            // 
            // FNewUserMenuItem
            // 
            AcceptButton = _ButtonOK;
            AutoScaleDimensions = new System.Drawing.SizeF(96.0f, 96.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            CancelButton = _ButtonCancel;
            ClientSize = new System.Drawing.Size(237, 91);
            Controls.Add(_ButtonCancel);
            Controls.Add(_ButtonOK);
            Controls.Add(_TextBoxNodeName);
            Controls.Add(LabelNodeName);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FNewUserMenuItem";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            this.Text = "New Folder";
            ResumeLayout(false);
            PerformLayout();
        }

        public FNewUserMenuItem() : base()
        {
            InitializeComponent();
            string strFormCaption = this.Text;
            // Runs after InitializeComponent so that the controls exist; the localized caption
            // comes back through the ref argument and is copied to Text.
            oResManager.UpdateFromResourceFile(Controls, ref strFormCaption);
            this.Text = strFormCaption;
            // Selecting the text box on Load lets the user type the name at once.
            Load += new EventHandler(FNewUserMenuItem_Load);
        }

        /// <summary>
        /// The NodeID of the folder that OK added.
        /// </summary>
        public int NodeID
        {
            get
            {
                return mvarNodeID;
            }
        }

        public int ParentNodeID
        {
            get
            {
                return mvarParentNodeID;
            }

            set
            {
                mvarParentNodeID = value;
            }
        }

        public string LibraryName
        {
            set
            {
                mvarLibraryName = value;
            }
        }

        public static void SetResourceManager(ResManager oResMgr)
        {
            oResManager = oResMgr;
        }

        /// <summary>
        /// Every refusal resets DialogResult to None, so the dialog stays open for correction.
        /// </summary>
        private void ButtonOK_Click(object sender, EventArgs e)
        {
            // Trimming makes "  Pumps " become "Pumps". A name of only spaces becomes empty and is
            // refused. The duplicate check and AddMenuItem both get the trimmed name.
            string strFolderName = TextBoxNodeName.Text.Trim();

            if (string.IsNullOrEmpty(strFolderName))
            {
                MessageBox.Show(oResManager.GetString("EnterFolderName"), this.Text);
                TextBoxNodeName.Focus();
                // The OK button carries DialogResult.OK, so the form would close without this
                // reset.
                this.DialogResult = System.Windows.Forms.DialogResult.None;
                return;
            }

            string strDatabaseName = string.Empty;
            string strDBPath = string.Empty;
            // The database path comes back through the ref argument; LibrariesData below opens
            // that path.
            MExplorer.GetDatabaseNamebyLibraryName(mvarLibraryName, ref strDatabaseName, ref strDBPath);

            var oLibrariesData = new FenroVel.LibrariesData(strDBPath);
            try
            {
                // A connection that is missing or closed leaves the dialog open without a message.
                if (oLibrariesData.oConn is null || oLibrariesData.oConn.State == System.Data.ConnectionState.Closed)
                {
                    this.DialogResult = System.Windows.Forms.DialogResult.None;
                    return;
                }

                // The name is checked only under mvarParentNodeID, so the same name may stand
                // under another parent.
                if (oLibrariesData.IsMenuItemExist(mvarParentNodeID, strFolderName))
                {
                    MessageBox.Show(oResManager.GetString("FolderNameAlreadyExists"), this.Text);
                    TextBoxNodeName.Focus();
                    this.DialogResult = System.Windows.Forms.DialogResult.None;
                    return;
                }

                if (!oLibrariesData.AddMenuItem(mvarParentNodeID, strFolderName))
                {
                    this.DialogResult = System.Windows.Forms.DialogResult.None;
                    return;
                }

                // The new ID is found again by parent and name, which the duplicate check above
                // keeps unique for folders added here.
                mvarNodeID = oLibrariesData.GetMenuItemID(mvarParentNodeID, strFolderName);
            }
            finally
            {
                // Runs on every path out of the try block, including the early returns, so the
                // data object is always disposed.
                oLibrariesData.Dispose();
            }
        }

        private void ButtonCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void FNewUserMenuItem_Load(object sender, EventArgs e)
        {
            TextBoxNodeName.Select();
        }

        private void TextBoxNodeName_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Setting Handled drops any character that MExplorer rejects before it reaches the
            // text box.
            if (!MExplorer.IsValidCharaterForFolderName(e.KeyChar))
            {
                e.Handled = true;
            }
        }
    }
}
