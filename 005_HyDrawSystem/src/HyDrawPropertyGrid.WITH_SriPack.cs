/*
 * Forwards the grid's fetch and delete clicks to the panel's own events, raising them with the
 * panel itself as sender. It also switches the delete button on or off according to the type of
 * the selected grid item. The constructor builds the controls first, then localizes their captions
 * and the panel's title.
 */
using System.Windows.Forms;

using System;

namespace HyDrawSystem
{
    partial class HyDrawPropertyGrid
    {
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            // Managed components are released only on an explicit Dispose, not during
            // finalization.
            if (disposing && components != null)
            {
                components.Dispose();
            }

            // The base class runs in every case, so its own controls are released too.
            base.Dispose(disposing);
        }

        private bool VarModelDataSaveVisible = true;
        private bool VarModelFetchDataVisible = true;
        private bool VarAcessGridVisible = true;
        private bool VarEnvGridVisible = true;
        private bool VarConfCardgeEnabled = true;
        private bool VarIncludeinPartListVisible = true;

        private string SymbolLibraryPath = string.Empty;
        private VestLocalization.ResManager resManager = new VestLocalization.ResManager();

        public HyDrawPropertyGrid()
        {
            InitializeComponent();
            string localizedText = this.Text;
            // A property cannot be passed by ref, so the title is copied to a local, localized,
            // then written back.
            resManager.UpdateFromResourceFile(this.Controls, ref localizedText);
            this.Text = localizedText;
        }

        private void PropLinkedCADFiles_DeleteButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            // The selected item passes through unchanged, and with no subscriber the
            // null-conditional call does nothing.
            CADFilesDeleteButtonClick?.Invoke(this, e, SelectedItem);
        }

        private void PropLinkedCADFiles_FetchButtonClick(object sender, EventArgs e)
        {
            CADFilesFetchButtonClick?.Invoke(this, e);
        }

        private void PropLinkedDocument_FetchButtonClick(object sender, EventArgs e)
        {
            DocumentFetchButtonClick?.Invoke(this, e);
        }

        private void PropLinkedDataGrid_DeleteButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            // A delete from this grid raises the document delete event, not the CAD files one.
            DocumentDeleteButtonClick?.Invoke(this, e, SelectedItem);
        }

        private void PropLinkedCADFiles_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            // Deleting is allowed only for linked documents or data, and any other selection
            // disables the button again.
            if (e.NewSelection.Value is LinkedDocument || e.NewSelection.Value is LinkedData)
            {
                PropLinkedCADFiles.DeleteButton.Enabled = true;
            }
            else
            {
                PropLinkedCADFiles.DeleteButton.Enabled = false;
            }
        }
    }
}
