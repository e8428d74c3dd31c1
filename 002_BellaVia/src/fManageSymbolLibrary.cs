/*
 * Lists the symbol libraries held in MExplorer.myLibrary and lets the user add, rename or delete
 * one. Each action works either on SQL databases or on per-library folders holding an .mdb file,
 * as oUtil.UseSQLLibrary decides. Load opens the HyDrawGenData connection that every action
 * handler then uses, and FormClosed disposes it. After each change, UpdateLibraries rebuilds
 * MExplorer.myLibrary and both lists, and UpdateControls clears the selection and the name box.
 * The name box's Tag holds the selected library's name, so TextChanged can tell an edited name
 * from the untouched one and enable Add New or Rename accordingly.
 */
using FenroVel;
using HyDrawLibraryManager_Utility;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Data;
using System.Data.OleDb;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using VestLocalization;

namespace BellaVia
{
    [DesignerGenerated()]
    public class fManageSymbolLibrary : Form
    {
        /// <summary>
        /// Created in Load and disposed and cleared in FormClosed; every add, rename, delete and
        /// name-exists check goes through it.
        /// </summary>
        private HyDrawGenData oHyDrawGenData;
        /// <summary>
        /// Created in the constructor, and recreated by the rename and delete paths if it is null.
        /// UseSQLLibrary picks the storage mode, and SymbolLibraryPath is the root folder that
        /// holds one folder per library.
        /// </summary>
        private CUtility oUtil;

        private IContainer components;
        internal Button ButtonCancel;
        internal ListBox ListLibraries;
        internal TextBox TextBoxLibraryName;
        internal Label Label1;
        internal Button ButtonAddNew;
        internal Button ButtonDelete;
        internal Label Label2;
        internal ComboBox comboParentLibrary;
        internal Label Label3;
        internal ComboBox comboManufacturers;
        internal Label Label4;
        internal Label lblImportStatus;
        internal Button ButtonRename;

        /// <summary>
        /// Shared by all instances; SetResourceManager must run before the first form is
        /// constructed, because the constructor localizes through it and every message text comes
        /// from GetString.
        /// </summary>
        private static ResManager oResManager;
        public static void SetResourceManager(ResManager oResMgr)
        {
            oResManager = oResMgr;
        }

        public fManageSymbolLibrary()
        {
            oUtil = new CUtility();
            InitializeComponent();
            string formText = this.Text;
            // The caption goes through a local because a property cannot be passed by ref.
            oResManager.UpdateFromResourceFile(this.Controls, ref formText);
            this.Text = formText;
        }

        /// <summary>
        /// Releases the connection opened in Load; clearing the field makes a second close
        /// harmless.
        /// </summary>
        private void fManageSymbolLibrary_FormClosed(object sender, FormClosedEventArgs e)
        {
            if (oHyDrawGenData != null)
            {
                oHyDrawGenData.Dispose();
                oHyDrawGenData = null;
            }
        }

        private void fManageSymbolLibrary_Load(object sender, EventArgs e)
        {
            // If this connection could not be opened, Load stops here and the lists stay empty.
            oHyDrawGenData = new HyDrawGenData("", null, 0);
            if (oHyDrawGenData.oConn.State == System.Data.ConnectionState.Closed)
                return;

            PopulateLibrary();
            // TextChanged calls Tag.ToString(), so Tag must never be null; an empty Tag means no
            // library name is being edited.
            TextBoxLibraryName.Tag = string.Empty;

            ComponentData oCompDat;
            // A second connection, used here just to read the manufacturers.
            oCompDat = new ComponentData("", null, 0);
            if (oCompDat.oConn.State == System.Data.ConnectionState.Closed)
                return;

            DataTable objDT = oCompDat.GetManufacturersWithComponentData();
            if (objDT != null && objDT.Rows.Count > 0)
            {
                foreach (DataRow oRow in objDT.Rows)
                {
                    // Column 1 of each row is shown; AddNewLibrary later reads the chosen text
                    // back as the manufacturer code.
                    comboManufacturers.Items.Add(oRow[1]);
                }
            }
            // Stays disabled until a parent other than None is chosen; see
            // comboParentLibrary_SelectedIndexChanged.
            comboManufacturers.Enabled = false;
            oCompDat.Dispose();
            oCompDat = null;
        }

