/*
 * Renames a user menu folder stored in a library's database. The constructor fills the text box
 * with the current name and applies localized text from a shared static resource manager, which
 * SetResourceManager must supply before any instance is built. OK relies on NodeID, ParentNodeID
 * and LibraryName having been set: it trims the name, rejects an empty name or a duplicate, then
 * writes it with EditMenuItem to the database found from the library name. IsButtonOKClicked is
 * set when that write succeeds. Keystrokes that IsValidCharaterForFolderName rejects never reach
 * the text box.
 */
using VestLocalization;
using System.Resources;
using System.Diagnostics;
using System.Windows.Forms;
using System.Data.OleDb;
using System;
using Microsoft.VisualBasic.CompilerServices;
using System.Linq;
using Microsoft.VisualBasic.FileIO;
using Microsoft.VisualBasic;
using System.Data.Common;
using System.Drawing;
using Microsoft.Win32;
using HyDrawLibraryManager_Utility;
using System.Text;
using System.Runtime.CompilerServices;

namespace BellaVia
{
    public class FEditUserMenuItem : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        private Button _ButtonCancel;
        private Button _ButtonOK;
        private TextBox _TextBoxName;

        /// <summary>
        /// Set only after EditMenuItem succeeds; a cancel or any failed check leaves it false.
        /// </summary>
        public bool IsButtonOKClicked;

        /// <summary>
        /// Passed with the node id and the new name to IsMenuItemExist for the duplicate check.
        /// </summary>
        private int mvarParentNodeID; // LOCAL COPY

        private string mvarNodeName; // LOCAL COPY

        /// <summary>
        /// Id of the menu item being renamed; both the duplicate check and EditMenuItem receive it.
        /// </summary>
        private int mvarNodeID; // LOCAL COPY

        /// <summary>
        /// Used when OK is pressed to look up the database path that LibrariesData opens.
        /// </summary>
        private string mvarLibraryName; // LOCAL COPY


