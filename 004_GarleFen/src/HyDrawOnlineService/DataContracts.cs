// Data types that the online service exchanges with this program, with the members its callers use.
using System.Xml;
using System.Xml.Serialization;

namespace HyDrawOnlineService
{
    /// <summary>A DataTable as the service sends it: its XML schema, then its rows as a diffgram.</summary>
    [XmlType(Namespace = "http://tempuri.org/")]
    public partial class DataTableXml
    {
        [XmlAnyElement(Namespace = "http://www.w3.org/2001/XMLSchema", Order = 0)]
        public XmlElement Any;
        [XmlAnyElement(Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1", Order = 1)]
        public XmlElement Any1;
    }

    /// <summary>The thumbnail (GIF) of a new or changed symbol and the server menu node it sits under.</summary>
    [XmlType(Namespace = "http://tempuri.org/")]
    public partial class ImageData
    {
        public string DrawingName { get; set; }
        public string Path { get; set; }
        public byte[] Image { get; set; }
        public int NodeID { get; set; }
        public bool IsNewSymbols { get; set; }
        public bool IsUpdated { get; set; }
        public bool IsUserModify { get; set; }
    }

    /// <summary>The drawing file (.dwg, or .vss for Visio) of a symbol.</summary>
    [XmlType(Namespace = "http://tempuri.org/")]
    public partial class VisioFilesData
    {
        public string Path { get; set; }
        public string Drawingname { get; set; }
        public byte[] VisioFile { get; set; }
    }

    /// <summary>One page-data row of a symbol, every value as text.</summary>
    [XmlType(Namespace = "http://tempuri.org/")]
    public partial class DTOMenuData
    {
        public string DrawingName { get; set; }
        public string NodeID { get; set; }
        public string Path { get; set; }
        public string IsStackable { get; set; }
        public string ComponentTypeID { get; set; }
        public string ApplicationID { get; set; }
        public string DateCreated { get; set; }
        public string DateModified { get; set; }
        public string DisplayOrder { get; set; }
        public string ModifiedBy { get; set; }
        public string VESTModified { get; set; }
    }
}