        /// <summary>
        /// Subsystem entries are skipped, every other library goes into the list box, and only
        /// libraries that are not user data are offered as parents, after a leading None at index
        /// 0. For example, with A (base), B (user) and C (subsystem), the list shows A and B and
        /// the combo shows None and A.
        /// </summary>
        private void PopulateLibrary()
        {
            ListLibraries.Items.Clear();
            comboParentLibrary.Items.Clear();
            comboParentLibrary.Items.Add("None");

            for (int idx = 0; idx <= MExplorer.myLibrary.GetCount - 1; idx++)
            {
                if (MExplorer.myLibrary.get_IsSubSystem(idx) == false)
                {
                    ListLibraries.Items.Add(MExplorer.myLibrary.get_GetLibraryName(idx));
                    if (MExplorer.myLibrary.get_IsUserData(idx) == false)
                        comboParentLibrary.Items.Add(MExplorer.myLibrary.get_GetLibraryName(idx));
                }
            }
            // Nothing is left selected, so no library is preselected for editing or as a parent.
            comboParentLibrary.SelectedIndex = -1;
            ListLibraries.ClearSelected();
        }

        private void UpdateLibraries()
        {
            // A fresh CLibraryList is needed so that changes made through oHyDrawGenData appear;
            // PopulateLibrary alone would redisplay the old entries.
            MExplorer.myLibrary = new CLibraryList();
            PopulateLibrary();
        }

        private void ButtAddNew_Click(object sender, EventArgs e)
        {
            // The trimmed name must be non-empty and not already a library.
            // comboParentLibrary.Text is None, or empty when nothing is chosen.
            if (!string.IsNullOrEmpty(TextBoxLibraryName.Text.Trim()))
            {
                if (!oHyDrawGenData.isLibraryExist(TextBoxLibraryName.Text.Trim()))
                {
                    // AddNewLibrary shows its own errors, so the refresh below runs even when
                    // adding failed.
                    AddNewLibrary(TextBoxLibraryName.Text.Trim(), comboParentLibrary.Text);
                    UpdateLibraries();
                    UpdateControls();
                }
                else
                {
                    MessageBox.Show(oResManager.GetString("LibraryAlreadyExistsEnterADifferentName"), this.Text);
                    TextBoxLibraryName.Focus();
                }
            }
            else
            {
                MessageBox.Show(oResManager.GetString("EnterLibraryName"), this.Text);
                TextBoxLibraryName.Focus();
            }
        }

        /// <summary>
        /// Clearing Text raises TextChanged, which takes the empty-name branch and disables Add New
        /// and Rename; Tag is cleared afterwards.
        /// </summary>
        private void UpdateControls()
        {
            ListLibraries.ClearSelected();
            TextBoxLibraryName.Text = string.Empty;
            TextBoxLibraryName.Tag = string.Empty;
            ButtonDelete.Enabled = false;
        }

