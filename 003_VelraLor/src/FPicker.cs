/*
 * The layout that the wizard's three pickers share (FProperties, FSelectColumn,
 * FAssignComponentType): a list of names with OK and Cancel. A double click on a name picks it.
 */
using System.Drawing;
using System.Windows.Forms;

namespace VelraLor
{
    public class FPicker : Form
    {
        internal ListBox LstItems;
        internal Button BtnOK;
        internal Button BtnCancel;

        protected FPicker()
        {
            InitializeComponent();
        }

        /// <summary>The picked name, or null when none is selected.</summary>
        public string selectedvalue()
        {
            // The index test comes first because SelectedItem is null with nothing selected, and
            // calling ToString on it would throw.
            return LstItems.SelectedIndex < 0 ? null : LstItems.SelectedItem.ToString();
        }

        /// <summary>Localizes the captions once the subclass has set them.</summary>
        protected void Localize(VestLocalization.ResManager resManager)
        {
            string formText = Text;
            // A property can't be passed by ref, so the caption goes through a local that the
            // resource manager may rewrite before it is put back.
            resManager.UpdateFromResourceFile(Controls, ref formText);
            Text = formText;
        }

        private void LstItems_DoubleClick(object sender, System.EventArgs e)
        {
            // A double click with nothing selected leaves the dialog open; otherwise setting
            // DialogResult closes a modal dialog with OK.
            if (LstItems.SelectedIndex >= 0)
            {
                DialogResult = DialogResult.OK;
            }
        }

        private void InitializeComponent()
        {
            LstItems = new ListBox();
            BtnOK = new Button();
            BtnCancel = new Button();
            SuspendLayout();
            LstItems.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            LstItems.IntegralHeight = false;
            LstItems.Location = new Point(8, 8);
            LstItems.Name = "LstItems";
            LstItems.Size = new Size(268, 280);
            LstItems.DoubleClick += LstItems_DoubleClick;
            BtnOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            BtnOK.DialogResult = DialogResult.OK;
            BtnOK.Location = new Point(120, 296);
            BtnOK.Name = "BtnOK";
            BtnOK.Size = new Size(75, 23);
            BtnOK.Text = "OK";
            BtnCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            BtnCancel.DialogResult = DialogResult.Cancel;
            BtnCancel.Location = new Point(201, 296);
            BtnCancel.Name = "BtnCancel";
            BtnCancel.Size = new Size(75, 23);
            BtnCancel.Text = "Cancel";
            AcceptButton = BtnOK;
            CancelButton = BtnCancel;
            ClientSize = new Size(284, 327);
            Controls.Add(LstItems);
            Controls.Add(BtnOK);
            Controls.Add(BtnCancel);
            MinimizeBox = false;
            MaximizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            ResumeLayout(false);
        }
    }
}
