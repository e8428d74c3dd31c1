// Lets the user pick a component type of one application from the local component data; AssignComponentType
// uses it to map a server component type that the local data lacks.
using System.Drawing;
using System.Windows.Forms;
using FenroVel;
using VestLocalization;

namespace GarleFen
{
    public class SelectComponentType : Form
    {
        private static ResManager resManager;
        private readonly ListBox lstComponentTypes = new ListBox();

        public static void SetResourceManager(ResManager oResManager)
        {
            resManager = oResManager;
        }

        /// <summary>The chosen component type name, or null when none is chosen.</summary>
        public new string SelectedItem
        {
            get { return (string)lstComponentTypes.SelectedItem; }
        }

        public SelectComponentType(int appType)
        {
            Text = resManager.GetString("ComponentType");
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ClientSize = new Size(300, 340);
            lstComponentTypes.Location = new Point(12, 12);
            lstComponentTypes.Size = new Size(276, 280);
            using (ComponentData compData = new ComponentData())
            {
                // The list is null when there is none.
                foreach (string type in compData.GetComponentTypeList(appType, false, false) ?? new string[0])
                    if (type != null)
                        lstComponentTypes.Items.Add(type);
            }
            var butOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(132, 304), Size = new Size(75, 26), Enabled = false };
            var butCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(213, 304), Size = new Size(75, 26) };
            lstComponentTypes.SelectedIndexChanged += (sender, e) => butOK.Enabled = lstComponentTypes.SelectedItem != null;
            lstComponentTypes.DoubleClick += (sender, e) => { if (lstComponentTypes.SelectedItem != null) DialogResult = DialogResult.OK; };
            Controls.AddRange(new Control[] { lstComponentTypes, butOK, butCancel });
            AcceptButton = butOK;
            CancelButton = butCancel;
        }
    }

    /// <summary>The kinds of application data a dialog works on.</summary>
    public enum AppType
    {
        Symbols
    }
}