        private void ButtonRename_Click(object sender, EventArgs e)
        {
            string OldLibName;
            string NewLibName;

            // The old name is the list box's current text, so a library must be selected; the new
            // name is the trimmed text box.
            OldLibName = ListLibraries.Text;
            NewLibName = TextBoxLibraryName.Text.Trim();

            if (!string.IsNullOrEmpty(NewLibName))
            {
                if (Interaction.MsgBox(oResManager.GetString("AreYouSureYouWantToRenameTheSelectedLibrary"), MsgBoxStyle.YesNo, this.Text) == MsgBoxResult.Yes)
                {
                    try
                    {
                        if (oUtil == null)
                            oUtil = new CUtility();

                        // In SQL mode the database itself is renamed. Otherwise the folder is
                        // moved first, and then the .mdb inside it, which still has the old name,
                        // is renamed. For example, renaming Old to New moves root\Old to root\New,
                        // then renames root\New\MenuData\Old.mdb to New.mdb.
                        if (oUtil.UseSQLLibrary)
                        {
                            oHyDrawGenData.RenameDatabase(OldLibName, NewLibName);
                        }
                        else
                        {
                            Directory.Move(oUtil.SymbolLibraryPath + "\\" + OldLibName, oUtil.SymbolLibraryPath + "\\" + NewLibName);
                            FileSystem.Rename(oUtil.SymbolLibraryPath + "\\" + NewLibName + "\\MenuData\\" + OldLibName + ".mdb", oUtil.SymbolLibraryPath + "\\" + NewLibName + "\\MenuData\\" + NewLibName + ".mdb");
                        }

                        // When the parent combo names a known library (ID above zero), the record
                        // keeps that parent's path; otherwise the new name serves as its own path.
                        int oLibID = MExplorer.myLibrary.get_GetLibraryIDByName(comboParentLibrary.Text);
                        if (oLibID > 0)
                        {
                            string LibPath = MExplorer.myLibrary.get_GetLibraryPathByLibraryID(oLibID);
                            oHyDrawGenData.UpdateLibrary(OldLibName, NewLibName, NewLibName + ".mdb", LibPath);
                        }
                        else
                        {
                            oHyDrawGenData.UpdateLibrary(OldLibName, NewLibName, NewLibName + ".mdb", NewLibName);
                        }

                        // Any exception in the storage step or the record update shows the message
                        // and returns before UpdateControls, so the selection and typed name stay
                        // in place.
                        UpdateLibraries();
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show(oResManager.GetString("FollowingErrorOccurredWhileRenamingTheLibrary") + Environment.NewLine + ex.Message, this.Text);
                        return;
                    }
                }
            }
            else
            {
                // An empty name stops here with a prompt; answering No to the confirmation instead
                // falls through to UpdateControls.
                MessageBox.Show(oResManager.GetString("EnterNewLibraryName"), this.Text);
                return;
            }
            UpdateControls();
        }

        private void ButtonDelete_Click(object sender, EventArgs e)
        {
            // Deleting needs a selection and a Yes to the warning. DeleteLibrary reports its own
            // errors, so the refresh runs either way.
            if (ListLibraries.SelectedIndex >= 0)
            {
                if (Interaction.MsgBox(oResManager.GetString("TheEntireContentsOfTheLibraryWillBePermanentlyDeleted") + Environment.NewLine + oResManager.GetString("AreYouSureYouWantToDeleteTheLibrary"), MsgBoxStyle.YesNo, this.Text) == MsgBoxResult.Yes)
                {
                    DeleteLibrary();
                    UpdateLibraries();
                    UpdateControls();
                }
            }
            else
                MessageBox.Show(oResManager.GetString("SelectTheLibraryToDelete"), this.Text);
        }

