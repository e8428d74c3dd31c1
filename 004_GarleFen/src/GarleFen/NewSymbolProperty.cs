/*
 * Shows a new symbol's details, which the constructor stores but only EnterValues puts into the
 * value labels; Load localizes the captions and title, and Escape closes the dialog.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace GarleFen
{
    public partial class NewSymbolProperty : System.Windows.Forms.Form
    {
        public NewSymbolProperty(DateTime DateCreated, string SymbolName, string ComponentType, string PhysicalPath)
        {

            // This call is required by the Windows Form Designer.
            InitializeComponent();

            // Add any initialization after the InitializeComponent() call.
            this.DC = DateCreated;
            this.SN = SymbolName;
            this.CT = ComponentType;
            this.PP = PhysicalPath;
        }

        private DateTime DC;
        private string SN;
        private string CT;
        private string PP;

        /// <summary>
        /// Fills the value labels from the stored fields; the constructor does not, so callers must
        /// call this for the details to appear.
        /// </summary>
        public void EnterValues()
        {
            // Formatted with the current culture's date and time pattern.
            this.LblDC.Text = DC.ToString();
            this.LblSN.Text = SN;
            this.LblCT.Text = CT;
            this.LblPP.Text = PP;
        }

        private void NewSymbolProperty_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Escape)
            {
                this.Close();
            }
        }

        private void NewSymbolProperty_Load(object sender, EventArgs e)
        {
            // A property cannot be passed by ref, so the title goes through a local and is written
            // back.
            string caption = this.Text;
            MyResManager.UpdateFromResourceFile(this.Controls, ref caption);
            this.Text = caption;
        }
    }
}