        /// <summary>
        /// Static, so one manager serves every instance. It stays null until SetResourceManager
        /// runs, yet both the constructor and ButtonOK_Click use it.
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
        /// <summary>
        /// Assigning a new button moves the Click subscription: the old button loses
        /// ButtonCancel_Click and the new one gains it. The accessors are synchronized on the form
        /// instance.
        /// </summary>
        internal Button ButtonCancel
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ButtonCancel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_ButtonCancel is not null)
                {
                    _ButtonCancel.Click -= ButtonCancel_Click;
                }

                _ButtonCancel = value;
                if (_ButtonCancel is not null)
                {
                    _ButtonCancel.Click += ButtonCancel_Click;
                }
            }
        }

        /// <summary>
        /// Same handover as ButtonCancel, here for ButtonOK_Click.
        /// </summary>
        internal Button ButtonOK
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ButtonOK;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_ButtonOK is not null)
                {
                    _ButtonOK.Click -= ButtonOK_Click;
                }

                _ButtonOK = value;
                if (_ButtonOK is not null)
                {
                    _ButtonOK.Click += ButtonOK_Click;
                }
            }
        }

        /// <summary>
        /// Same handover, moving the KeyPress filter to the newly assigned text box.
        /// </summary>
        internal TextBox TextBoxName
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TextBoxName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_TextBoxName is not null)
                {
                    _TextBoxName.KeyPress -= TextBoxName_KeyPress;
                }

                _TextBoxName = value;
                if (_TextBoxName is not null)
                {
                    _TextBoxName.KeyPress += TextBoxName_KeyPress;
                }
            }
        }

        internal Label LabelNodeName { get; set; }

        /// <summary>
        /// Builds the controls through the fields rather than the properties above and wires their
        /// handlers directly. _ButtonOK carries DialogResult.OK, so a click closes the dialog
        /// unless ButtonOK_Click resets DialogResult to None.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            _ButtonCancel = new Button();
            _ButtonCancel.Click += new EventHandler(ButtonCancel_Click);
            _ButtonOK = new Button();
            _ButtonOK.Click += new EventHandler(ButtonOK_Click);
            _TextBoxName = new TextBox();
            _TextBoxName.KeyPress += new KeyPressEventHandler(TextBoxName_KeyPress);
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
            // TextBoxName
            // 
            _TextBoxName.Location = new System.Drawing.Point(10, 24);
            _TextBoxName.MaxLength = 50;
            _TextBoxName.Name = "_TextBoxName";
            _TextBoxName.Size = new System.Drawing.Size(217, 20);
            _TextBoxName.TabIndex = 1;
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
            // FEditUserMenuItem
            // 
            AcceptButton = _ButtonOK;
            AutoScaleDimensions = new System.Drawing.SizeF(96.0f, 96.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            CancelButton = _ButtonCancel;
            ClientSize = new System.Drawing.Size(237, 91);
            Controls.Add(_ButtonCancel);
            Controls.Add(_ButtonOK);
            Controls.Add(_TextBoxName);
            Controls.Add(LabelNodeName);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FEditUserMenuItem";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            this.Text = "Rename Folder";
            ResumeLayout(false);
            PerformLayout();
        }
        /// <summary>
        /// Tag keeps the original name beside the editable text. The caption is passed by reference
        /// so that the resource manager can replace the title along with the control texts; this
        /// throws if SetResourceManager was not called first.
        /// </summary>
        public FEditUserMenuItem(string FolderName) : base()
        {
            InitializeComponent();
            TextBoxName.Text = FolderName;
            TextBoxName.Tag = FolderName;
            string strFormCaption = this.Text;
            oResManager.UpdateFromResourceFile(Controls, ref strFormCaption);
            this.Text = strFormCaption;
            Load += new EventHandler(FEditUserMenuItem_Load);
        }


        public int NodeID
        {
            // LOCAL COPY
            get
            {
                return mvarNodeID;
            }

            set
            {
                mvarNodeID = value;
            }
        }

        // LOCAL COPY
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

        /// <summary>
        /// Write-only, and it must be set before OK is pressed because it selects the database to
        /// open.
        /// </summary>
        public string LibraryName
        {
            set
            {
                mvarLibraryName = value;
            }
        }

        public string NodeName
        {
            // LOCAL COPY
            get
            {
                return mvarNodeName;
            }

            set
            {
                mvarNodeName = value;
            }
        }

        /// <summary>
        /// Shared by all instances, so one call before the first form is constructed covers every
        /// later one.
        /// </summary>
        public static void SetResourceManager(ResManager oResMgr)
        {
            oResManager = oResMgr;
        }

        /// <summary>
        /// On an empty name or a duplicate, DialogResult is reset to None to keep the dialog open
        /// for correction; otherwise the OK button's own DialogResult would close it once this
        /// handler returns. Trimming turns "  Tools " into "Tools", and a name made only of spaces
        /// becomes empty.
        /// </summary>
        private void ButtonOK_Click(object sender, EventArgs e)
        {
            String strFolderName = TextBoxName.Text.Trim();

            // EXIT IF NAME IS EMPTY
            if (string.IsNullOrEmpty(strFolderName))
            {
                MessageBox.Show(oResManager.GetString("EnterFolderName"), this.Text);
                TextBoxName.Focus();
                this.DialogResult = System.Windows.Forms.DialogResult.None;
                return;
            }

            string strDatabaseName = string.Empty;
            string strDBPath = string.Empty;
            // Both values are filled by reference from the library name, but only the path is used
            // below.
            MExplorer.GetDatabaseNamebyLibraryName(mvarLibraryName, ref strDatabaseName, ref strDBPath);

            var oLibrariesData = new FenroVel.LibrariesData(strDBPath);
            // A connection state of 0 (Closed) returns without showing any message.
            if (oLibrariesData.oConn.State == System.Data.ConnectionState.Closed)
            {
                oLibrariesData.Dispose();
                this.DialogResult = System.Windows.Forms.DialogResult.None;
                return;
            }

            string strTesT = string.Empty;

            // A true result shows FolderNameAlreadyExists and releases the data object before
            // returning.
            if (oLibrariesData.IsMenuItemExist(mvarParentNodeID, mvarNodeID, strFolderName))
            {
                MessageBox.Show(oResManager.GetString("FolderNameAlreadyExists"), this.Text);
                TextBoxName.Focus();
                oLibrariesData.Dispose();
                this.DialogResult = System.Windows.Forms.DialogResult.None;
                oLibrariesData = null;
                return;
            }

            // Only a true result from EditMenuItem goes on to set IsButtonOKClicked.
            if (oLibrariesData.EditMenuItem(mvarNodeID, strFolderName))
            {
            }
            else
            {
                MessageBox.Show(strTesT, this.Text);
                this.DialogResult = System.Windows.Forms.DialogResult.None;
                oLibrariesData.Dispose();
                oLibrariesData = null;
                return;
            }
            oLibrariesData.Dispose();
            oLibrariesData = null;
            IsButtonOKClicked = true;
            Close();
        }

        private void ButtonCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void FEditUserMenuItem_Load(object sender, EventArgs e)
        {
            TextBoxName.Select();
        }

        /// <summary>
        /// Setting Handled to true discards the typed character before it appears; the length limit
        /// of 50 is applied separately through MaxLength.
        /// </summary>
        private void TextBoxName_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!MExplorer.IsValidCharaterForFolderName(e.KeyChar))
            {
                e.Handled = true;
            }
        }
    }
}
