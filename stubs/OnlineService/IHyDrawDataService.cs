// Stand-in for the online symbol data service (an outside server that cannot be had here): the contract of
// the operations that 004_GarleFen's Web Update calls, with the same actions, element names and data types.
using System.Data;
using System.ServiceModel;
using System.Xml.Serialization;

namespace OnlineService
{
    /// <summary>
    /// These are the message shapes used by the service operations. Each request and response is a
    /// wrapped message in the tempuri.org namespace, whose body members are written in their Order.
    /// Every operation uses XmlSerializer, so tables, arrays and the data classes below travel as
    /// XML elements named after their public fields and properties. Object arrays of drawing names
    /// are declared as a known type on each operation. Requests carry the library name, the symbol
    /// lists or drawing names, and flags that choose between whole-library and named-drawing
    /// updates and between .vss and .dwg files.
    /// </summary>
    [ServiceContract(Namespace = "http://tempuri.org/")]
    public interface IHyDrawDataService
    {
        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newByLibraryName", ReplyAction = "http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newByLibraryNameResponse")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        GetNumberOfUpdates_newByLibraryNameResponse GetNumberOfUpdates_newByLibraryName(GetNumberOfUpdates_newByLibraryNameRequest request);

        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/FetchMenuDataTable", ReplyAction = "http://tempuri.org/IHyDrawDataService/FetchMenuDataTableResponse")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        FetchMenuDataTableResponse FetchMenuDataTable(FetchMenuDataTableRequest request);

        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/FetchImages_2025", ReplyAction = "http://tempuri.org/IHyDrawDataService/FetchImages_2025Response")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        FetchImages_2025Response FetchImages_2025(FetchImages_2025Request request);

        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol_UNI", ReplyAction = "http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol_UNIResponse")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        GetComponentTypesWithSymbol_UNIResponse GetComponentTypesWithSymbol_UNI(GetComponentTypesWithSymbol_UNIRequest request);

        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_2025", ReplyAction = "http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_2025Response")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        FetchNewVisioFiles_2025Response FetchNewVisioFiles_2025(FetchNewVisioFiles_2025Request request);

        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_2025", ReplyAction = "http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_2025Response")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        FetchUpdatedVisioFiles_2025Response FetchUpdatedVisioFiles_2025(FetchUpdatedVisioFiles_2025Request request);

        [OperationContract(Action = "http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerDate_2025", ReplyAction = "http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerDate_2025Response")]
        [XmlSerializerFormat(SupportFaults = true), ServiceKnownType(typeof(object[]))]
        FetchDatabaseForModifiedSymbolsAndServerDate_2025Response FetchDatabaseForModifiedSymbolsAndServerDate_2025(FetchDatabaseForModifiedSymbolsAndServerDate_2025Request request);
    }

    [MessageContract(WrapperName = "GetNumberOfUpdates_newByLibraryName", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class GetNumberOfUpdates_newByLibraryNameRequest
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string LibraryName;
    }
    [MessageContract(WrapperName = "GetNumberOfUpdates_newByLibraryNameResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class GetNumberOfUpdates_newByLibraryNameResponse
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public DataTable GetNumberOfUpdates_newByLibraryNameResult;
    }
    [MessageContract(WrapperName = "FetchMenuDataTable", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchMenuDataTableRequest
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)] public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)] public string DiskID;
    }
    [MessageContract(WrapperName = "FetchMenuDataTableResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchMenuDataTableResponse
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public DataTable FetchMenuDataTableResult;
    }
    [MessageContract(WrapperName = "FetchImages_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchImages_2025Request
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)] public DTOMenuData[] NewSymbols;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)] public DTOMenuData[] ModifiedSymbols;
    }
    [MessageContract(WrapperName = "FetchImages_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchImages_2025Response
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public ImageData[] FetchImages_2025Result;
    }
    [MessageContract(WrapperName = "GetComponentTypesWithSymbol_UNI", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class GetComponentTypesWithSymbol_UNIRequest
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)] public int ApplicationID;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)] public bool IsUserData;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)] public string Language;
    }
    [MessageContract(WrapperName = "GetComponentTypesWithSymbol_UNIResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class GetComponentTypesWithSymbol_UNIResponse
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public DataTable GetComponentTypesWithSymbol_UNIResult;
    }
    [MessageContract(WrapperName = "FetchNewVisioFiles_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchNewVisioFiles_2025Request
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)] public object[] DrawingNames;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)] public bool IsWholeLibUpdated;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)] public DTOMenuData[] NewSymbols;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)] public bool IsVisioFile;
    }
    [MessageContract(WrapperName = "FetchNewVisioFiles_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchNewVisioFiles_2025Response
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public VisioFilesData[] FetchNewVisioFiles_2025Result;
    }
    [MessageContract(WrapperName = "FetchUpdatedVisioFiles_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchUpdatedVisioFiles_2025Request
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)] public object[] DrawingNames;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)] public bool IsWholeLibUpdated;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)] public DTOMenuData[] ModifiedSymbols;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)] public bool IsVisioFile;
    }
    [MessageContract(WrapperName = "FetchUpdatedVisioFiles_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchUpdatedVisioFiles_2025Response
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public VisioFilesData[] FetchUpdatedVisioFiles_2025Result;
    }
    [MessageContract(WrapperName = "FetchDatabaseForModifiedSymbolsAndServerDate_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchDatabaseForModifiedSymbolsAndServerDate_2025Request
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)] public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)] public object[] DrawingNames;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)] public bool IsWholeLibUpdated;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)] public string DiskID;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 5)] public DTOMenuData[] ModifiedSymbols;
    }
    [MessageContract(WrapperName = "FetchDatabaseForModifiedSymbolsAndServerDate_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class FetchDatabaseForModifiedSymbolsAndServerDate_2025Response
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)] public DataTable FetchDatabaseForModifiedSymbolsAndServerDate_2025Result;
    }

    [XmlType(Namespace = "http://tempuri.org/")]
    public class ImageData
    {
        public string DrawingName { get; set; }
        public string Path { get; set; }
        public byte[] Image { get; set; }
        public int NodeID { get; set; }
        public bool IsNewSymbols { get; set; }
        public bool IsUpdated { get; set; }
        public bool IsUserModify { get; set; }
    }

    [XmlType(Namespace = "http://tempuri.org/")]
    public class VisioFilesData
    {
        public string Path { get; set; }
        public string Drawingname { get; set; }
        public byte[] VisioFile { get; set; }
    }

    /// <summary>
    /// Every field is a string, numbers and dates included.
    /// </summary>
    [XmlType(Namespace = "http://tempuri.org/")]
    public class DTOMenuData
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