        /// <summary>
        /// Tag is set before Text, so the TextChanged that follows sees the text equal to the Tag
        /// and disables Add New and Rename. A user library enables Delete and shows its base
        /// library in the locked parent combo if that library is a listed parent. Other libraries
        /// disable Rename and Delete, and no selection empties the box.
        /// </summary>
        private void ListLibraries_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (ListLibraries.SelectedIndex >= 0)
            {
                if (MExplorer.myLibrary.get_IsUserDataByInternalName(Conversions.ToString(this.ListLibraries.SelectedItem)))
                {
                    TextBoxLibraryName.Tag = ListLibraries.Text;
                    TextBoxLibraryName.Text = Conversions.ToString(TextBoxLibraryName.Tag);
                    ButtonDelete.Enabled = true;
                    // The base library's ID is turned back into a display name so it can be
                    // matched against the combo items.
                    int oLibID = MExplorer.myLibrary.get_BasLibraryIDByInternalName(Conversions.ToString(ListLibraries.SelectedItem));
                    String oParentLibName = MExplorer.myLibrary.get_GetNameByLibraryID(oLibID);
                    if (comboParentLibrary.Items.Contains(oParentLibName))
                    {
                        comboParentLibrary.Text = oParentLibName;
                    }
                    else
                        comboParentLibrary.SelectedIndex = -1;
                    comboParentLibrary.Enabled = false;
                }
                else
                {
                    ButtonRename.Enabled = false;
                    ButtonDelete.Enabled = false;
                    TextBoxLibraryName.Tag = ListLibraries.Text;
                    TextBoxLibraryName.Text = Conversions.ToString(TextBoxLibraryName.Tag);
                    comboParentLibrary.SelectedIndex = -1;
                    comboParentLibrary.Enabled = false;
                }
            }
            else
            {
                ButtonRename.Enabled = false;
                ButtonDelete.Enabled = false;

                TextBoxLibraryName.Text = string.Empty;
                TextBoxLibraryName.Tag = TextBoxLibraryName.Text;
                comboParentLibrary.SelectedIndex = -1;
                comboParentLibrary.Enabled = false;
            }
        }

        private void ButtonOK_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// The storage is removed first and the library record last, using the selected list item
        /// as the name. The storage step is skipped when that name is blank. An exception skips
        /// the record delete, is shown as a message and is swallowed, so the caller still
        /// refreshes.
        /// </summary>
        private void DeleteLibrary()
        {
            try
            {
                string LibraryName;
                LibraryName = ListLibraries.Text;

                if (!string.IsNullOrEmpty(LibraryName.Trim()))
                {
                    if (oUtil == null)
                        oUtil = new CUtility();

                    if (oUtil.UseSQLLibrary)
                    {
                        oHyDrawGenData.DeleteDatabase(LibraryName);
                    }
                    else
                    {
                        // The folder and everything under it is deleted if it is present, so a
                        // missing folder does not block removing the record.
                        if (Directory.Exists(oUtil.SymbolLibraryPath + "\\" + LibraryName))
                        {
                            Directory.Delete(oUtil.SymbolLibraryPath + "\\" + LibraryName, true);
                        }
                    }
                }

                //DELETE LIBRARY TABLE DATA
                oHyDrawGenData.DeleteLibrary(LibraryName);
            }
            catch (Exception ex)
            {
                MessageBox.Show(oResManager.GetString("FollowingErrorOccurredWhileDeletingTheLibrary") + Environment.NewLine + ex.Message, this.Text);
            }
        }

