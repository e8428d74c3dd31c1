/*
 * Picks the library property that a spreadsheet column is mapped to: the model properties, or the
 * connection line properties on the connection path. Both are listed by display name.
 */
using System.Data;
using System.Windows.Forms;
using FenroVel;
using VestLocalization;

namespace VelraLor
{
    public class FProperties : FPicker
    {
        private static ResManager resManager;
        private readonly DataTable properties;

        public static void SetResourceManager(ResManager oResourceManager)
        {
            resManager = oResourceManager;
        }

        public FProperties() : this(false, null)
        {
        }

        /// <summary>Connectors is the wizard's connector combo on the connection path.</summary>
        public FProperties(bool isConnection, ComboBox connectors)
        {
            Name = "FProperties";
            Text = "Select Property";
            if (isConnection)
            {
                var connectionData = new ConnectionLineData("", null, 0);
                properties = connectionData.GetProperties();
                connectionData.Dispose();
            }
            else
            {
                var componentData = new ComponentData("", null, 0);
                properties = componentData.GetProperties();
                componentData.Dispose();
            }
            foreach (DataRow row in properties.Rows)
            {
                LstItems.Items.Add(row["DisplayName"].ToString());
            }
            Localize(resManager);
        }

        /// <summary>The internal name of the picked property, or null when none is selected.</summary>
        public string InternalName()
        {
            return LstItems.SelectedIndex < 0 ? null : properties.Rows[LstItems.SelectedIndex]["InternalName"].ToString();
        }
    }
}
