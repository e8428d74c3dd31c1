/*
 * Picks the spreadsheet column that holds the component type, from the columns chosen for import.
 */
using System.Collections.Generic;
using VestLocalization;

namespace VelraLor
{
    public class FSelectColumn : FPicker
    {
        private static ResManager resManager;

        public static void SetResourceManager(ResManager oResourceManager)
        {
            resManager = oResourceManager;
        }

        public FSelectColumn(List<string> columns)
        {
            Name = "FSelectColumn";
            Text = "Select Column";
            foreach (string column in columns)
            {
                LstItems.Items.Add(column);
            }
            Localize(resManager);
        }

        /// <summary>The position of the picked column in the list given, or -1.</summary>
        public int selectedIndex()
        {
            return LstItems.SelectedIndex;
        }
    }
}