        /// <summary>
        /// Creates the storage, registers the library, and, when a manufacturer is chosen, trims
        /// the copied symbols to those linked to it. With oLibID 0 the library gets its own Symbols
        /// folder and uses its name as its path; otherwise it shares the parent's path.
        /// </summary>
        private void AddNewLibrary(string LibraryName, string ParentLibrary)
        {
            try
            {
                // The database name at index 0 is the schema source when a SQL database is
                // created.
                string GenDatabaseName = MExplorer.myLibrary.get_GetDatabaseName(0);
                int oLibID = MExplorer.myLibrary.get_GetLibraryIDByName(ParentLibrary);
                string LibPath = MExplorer.myLibrary.get_GetLibraryPathByLibraryID(oLibID);
                string DataPath = MExplorer.myLibrary.get_GetDatatPathByLibraryID(oLibID);
                String oMfgCode = string.Empty;
                // The manufacturer code is the combo's visible text; a blank code skips the import
                // step below.
                if (comboManufacturers.Text != null)
                    oMfgCode = comboManufacturers.Text.Trim();

                string NewDBPath;
                string strSourcePath;
                strSourcePath = oUtil.SymbolLibraryPath;

                //check if library folder already exist
                if (!Directory.Exists(strSourcePath + "\\" + LibraryName))
                {
                    Directory.CreateDirectory(strSourcePath + "\\" + LibraryName);
                }
                //set new database path
                NewDBPath = strSourcePath + "\\" + LibraryName + "\\MenuData\\" + LibraryName + ".mdb";

                //copy database file
                if (oUtil.UseSQLLibrary)
                {
                    // The empty SQL database is created first, then given the schema of
                    // GenDatabaseName.
                    oHyDrawGenData.CreateNewSQLDatabase(LibraryName);
                    //CREATE SCHEMA IN SQL DATABASE
                    oHyDrawGenData.CopyParentSchema(LibraryName, GenDatabaseName);

                }
                else
                {
                    if (!Directory.Exists(strSourcePath + "\\" + LibraryName + " MenuData"))
                    {
                        Directory.CreateDirectory(strSourcePath + "\\" + LibraryName + "\\MenuData");
                    }
                    // With no manufacturer, the blank template from the application's Templates
                    // folder is copied; with one, the parent's data file is copied so it can be
                    // filtered below. File.Copy without overwrite throws if the target exists,
                    // which the catch reports.
                    if (string.IsNullOrEmpty(oMfgCode.Trim()))
                    {
                        File.Copy(new ApplicationBase().Info.DirectoryPath + "\\Templates\\SymbolLibraryTemplate.mdb", NewDBPath);
                    }
                    else
                    {
                        File.Copy(DataPath, NewDBPath);
                    }
                }

                if (oLibID == 0)
                {
                    if (!Directory.Exists(strSourcePath + "\\" + LibraryName + " Symbols"))
                    {
                        Directory.CreateDirectory(strSourcePath + "\\" + LibraryName + "\\Symbols");
                    }
                    oHyDrawGenData.AddLibrary(LibraryName, LibraryName + ".mdb", LibraryName, 1, 0, oLibID);
                }
                else
                {
                    oHyDrawGenData.AddLibrary(LibraryName, LibraryName + ".mdb", LibPath, 1, 0, oLibID);
                }

                // The linked symbols are read through a separate ComponentData connection, then
                // the new library's database drops every other symbol name and any menu items left
                // unused. The status label is shown while this runs.
                if (!string.IsNullOrEmpty(oMfgCode.Trim()))
                {
                    this.lblImportStatus.Visible = true;
                    ComponentData oCompData;

                    oCompData = new ComponentData("", null, 0);
                    if (oCompData.oConn.State == System.Data.ConnectionState.Closed)
                        return;

                    DataTable objDT = oCompData.GetSymbolsLinkedToManufacturer(oMfgCode, oLibID);
                    oCompData.Dispose();
                    oCompData = null;

                    LibrariesData oLibData = new LibrariesData(NewDBPath, string.Empty, null, 0);
                    oLibData.DeleteSymbolNamesExcept(objDT);
                    oLibData.DeleteUnusedMenuItem();
                    oLibData.Dispose();
                    oLibData = null;
                    this.lblImportStatus.Visible = false;
                }
            }
            catch (Exception ex)
            {
                // Every failure, including a partly created library, ends in this message.
                MessageBox.Show(oResManager.GetString("FollowingErrorOccurredWhileAddingNewLibrary") + Environment.NewLine + ex.Message, this.Text);
            }
        }

        /// <summary>
        /// Creates a folder under SQLSymbolLibrary and a SQL database with copied schema, passing
        /// no source database name; it does nothing when UseSQLLibrary is off.
        /// </summary>
        private void CreateNewSQLLibrary(string LibraryName, string ParentLibrary)
        {
            if (oUtil.UseSQLLibrary)
            {
                string strSourcePath = oUtil.SQLSymbolLibrary;
                //check if library folder already exist
                if (!Directory.Exists(strSourcePath + "\\" + LibraryName))
                {
                    Directory.CreateDirectory(strSourcePath + "\\" + LibraryName);
                }

                //CREATE DATABASE IN SQL SERVER
                oHyDrawGenData.CreateNewSQLDatabase(LibraryName);
                //CREATE SCHEMA IN SQL DATABASE
                oHyDrawGenData.CopyParentSchema(LibraryName, null);
            }
        }

