/*
 * Picks the component type for the selected rows of the import review grid, from the application's
 * types: those with symbols when component model data is imported, the others when not.
 */
using System.Data;
using FenroVel;
using VestLocalization;

namespace VelraLor
{
    public class FAssignComponentType : FPicker
    {
        private static ResManager resManager;

        public static void SetResourceManager(ResManager oResourceManager)
        {
            resManager = oResourceManager;
        }

        public FAssignComponentType(int applicationId, bool importComponentModelData)
        {
            Name = "FAssignComponentType";
            Text = "Assign Component Type";
            var componentData = new ComponentData("", null, 0);
            foreach (DataRow row in componentData.GetAllComponentType(applicationId, importComponentModelData).Rows)
            {
                LstItems.Items.Add(row["ComponentType"].ToString());
            }
            componentData.Dispose();
            Localize(resManager);
        }
    }
}
