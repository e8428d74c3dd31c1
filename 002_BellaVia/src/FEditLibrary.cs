/*
 * Renames a symbol library that the user picks from a drop-down list. Choosing an entry copies its
 * name into the text box as a starting value. Pressing OK checks the new name and renames the
 * library record through the data object. Only after that update succeeds does it move the library
 * folder under the symbol library path to the new name. IsOKClicked stays false on every early
 * exit and becomes true only when both the record and the folder have been renamed.
 */
using VestLocalization;
using System.IO;
using System.Resources;
using System.Diagnostics;
using System.Windows.Forms;
using System.Data.OleDb;
using System;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using Microsoft.VisualBasic;
using System.Data.Common;
using System.Drawing;
using Microsoft.Win32;
using HyDrawLibraryManager_Utility;

namespace BellaVia
{
    public class FEditLibrary : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Backing field for IsOKClicked. It is set only at the very end of ButtonOK_Click, after
        /// the folder move, so a cancel or any failed check leaves it false.
        /// </summary>
        private bool mIsOKClicked;
        public string mSelectedLibrary = "";

        protected override void Dispose(bool disposing)
        {
            if (disposing && components is not null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        internal Button ButtonOK { get; set; }

        internal OpenFileDialog OpenFileDialogMDB { get; set; }
        internal Button ButtonCancel { get; set; }
        internal FolderBrowserDialog FolderBrowserDialogLibrary { get; set; }
        internal Label LabelLibraryName { get; set; }

        internal ComboBox ComboBoxLibraryName { get; set; }

        internal TextBox TextBoxLibraryName { get; set; }
        internal Label Label1 { get; set; }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            OpenFileDialogMDB = new OpenFileDialog();
            ButtonOK = new Button();
            ButtonOK.Click += new EventHandler(ButtonOK_Click);
            ButtonCancel = new Button();
            FolderBrowserDialogLibrary = new FolderBrowserDialog();
            LabelLibraryName = new Label();
            ComboBoxLibraryName = new ComboBox();
            ComboBoxLibraryName.SelectedIndexChanged += new EventHandler(ComboBoxLibraryName_SelectedIndexChanged);
            ComboBoxLibraryName.SelectedValueChanged += new EventHandler(ComboBoxLibraryName_SelectedValueChanged);
            TextBoxLibraryName = new TextBox();
            Label1 = new Label();
            SuspendLayout();
            // 
            // OpenFileDialogMDB
            // 
            OpenFileDialogMDB.DefaultExt = "*.mdb";
            OpenFileDialogMDB.DereferenceLinks = false;
            OpenFileDialogMDB.ReadOnlyChecked = true;
            OpenFileDialogMDB.RestoreDirectory = true;
            OpenFileDialogMDB.ShowHelp = true;
            OpenFileDialogMDB.ShowReadOnly = true;
            OpenFileDialogMDB.Title = "Select library database";
            // 
            // ButtonOK
            // 
            ButtonOK.Location = new System.Drawing.Point(72, 105);
            ButtonOK.Name = "_ButtonOK";
            ButtonOK.Size = new System.Drawing.Size(75, 25);
            ButtonOK.TabIndex = 3;
            ButtonOK.Text = "OK";
            // 
            // ButtonCancel
            // 
            ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            ButtonCancel.Location = new System.Drawing.Point(150, 105);
            ButtonCancel.Name = "_ButtonCancel";
            ButtonCancel.Size = new System.Drawing.Size(75, 25);
            ButtonCancel.TabIndex = 4;
            ButtonCancel.Text = "Cancel";
            // 
            // LabelLibraryName
            // 
            LabelLibraryName.AutoSize = true;
            LabelLibraryName.Location = new System.Drawing.Point(8, 9);
            LabelLibraryName.Name = "_LabelLibraryName";
            LabelLibraryName.Size = new System.Drawing.Size(38, 13);
            LabelLibraryName.TabIndex = 17;
            LabelLibraryName.Text = "Library";
            LabelLibraryName.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // ComboBoxLibraryName
            // 
            ComboBoxLibraryName.DropDownStyle = ComboBoxStyle.DropDownList;
            ComboBoxLibraryName.Location = new System.Drawing.Point(12, 30);
            ComboBoxLibraryName.Name = "_ComboBoxLibraryName";
            ComboBoxLibraryName.Size = new System.Drawing.Size(213, 21);
            ComboBoxLibraryName.TabIndex = 1;
            // 
            // TextBoxLibraryName
            // 
            TextBoxLibraryName.Location = new System.Drawing.Point(12, 75);
            TextBoxLibraryName.Name = "_TextBoxLibraryName";
            TextBoxLibraryName.Size = new System.Drawing.Size(213, 20);
            TextBoxLibraryName.TabIndex = 2;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new System.Drawing.Point(8, 56);
            Label1.Name = "_Label1";
            Label1.Size = new System.Drawing.Size(35, 13);
            Label1.TabIndex = 21;
            Label1.Text = "Name";
            Label1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // FEditLibrary
            // 
            AcceptButton = ButtonOK;
            AutoScaleDimensions = new System.Drawing.SizeF(96.0f, 96.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            CancelButton = ButtonCancel;
            ClientSize = new System.Drawing.Size(237, 142);
            Controls.Add(TextBoxLibraryName);
            Controls.Add(Label1);
            Controls.Add(ComboBoxLibraryName);
            Controls.Add(LabelLibraryName);
            Controls.Add(ButtonCancel);
            Controls.Add(ButtonOK);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FEditLibrary";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Rename Library";
            ResumeLayout(false);
            PerformLayout();
        }
        public FEditLibrary() : base()
        {
            InitializeComponent();
            var oRes = new ResWriter();
            oRes.SaveToResourceFile(Controls, Text);
            Load += new EventHandler(FEditLibrary_Load);
        }

        public string SelectedLibrary { set { mSelectedLibrary = value; } }


        public bool IsOKClicked
        {
            get { return mIsOKClicked; }
            set { mIsOKClicked = value; }
        }

        /// <summary>
        /// The checks run in a fixed order, and each one shows a message, focuses the control at
        /// fault and returns. The order is: no library chosen, empty new name, a name that
        /// IsLibraryNameValid rejects, then an existing folder with the new name. ButtonOK has no
        /// DialogResult of its own, so a failed check keeps the dialog open and only Close ends it.
        /// </summary>
        private void ButtonOK_Click(object sender, EventArgs e)
        {
            string strSelectedLibrary, strNewLibrary, strLibraryDirectoryPath;
            string strDirectoryName;


            // This is the folder that holds each library's own subfolder. Both the existence check
            // and the move join it with a backslash and the library name: a path of C:\Lib and a
            // name of Pipes give C:\Lib\Pipes.
            strLibraryDirectoryPath = MExplorer.oUtility.UnqualifyPath(MExplorer.oUtility.SymbolLibraryPath);

            // Surrounding spaces are trimmed, so " Pipes " becomes "Pipes", and a name made only
            // of spaces counts as empty.
            strSelectedLibrary = Strings.Trim(ComboBoxLibraryName.Text);
            strNewLibrary = Strings.Trim(TextBoxLibraryName.Text);

            // EXIT IF LIBRARY NAME IS EMPTY
            if (string.IsNullOrEmpty(strSelectedLibrary))
            {
                MessageBox.Show("Select library name", this.Text);
                ComboBoxLibraryName.Focus();
                return;
            }

            // EXIT IF LIBRARY NAME IS EMPTY
            if (string.IsNullOrEmpty(strNewLibrary))
            {
                MessageBox.Show("Enter library name", this.Text);
                TextBoxLibraryName.Focus();
                return;
            }

            // EXIT IF LIBRARY NAME IS INVALID
            if (!MExplorer.IsLibraryNameValid(strNewLibrary))
            {
                MessageBox.Show("Enter correct library name. " + "\r" + "Library name can contain A-Z, a-z, 0-9, spaces etc. characters", this.Text);
                TextBoxLibraryName.Focus();
                return;
            }

            // The comparison ignores case, so renaming "Pipes" to "PIPES" counts as no change and
            // closes without touching the database or the folder, leaving IsOKClicked false. This
            // also keeps such a rename away from the folder check below, which on a
            // case-insensitive Windows file system would report the folder as already existing.
            if ((Strings.UCase(strSelectedLibrary) ?? "") == (Strings.UCase(strNewLibrary) ?? ""))
            {
                Close();
                return;
            }

            // CHECK IF LIBRARY NAME ALREADY EXISTS IN LIBRARY DIRECTORY
            strDirectoryName = strLibraryDirectoryPath + @"\" + strNewLibrary;
            // This step checks only the folder on disk; the database is consulted separately
            // further down.
            if (System.IO.Directory.Exists(strDirectoryName))
            {
                MessageBox.Show("Library name already exists. Enter different library name.", this.Text);
                TextBoxLibraryName.Focus();
                return;
            }

            string strReturnParentID = "";

            string @LibraryID;
            // The ID is looked up by the old name before anything changes, so EditLibrary updates
            // that existing record.
            LibraryID = MExplorer.GetLibraryIDByLibraryName(strSelectedLibrary);
            // CHECK IS LIBRARY_NAME ALREADY EXISTS
            var GeneralData_Addin = new FenroVel.HyDrawGenData();
            // A connection state of 0 (Closed) stops the rename with no message and IsOKClicked
            // still false.
            if (GeneralData_Addin.oConn.State == System.Data.ConnectionState.Closed)
            {
                GeneralData_Addin.Dispose();
                return;
            }
            // The code goes on only when isLibraryExist returns false for the new name. A true
            // result disposes the data object and returns after showing strReturnParentID as the
            // message.
            if (GeneralData_Addin.isLibraryExist(strNewLibrary))
            {
                MessageBox.Show(strReturnParentID, this.Text);
                GeneralData_Addin.Dispose();
                GeneralData_Addin = null;
                return;
            }

            
            // The record is renamed first; a false result returns before the folder is touched.
            if (GeneralData_Addin.EditLibrary(Conversions.ToInteger(LibraryID), strNewLibrary))
            {

            }
            else
            {
                MessageBox.Show(strReturnParentID, this.Text);
                GeneralData_Addin.Dispose();
                GeneralData_Addin = null;
                return;
            }
            GeneralData_Addin.Dispose();
            GeneralData_Addin = null;

            // RENAME LIBRARY DIRECTORY. When the folder cannot be moved, the record gets its old
            // name back, so it still names the folder.
            try
            {
                System.IO.Directory.Move(strLibraryDirectoryPath + @"\" + strSelectedLibrary, strLibraryDirectoryPath + @"\" + strNewLibrary);
            }
            catch (Exception ex)
            {
                using (var generalData = new FenroVel.HyDrawGenData())
                    generalData.EditLibrary(Conversions.ToInteger(LibraryID), strSelectedLibrary);
                MessageBox.Show(ex.Message, this.Text);
                return;
            }

            Close();
            mIsOKClicked = true;
        }

        /// <summary>
        /// Clears the list, then walks indexes 0 through GetCount - 1 of myLibrary; a count of 3
        /// visits 0, 1 and 2. When the list holds entries, the first one is shown as the selection.
        /// </summary>
        private void FEditLibrary_Load(object sender, EventArgs e)
        {
            ComboBoxLibraryName.Items.Clear();
            int i;
            int iLastIndex;
            string strLibraryName;
            iLastIndex = MExplorer.myLibrary.GetCount - 1;
            for (i = 0; i <= iLastIndex; i += 1)
            {
                strLibraryName = MExplorer.myLibrary.get_GetLibraryName(i);
                ComboBoxLibraryName.Items.Add(strLibraryName);
            }
            if (ComboBoxLibraryName.Items.Count > 0)
                ComboBoxLibraryName.Text = Conversions.ToString(ComboBoxLibraryName.Items[0]);
        }

        private void ComboBoxLibraryName_SelectedIndexChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Copies the chosen library name into the edit box as the starting value for the new name.
        /// A blank or whitespace-only selection clears the box instead.
        /// </summary>
        private void ComboBoxLibraryName_SelectedValueChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(Strings.Trim(ComboBoxLibraryName.Text)))
            {
                TextBoxLibraryName.Text = "";
                return;
            }
            TextBoxLibraryName.Text = ComboBoxLibraryName.Text;
        }
    }
}