        /// <summary>
        /// Keys rejected by MExplorer.IsValidCharaterForFolderName are dropped, since the name
        /// becomes a folder and file name.
        /// </summary>
        private void TextBoxLibraryName_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (MExplorer.IsValidCharaterForFolderName(e.KeyChar) == false)
                e.Handled = true;
        }

        /// <summary>
        /// A non-empty name that differs from the Tag enables Add New and the parent combo; Rename
        /// is also enabled if a user library is selected and the name is not taken. A name equal to
        /// the Tag disables both. Example: selecting user library Foo sets Tag to Foo, and typing
        /// Foo2 enables Add New, plus Rename if Foo2 does not exist.
        /// </summary>
        private void TextBoxLibraryName_TextChanged(object sender, EventArgs e)
        {
            if (!string.IsNullOrEmpty(TextBoxLibraryName.Text.Trim()))
            {
                if ((TextBoxLibraryName.Text.Trim() ?? "") != ((TextBoxLibraryName.Tag.ToString().Trim()) ?? ""))
                {
                    if (ListLibraries.SelectedIndex >= 0)
                    {
                        if (oHyDrawGenData.isLibraryExist(TextBoxLibraryName.Text.Trim()) == false)
                        {
                            if (MExplorer.myLibrary.get_IsUserDataByInternalName(Conversions.ToString(this.ListLibraries.SelectedItem)))
                            {
                                ButtonRename.Enabled = true;
                            }
                            else
                            {
                                ButtonRename.Enabled = false;
                            }
                        }
                        else
                        {
                            ButtonRename.Enabled = false;
                        }
                    }
                    ButtonAddNew.Enabled = true;
                    comboParentLibrary.Enabled = true;
                }
                else
                {
                    ButtonAddNew.Enabled = false;
                    ButtonRename.Enabled = false;
                    comboParentLibrary.Enabled = false;
                }
            }
            else
            {
                ButtonAddNew.Enabled = false;
                ButtonRename.Enabled = false;
            }

            // Index 0 (None) or no selection clears and disables the manufacturer combo; a real
            // parent enables it while Add New is enabled.
            if (comboParentLibrary.SelectedIndex <= 0)
            {
                comboManufacturers.SelectedIndex = -1;
                comboManufacturers.Enabled = false;
            }
            else
            {
                if (comboManufacturers.Items.Count > 0)
                {
                    comboManufacturers.Enabled = ButtonAddNew.Enabled;
                }
            }

        }

        /// <summary>
        /// Applies the same rule as the end of TextBoxLibraryName_TextChanged when the parent
        /// changes.
        /// </summary>
        private void comboParentLibrary_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (comboParentLibrary.SelectedIndex <= 0)
            {
                comboManufacturers.SelectedIndex = -1;
                comboManufacturers.Enabled = false;
            }
            else
            {
                if (comboManufacturers.Items.Count > 0)
                {
                    comboManufacturers.Enabled = ButtonAddNew.Enabled;
                }
            }
        }

        /// <summary>
        /// Disposes the designer components only; the data connection is released in FormClosed.
        /// </summary>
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
        /// The Close button both sets DialogResult OK and calls ButtonOK_Click. Add New, Rename and
        /// Delete start disabled until a selection or typing enables them.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.ButtonCancel = new Button();
            this.ListLibraries = new ListBox();
            this.TextBoxLibraryName = new TextBox();
            this.Label1 = new Label();
            this.ButtonAddNew = new Button();
            this.ButtonDelete = new Button();
            this.Label2 = new Label();
            this.comboParentLibrary = new ComboBox();
            this.Label3 = new Label();
            this.comboManufacturers = new ComboBox();
            this.Label4 = new Label();
            this.lblImportStatus = new Label();
            this.ButtonRename = new Button();
            this.SuspendLayout();
            // 
            // ButtonCancel
            // 
            this.ButtonCancel.AccessibleName = "ButtonCancel";
            this.ButtonCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            this.ButtonCancel.DialogResult = DialogResult.OK;
            this.ButtonCancel.Location = new Point(302, 268);
            this.ButtonCancel.Name = "ButtonCancel";
            this.ButtonCancel.Size = new Size(75, 25);
            this.ButtonCancel.TabIndex = 4;
            this.ButtonCancel.Text = "Close";
            this.ButtonCancel.Click += new EventHandler(this.ButtonOK_Click);
            // 
            // ListLibraries
            // 
            this.ListLibraries.AccessibleName = "ListLibraries";
            this.ListLibraries.FormattingEnabled = true;
            this.ListLibraries.ItemHeight = 15;
            this.ListLibraries.Location = new Point(10, 26);
            this.ListLibraries.Name = "ListLibraries";
            this.ListLibraries.Size = new Size(178, 199);
            this.ListLibraries.TabIndex = 6;
            this.ListLibraries.SelectedIndexChanged += new EventHandler(this.ListLibraries_SelectedIndexChanged);
            // 
            // TextBoxLibraryName
            // 
            this.TextBoxLibraryName.AccessibleName = "TextBoxLibraryName";
            this.TextBoxLibraryName.Location = new Point(198, 26);
            this.TextBoxLibraryName.Name = "TextBoxLibraryName";
            this.TextBoxLibraryName.Size = new Size(178, 23);
            this.TextBoxLibraryName.TabIndex = 22;
            this.TextBoxLibraryName.Tag = "";
            this.TextBoxLibraryName.TextChanged += new EventHandler(this.TextBoxLibraryName_TextChanged);
            this.TextBoxLibraryName.KeyPress += new KeyPressEventHandler(this.TextBoxLibraryName_KeyPress);
            // 
            // Label1
            // 
            this.Label1.AccessibleName = "Label1";
            this.Label1.AutoSize = true;
            this.Label1.Location = new Point(195, 8);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(76, 15);
            this.Label1.TabIndex = 23;
            this.Label1.Text = "Library name";
            this.Label1.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // ButtonAddNew
            // 
            this.ButtonAddNew.AccessibleName = "ButtonAddNew";
            this.ButtonAddNew.Enabled = false;
            this.ButtonAddNew.Location = new Point(302, 96);
            this.ButtonAddNew.Name = "ButtonAddNew";
            this.ButtonAddNew.Size = new Size(75, 25);
            this.ButtonAddNew.TabIndex = 5;
            this.ButtonAddNew.Text = "Add New";
            this.ButtonAddNew.Click += new EventHandler(this.ButtAddNew_Click);
            // 
            // ButtonDelete
            // 
            this.ButtonDelete.AccessibleName = "ButtonDelete";
            this.ButtonDelete.Enabled = false;
            this.ButtonDelete.Location = new Point(9, 229);
            this.ButtonDelete.Name = "ButtonDelete";
            this.ButtonDelete.Size = new Size(75, 25);
            this.ButtonDelete.TabIndex = 5;
            this.ButtonDelete.Text = "Delete";
            this.ButtonDelete.Click += new EventHandler(this.ButtonDelete_Click);
            // 
            // Label2
            // 
            this.Label2.AccessibleName = "Label2";
            this.Label2.AutoSize = true;
            this.Label2.Location = new Point(7, 8);
            this.Label2.Name = "Label2";
            this.Label2.Size = new Size(51, 15);
            this.Label2.TabIndex = 23;
            this.Label2.Text = "Libraries";
            this.Label2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // comboParentLibrary
            // 
            this.comboParentLibrary.AccessibleName = "comboParentLibrary";
            this.comboParentLibrary.DropDownStyle = ComboBoxStyle.DropDownList;
            this.comboParentLibrary.FormattingEnabled = true;
            this.comboParentLibrary.Location = new Point(198, 69);
            this.comboParentLibrary.Name = "comboParentLibrary";
            this.comboParentLibrary.Size = new Size(178, 23);
            this.comboParentLibrary.TabIndex = 24;
            this.comboParentLibrary.SelectedIndexChanged += new EventHandler(this.comboParentLibrary_SelectedIndexChanged);
            // 
            // Label3
            // 
            this.Label3.AccessibleName = "Label3";
            this.Label3.AutoSize = true;
            this.Label3.Location = new Point(195, 51);
            this.Label3.Name = "Label3";
            this.Label3.Size = new Size(77, 15);
            this.Label3.TabIndex = 23;
            this.Label3.Text = "Parent library";
            this.Label3.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // comboManufacturers
            // 
            this.comboManufacturers.AccessibleName = "comboManufacturers";
            this.comboManufacturers.DropDownStyle = ComboBoxStyle.DropDownList;
            this.comboManufacturers.FormattingEnabled = true;
            this.comboManufacturers.Location = new Point(198, 153);
            this.comboManufacturers.Name = "comboManufacturers";
            this.comboManufacturers.Size = new Size(178, 23);
            this.comboManufacturers.TabIndex = 114;
            this.comboManufacturers.Visible = false;
            // 
            // Label4
            // 
            this.Label4.AccessibleName = "Label4";
            this.Label4.AutoSize = true;
            this.Label4.Location = new Point(195, 135);
            this.Label4.Name = "Label4";
            this.Label4.Size = new Size(134, 15);
            this.Label4.TabIndex = 23;
            this.Label4.Text = "Import symbol linked to";
            this.Label4.TextAlign = ContentAlignment.MiddleLeft;
            this.Label4.Visible = false;
            // 
            // lblImportStatus
            // 
            this.lblImportStatus.AccessibleName = "lblImportStatus";
            this.lblImportStatus.Font = new Font("Segoe UI", 9F, FontStyle.Italic, GraphicsUnit.Point, (byte)0);
            this.lblImportStatus.ForeColor = Color.Navy;
            this.lblImportStatus.Location = new Point(195, 189);
            this.lblImportStatus.Name = "lblImportStatus";
            this.lblImportStatus.Size = new Size(181, 32);
            this.lblImportStatus.TabIndex = 23;
            this.lblImportStatus.Text = "Importing symbols ...";
            this.lblImportStatus.TextAlign = ContentAlignment.MiddleLeft;
            this.lblImportStatus.Visible = false;
            // 
            // ButtonRename
            // 
            this.ButtonRename.AccessibleName = "ButtonRename";
            this.ButtonRename.Enabled = false;
            this.ButtonRename.Location = new Point(222, 96);
            this.ButtonRename.Name = "ButtonRename";
            this.ButtonRename.Size = new Size(75, 25);
            this.ButtonRename.TabIndex = 5;
            this.ButtonRename.Text = "Rename";
            this.ButtonRename.Click += new EventHandler(this.ButtonRename_Click);
            // 
            // fManageSymbolLibrary
            // 
            this.AccessibleName = "fManageSymbolLibrary";
            this.AutoScaleDimensions = new SizeF(96F, 96F);
            this.AutoScaleMode = AutoScaleMode.Dpi;
            this.ClientSize = new Size(386, 302);
            this.Controls.Add(this.comboManufacturers);
            this.Controls.Add(this.comboParentLibrary);
            this.Controls.Add(this.TextBoxLibraryName);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.lblImportStatus);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.ListLibraries);
            this.Controls.Add(this.ButtonRename);
            this.Controls.Add(this.ButtonAddNew);
            this.Controls.Add(this.ButtonDelete);
            this.Controls.Add(this.ButtonCancel);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fManageSymbolLibrary";
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "Manage Symbol Library";
            this.FormClosed += new FormClosedEventHandler(this.fManageSymbolLibrary_FormClosed);
            this.Load += new EventHandler(this.fManageSymbolLibrary_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
