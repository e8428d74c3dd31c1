/*
 * The column-to-property mappings that the Import from Excel wizard saves with XmlSerializer
 * (ImportModelDataProperty.xml and ImportConnectionProperty.xml in the local settings folder) and
 * reads back the next time, so that a column keeps the property it was mapped to.
 */
namespace VelraLor
{
    /// <summary>Model import mappings and the name of the column that holds the component type.</summary>
    public class PropertySettings
    {
        public string ComponentType = string.Empty;
        public PropertyFormats propertyFormats = new PropertyFormats();
    }

    /// <summary>Connection import mappings.</summary>
    public class ConnectionPropertySettings
    {
        public PropertyFormats propertyFormats = new PropertyFormats();
    }

    /// <summary>One entry per mapping grid row; a hidden row leaves a null entry.</summary>
    public class PropertyFormats
    {
        public Columns[] Columns;

        public int Count
        {
            get { return Columns == null ? 0 : Columns.Length; }
        }
    }

    /// <summary>A spreadsheet column and the property it is mapped to.</summary>
    public class Columns
    {
        public string ColumnName;
        public string ColumnInternalName;
        public string HyDrawPropertyName;
    }
}
