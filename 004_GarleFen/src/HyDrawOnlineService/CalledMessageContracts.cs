// Message wrappers of the online service operations that this program calls, shaped as its callers build
// and read them: the request takes the values in the order the callers pass them, the response carries the
// operation's result (a DataTable travels as its XML schema and diffgram).
using System.ServiceModel;

namespace HyDrawOnlineService
{
    [MessageContract(WrapperName = "GetNumberOfUpdates_newByLibraryName", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetNumberOfUpdates_newByLibraryNameRequest
    {
        /// <summary>
        /// Order numbers put the body members in sequence inside the wrapper element, and the
        /// namespace repeats the wrapper's, so each child is written and read as an element of that
        /// namespace.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        /// <summary>
        /// The empty constructor leaves LibraryName null until a caller sets the field.
        /// </summary>
        public GetNumberOfUpdates_newByLibraryNameRequest() { }
        /// <summary>
        /// The parameter shares the field's name, so the this qualifier is what sends the value to
        /// the field; without it the parameter would assign to itself and the field would stay
        /// null.
        /// </summary>
        public GetNumberOfUpdates_newByLibraryNameRequest(string LibraryName) { this.LibraryName = LibraryName; }
    }
    [MessageContract(WrapperName = "GetNumberOfUpdates_newByLibraryNameResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetNumberOfUpdates_newByLibraryNameResponse
    {
        /// <summary>
        /// The reply carries a single member whose element name is the operation name with Result
        /// appended; it stays null until a value is read or assigned.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public DataTableXml GetNumberOfUpdates_newByLibraryNameResult;
        public GetNumberOfUpdates_newByLibraryNameResponse() { }
        /// <summary>
        /// This constructor sets the single result field; the empty one leaves it null.
        /// </summary>
        public GetNumberOfUpdates_newByLibraryNameResponse(DataTableXml GetNumberOfUpdates_newByLibraryNameResult) { this.GetNumberOfUpdates_newByLibraryNameResult = GetNumberOfUpdates_newByLibraryNameResult; }
    }
    [MessageContract(WrapperName = "FetchMenuDataTable", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchMenuDataTableRequest
    {
        /// <summary>
        /// Three strings in a fixed order; since they share a type, the constructor accepts them in
        /// any order without a compile error, and a swapped serial number and disk ID go out under
        /// each other's element names.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string LibraryName;
        /// <summary>
        /// DiskID comes last here, at Order 2.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public string DiskID;
        public FetchMenuDataTableRequest() { }
        /// <summary>
        /// Example: new FetchMenuDataTableRequest(s, l, d) writes SerialNo at Order 0, LibraryName
        /// at 1 and DiskID at 2, matching the constructor's parameter order.
        /// </summary>
        public FetchMenuDataTableRequest(string SerialNo, string LibraryName, string DiskID) { this.SerialNo = SerialNo; this.LibraryName = LibraryName; this.DiskID = DiskID; }
    }
    [MessageContract(WrapperName = "FetchMenuDataTableResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchMenuDataTableResponse
    {
        /// <summary>
        /// The menu reply follows the same one-member pattern, a DataTableXml under
        /// FetchMenuDataTableResult.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public DataTableXml FetchMenuDataTableResult;
        public FetchMenuDataTableResponse() { }
        public FetchMenuDataTableResponse(DataTableXml FetchMenuDataTableResult) { this.FetchMenuDataTableResult = FetchMenuDataTableResult; }
    }
    [MessageContract(WrapperName = "FetchImages_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchImages_2025Request
    {
        /// <summary>
        /// The image request names the library and then sends two symbol lists, new ones before
        /// modified ones.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        /// <summary>
        /// An array left null differs from an empty array, which has zero items; the constructor
        /// passes whichever the caller gives without replacing null.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public DTOMenuData[] NewSymbols;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public DTOMenuData[] ModifiedSymbols;
        public FetchImages_2025Request() { }
        /// <summary>
        /// Both list parameters have the same type, so swapping NewSymbols and ModifiedSymbols
        /// compiles and sends each list under the other's element.
        /// </summary>
        public FetchImages_2025Request(string LibraryName, DTOMenuData[] NewSymbols, DTOMenuData[] ModifiedSymbols) { this.LibraryName = LibraryName; this.NewSymbols = NewSymbols; this.ModifiedSymbols = ModifiedSymbols; }
    }
    [MessageContract(WrapperName = "FetchImages_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchImages_2025Response
    {
        /// <summary>
        /// The reply is an array of ImageData, not a table, and is null until a value is assigned.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public ImageData[] FetchImages_2025Result;
        public FetchImages_2025Response() { }
        public FetchImages_2025Response(ImageData[] FetchImages_2025Result) { this.FetchImages_2025Result = FetchImages_2025Result; }
    }
    [MessageContract(WrapperName = "GetComponentTypesWithSymbol_UNI", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetComponentTypesWithSymbol_UNIRequest
    {
        /// <summary>
        /// This variant of the component type query adds a serial number, a user-data flag and a
        /// language around the application ID, which therefore sits at Order 1 here but at Order 0
        /// in the plain request.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public int ApplicationID;
        /// <summary>
        /// A bool can't be null, so an unset IsUserData is sent as false.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public bool IsUserData;
        /// <summary>
        /// Language travels as free text; nothing here restricts its value.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)]
        public string Language;
        public GetComponentTypesWithSymbol_UNIRequest() { }
        /// <summary>
        /// The constructor takes the four values in wire order: serial number, application ID,
        /// user-data flag, language.
        /// </summary>
        public GetComponentTypesWithSymbol_UNIRequest(string SerialNo, int ApplicationID, bool IsUserData, string Language) { this.SerialNo = SerialNo; this.ApplicationID = ApplicationID; this.IsUserData = IsUserData; this.Language = Language; }
    }
    [MessageContract(WrapperName = "GetComponentTypesWithSymbol_UNIResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetComponentTypesWithSymbol_UNIResponse
    {
        /// <summary>
        /// The _UNI reply has the same DataTableXml type as the plain query's reply, so code
        /// reading either can share handling of the result.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public DataTableXml GetComponentTypesWithSymbol_UNIResult;
        public GetComponentTypesWithSymbol_UNIResponse() { }
        public GetComponentTypesWithSymbol_UNIResponse(DataTableXml GetComponentTypesWithSymbol_UNIResult) { this.GetComponentTypesWithSymbol_UNIResult = GetComponentTypesWithSymbol_UNIResult; }
    }
    [MessageContract(WrapperName = "GetComponentTypesWithSymbol", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetComponentTypesWithSymbolRequest
    {
        /// <summary>
        /// The plain query sends only the application ID, an int that is 0 when the field is left
        /// unset.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public int ApplicationID;
        public GetComponentTypesWithSymbolRequest() { }
        /// <summary>
        /// Example: new GetComponentTypesWithSymbolRequest(3) sends ApplicationID 3 as the only
        /// body member.
        /// </summary>
        public GetComponentTypesWithSymbolRequest(int ApplicationID) { this.ApplicationID = ApplicationID; }
    }
    [MessageContract(WrapperName = "GetComponentTypesWithSymbolResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetComponentTypesWithSymbolResponse
    {
        /// <summary>
        /// Only the element name, taken from the operation, tells this reply apart from the _UNI
        /// one.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public DataTableXml GetComponentTypesWithSymbolResult;
        public GetComponentTypesWithSymbolResponse() { }
        public GetComponentTypesWithSymbolResponse(DataTableXml GetComponentTypesWithSymbolResult) { this.GetComponentTypesWithSymbolResult = GetComponentTypesWithSymbolResult; }
    }
    [MessageContract(WrapperName = "FetchNewVisioFiles_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchNewVisioFiles_2025Request
    {
        /// <summary>
        /// The new-file and updated-file requests share this five-member layout; they differ only
        /// in the fourth member, NewSymbols here and ModifiedSymbols in the other.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        /// <summary>
        /// DrawingNames is an array of object rather than string, so the compiler accepts items of
        /// any type in it.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public object[] DrawingNames;
        /// <summary>
        /// IsWholeLibUpdated is a bool at Order 2 and goes out as false unless set.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public bool IsWholeLibUpdated;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)]
        public DTOMenuData[] NewSymbols;
        /// <summary>
        /// IsVisioFile comes last, at Order 4, and is false unless set.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)]
        public bool IsVisioFile;
        public FetchNewVisioFiles_2025Request() { }
        /// <summary>
        /// Two bools sit in this parameter list, IsWholeLibUpdated third and IsVisioFile fifth;
        /// passing them in each other's place compiles and sends the wrong flag under each name.
        /// </summary>
        public FetchNewVisioFiles_2025Request(string LibraryName, object[] DrawingNames, bool IsWholeLibUpdated, DTOMenuData[] NewSymbols, bool IsVisioFile) { this.LibraryName = LibraryName; this.DrawingNames = DrawingNames; this.IsWholeLibUpdated = IsWholeLibUpdated; this.NewSymbols = NewSymbols; this.IsVisioFile = IsVisioFile; }
    }
    [MessageContract(WrapperName = "FetchNewVisioFiles_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchNewVisioFiles_2025Response
    {
        /// <summary>
        /// The reply is an array of VisioFilesData, null until assigned.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public VisioFilesData[] FetchNewVisioFiles_2025Result;
        public FetchNewVisioFiles_2025Response() { }
        public FetchNewVisioFiles_2025Response(VisioFilesData[] FetchNewVisioFiles_2025Result) { this.FetchNewVisioFiles_2025Result = FetchNewVisioFiles_2025Result; }
    }
    [MessageContract(WrapperName = "FetchUpdatedVisioFiles_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchUpdatedVisioFiles_2025Request
    {
        /// <summary>
        /// Like the new-file request, LibraryName opens the body at Order 0.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public object[] DrawingNames;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public bool IsWholeLibUpdated;
        /// <summary>
        /// ModifiedSymbols takes the place that NewSymbols holds in the new-file request, at the
        /// same Order 3.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)]
        public DTOMenuData[] ModifiedSymbols;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)]
        public bool IsVisioFile;
        public FetchUpdatedVisioFiles_2025Request() { }
        /// <summary>
        /// Same parameter order as the new-file constructor, so a call can move between the two by
        /// changing only the class name and the meaning of the fourth argument.
        /// </summary>
        public FetchUpdatedVisioFiles_2025Request(string LibraryName, object[] DrawingNames, bool IsWholeLibUpdated, DTOMenuData[] ModifiedSymbols, bool IsVisioFile) { this.LibraryName = LibraryName; this.DrawingNames = DrawingNames; this.IsWholeLibUpdated = IsWholeLibUpdated; this.ModifiedSymbols = ModifiedSymbols; this.IsVisioFile = IsVisioFile; }
    }
    [MessageContract(WrapperName = "FetchUpdatedVisioFiles_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchUpdatedVisioFiles_2025Response
    {
        /// <summary>
        /// Same reply type as the new-file fetch, an array of VisioFilesData.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public VisioFilesData[] FetchUpdatedVisioFiles_2025Result;
        public FetchUpdatedVisioFiles_2025Response() { }
        public FetchUpdatedVisioFiles_2025Response(VisioFilesData[] FetchUpdatedVisioFiles_2025Result) { this.FetchUpdatedVisioFiles_2025Result = FetchUpdatedVisioFiles_2025Result; }
    }
    [MessageContract(WrapperName = "FetchDatabaseForModifiedSymbolsAndServerDate_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchDatabaseForModifiedSymbolsAndServerDate_2025Request
    {
        /// <summary>
        /// The database fetches for modified and for new symbols share this six-member layout,
        /// starting with the serial number and library name like the menu request.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string LibraryName;
        /// <summary>
        /// DrawingNames is the same object array as in the Visio file requests, here at Order 2
        /// because SerialNo takes Order 0.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public object[] DrawingNames;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)]
        public bool IsWholeLibUpdated;
        /// <summary>
        /// DiskID sits at Order 4 here, after the drawing names and flag, whereas in the menu
        /// request it is the third of three members.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)]
        public string DiskID;
        /// <summary>
        /// The symbol list is last; the new-symbol request has NewSymbols in this slot.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 5)]
        public DTOMenuData[] ModifiedSymbols;
        public FetchDatabaseForModifiedSymbolsAndServerDate_2025Request() { }
        /// <summary>
        /// SerialNo and LibraryName are adjacent strings in this signature, so swapping them
        /// compiles, while DiskID is kept apart from them by the array and the flag.
        /// </summary>
        public FetchDatabaseForModifiedSymbolsAndServerDate_2025Request(string SerialNo, string LibraryName, object[] DrawingNames, bool IsWholeLibUpdated, string DiskID, DTOMenuData[] ModifiedSymbols) { this.SerialNo = SerialNo; this.LibraryName = LibraryName; this.DrawingNames = DrawingNames; this.IsWholeLibUpdated = IsWholeLibUpdated; this.DiskID = DiskID; this.ModifiedSymbols = ModifiedSymbols; }
    }
    [MessageContract(WrapperName = "FetchDatabaseForModifiedSymbolsAndServerDate_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchDatabaseForModifiedSymbolsAndServerDate_2025Response
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public DataTableXml FetchDatabaseForModifiedSymbolsAndServerDate_2025Result;
        public FetchDatabaseForModifiedSymbolsAndServerDate_2025Response() { }
        public FetchDatabaseForModifiedSymbolsAndServerDate_2025Response(DataTableXml FetchDatabaseForModifiedSymbolsAndServerDate_2025Result) { this.FetchDatabaseForModifiedSymbolsAndServerDate_2025Result = FetchDatabaseForModifiedSymbolsAndServerDate_2025Result; }
    }
    [MessageContract(WrapperName = "FetchDatabaseForNewSymbolsAndServerDate_2025", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchDatabaseForNewSymbolsAndServerDate_2025Request
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string SerialNo;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public object[] DrawingNames;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)]
        public bool IsWholeLibUpdated;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)]
        public string DiskID;
        /// <summary>
        /// NewSymbols takes the Order 5 slot that ModifiedSymbols holds in the modified-symbol
        /// request.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 5)]
        public DTOMenuData[] NewSymbols;
        public FetchDatabaseForNewSymbolsAndServerDate_2025Request() { }
        /// <summary>
        /// Same signature as the modified-symbol constructor except for the last parameter's name,
        /// so one call shape serves both.
        /// </summary>
        public FetchDatabaseForNewSymbolsAndServerDate_2025Request(string SerialNo, string LibraryName, object[] DrawingNames, bool IsWholeLibUpdated, string DiskID, DTOMenuData[] NewSymbols) { this.SerialNo = SerialNo; this.LibraryName = LibraryName; this.DrawingNames = DrawingNames; this.IsWholeLibUpdated = IsWholeLibUpdated; this.DiskID = DiskID; this.NewSymbols = NewSymbols; }
    }
    [MessageContract(WrapperName = "FetchDatabaseForNewSymbolsAndServerDate_2025Response", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class FetchDatabaseForNewSymbolsAndServerDate_2025Response
    {
        /// <summary>
        /// The reply is a DataTableXml, the same type as the modified-symbol reply.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public DataTableXml FetchDatabaseForNewSymbolsAndServerDate_2025Result;
        public FetchDatabaseForNewSymbolsAndServerDate_2025Response() { }
        public FetchDatabaseForNewSymbolsAndServerDate_2025Response(DataTableXml FetchDatabaseForNewSymbolsAndServerDate_2025Result) { this.FetchDatabaseForNewSymbolsAndServerDate_2025Result = FetchDatabaseForNewSymbolsAndServerDate_2025Result; }
    }
    [MessageContract(WrapperName = "TotalUpdatedSymbols", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class TotalUpdatedSymbolsRequest
    {
        /// <summary>
        /// The update count request sends a library name and two dates and reads back an int.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        /// <summary>
        /// DateTime is a value type, so an unset date goes out as DateTime.MinValue rather than as
        /// a missing value.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public System.DateTime UpdatedServerDate;
        /// <summary>
        /// Both dates share a type, so UpdatedServerDate and LastModifiedDateOnServer can be
        /// swapped at a call site without a compile error, which would send each date under the
        /// other's element.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        public System.DateTime LastModifiedDateOnServer;
        public TotalUpdatedSymbolsRequest() { }
        public TotalUpdatedSymbolsRequest(string LibraryName, System.DateTime UpdatedServerDate, System.DateTime LastModifiedDateOnServer) { this.LibraryName = LibraryName; this.UpdatedServerDate = UpdatedServerDate; this.LastModifiedDateOnServer = LastModifiedDateOnServer; }
    }
    [MessageContract(WrapperName = "TotalUpdatedSymbolsResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class TotalUpdatedSymbolsResponse
    {
        /// <summary>
        /// An int result is 0 until set, so a response object built with the empty constructor
        /// reports zero.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public int TotalUpdatedSymbolsResult;
        public TotalUpdatedSymbolsResponse() { }
        public TotalUpdatedSymbolsResponse(int TotalUpdatedSymbolsResult) { this.TotalUpdatedSymbolsResult = TotalUpdatedSymbolsResult; }
    }
    [MessageContract(WrapperName = "GetDateModifiedOfSelectedItemByLibraryName", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetDateModifiedOfSelectedItemByLibraryNameRequest
    {
        /// <summary>
        /// The date-modified, VEST-modified, date-created, path and component-type-ID requests all
        /// carry the same two strings, LibraryName then DrawingName; only the wrapper name tells
        /// them apart on the wire.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string DrawingName;
        /// <summary>
        /// Left empty, both strings are null until set.
        /// </summary>
        public GetDateModifiedOfSelectedItemByLibraryNameRequest() { }
        public GetDateModifiedOfSelectedItemByLibraryNameRequest(string LibraryName, string DrawingName) { this.LibraryName = LibraryName; this.DrawingName = DrawingName; }
    }
    [MessageContract(WrapperName = "GetDateModifiedOfSelectedItemByLibraryNameResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetDateModifiedOfSelectedItemByLibraryNameResponse
    {
        /// <summary>
        /// The reply is a DateTime, so it can't be null; an unset result reads as
        /// DateTime.MinValue.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public System.DateTime GetDateModifiedOfSelectedItemByLibraryNameResult;
        public GetDateModifiedOfSelectedItemByLibraryNameResponse() { }
        public GetDateModifiedOfSelectedItemByLibraryNameResponse(System.DateTime GetDateModifiedOfSelectedItemByLibraryNameResult) { this.GetDateModifiedOfSelectedItemByLibraryNameResult = GetDateModifiedOfSelectedItemByLibraryNameResult; }
    }
    [MessageContract(WrapperName = "GetVESTModifiedOfSelectedItemByLibraryName", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetVESTModifiedOfSelectedItemByLibraryNameRequest
    {
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string DrawingName;
        public GetVESTModifiedOfSelectedItemByLibraryNameRequest() { }
        public GetVESTModifiedOfSelectedItemByLibraryNameRequest(string LibraryName, string DrawingName) { this.LibraryName = LibraryName; this.DrawingName = DrawingName; }
    }
    [MessageContract(WrapperName = "GetVESTModifiedOfSelectedItemByLibraryNameResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetVESTModifiedOfSelectedItemByLibraryNameResponse
    {
        /// <summary>
        /// Same DateTime reply type as the date-modified query, under its own element name.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public System.DateTime GetVESTModifiedOfSelectedItemByLibraryNameResult;
        public GetVESTModifiedOfSelectedItemByLibraryNameResponse() { }
        public GetVESTModifiedOfSelectedItemByLibraryNameResponse(System.DateTime GetVESTModifiedOfSelectedItemByLibraryNameResult) { this.GetVESTModifiedOfSelectedItemByLibraryNameResult = GetVESTModifiedOfSelectedItemByLibraryNameResult; }
    }
    [MessageContract(WrapperName = "GetDateCreatedOfSelectedItemByLibrary", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetDateCreatedOfSelectedItemByLibraryRequest
    {
        /// <summary>
        /// Same two-string body, in the same order, as the modified-date requests.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string DrawingName;
        public GetDateCreatedOfSelectedItemByLibraryRequest() { }
        public GetDateCreatedOfSelectedItemByLibraryRequest(string LibraryName, string DrawingName) { this.LibraryName = LibraryName; this.DrawingName = DrawingName; }
    }
    [MessageContract(WrapperName = "GetDateCreatedOfSelectedItemByLibraryResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetDateCreatedOfSelectedItemByLibraryResponse
    {
        /// <summary>
        /// The creation date comes back as a DateTime like the two modified-date replies.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public System.DateTime GetDateCreatedOfSelectedItemByLibraryResult;
        public GetDateCreatedOfSelectedItemByLibraryResponse() { }
        public GetDateCreatedOfSelectedItemByLibraryResponse(System.DateTime GetDateCreatedOfSelectedItemByLibraryResult) { this.GetDateCreatedOfSelectedItemByLibraryResult = GetDateCreatedOfSelectedItemByLibraryResult; }
    }
    [MessageContract(WrapperName = "GetPathByLibraryName", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetPathByLibraryNameRequest
    {
        /// <summary>
        /// The path query also takes LibraryName then DrawingName.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string DrawingName;
        public GetPathByLibraryNameRequest() { }
        public GetPathByLibraryNameRequest(string LibraryName, string DrawingName) { this.LibraryName = LibraryName; this.DrawingName = DrawingName; }
    }
    [MessageContract(WrapperName = "GetPathByLibraryNameResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetPathByLibraryNameResponse
    {
        /// <summary>
        /// The path reply is a plain string and is null when unset.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string GetPathByLibraryNameResult;
        public GetPathByLibraryNameResponse() { }
        public GetPathByLibraryNameResponse(string GetPathByLibraryNameResult) { this.GetPathByLibraryNameResult = GetPathByLibraryNameResult; }
    }
    [MessageContract(WrapperName = "GetComponentTypeIDByLibraryName", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetComponentTypeIDByLibraryNameRequest
    {
        /// <summary>
        /// Same body again, LibraryName at 0 and DrawingName at 1.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string LibraryName;
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string DrawingName;
        public GetComponentTypeIDByLibraryNameRequest() { }
        public GetComponentTypeIDByLibraryNameRequest(string LibraryName, string DrawingName) { this.LibraryName = LibraryName; this.DrawingName = DrawingName; }
    }
    [MessageContract(WrapperName = "GetComponentTypeIDByLibraryNameResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetComponentTypeIDByLibraryNameResponse
    {
        /// <summary>
        /// The component type ID comes back as a string, while GetCompTypeFromCompTypeIDRequest
        /// takes an int, so the value has to be parsed before it can be sent there; for example
        /// "12" becomes 12.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string GetComponentTypeIDByLibraryNameResult;
        public GetComponentTypeIDByLibraryNameResponse() { }
        public GetComponentTypeIDByLibraryNameResponse(string GetComponentTypeIDByLibraryNameResult) { this.GetComponentTypeIDByLibraryNameResult = GetComponentTypeIDByLibraryNameResult; }
    }
    [MessageContract(WrapperName = "GetCompTypeFromCompTypeID", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetCompTypeFromCompTypeIDRequest
    {
        /// <summary>
        /// ComponentTypeID is an int, 0 when unset.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public int ComponentTypeID;
        public GetCompTypeFromCompTypeIDRequest() { }
        public GetCompTypeFromCompTypeIDRequest(int ComponentTypeID) { this.ComponentTypeID = ComponentTypeID; }
    }
    [MessageContract(WrapperName = "GetCompTypeFromCompTypeIDResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public partial class GetCompTypeFromCompTypeIDResponse
    {
        /// <summary>
        /// The component type comes back as a string name, null until set.
        /// </summary>
        [MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string GetCompTypeFromCompTypeIDResult;
        public GetCompTypeFromCompTypeIDResponse() { }
        public GetCompTypeFromCompTypeIDResponse(string GetCompTypeFromCompTypeIDResult) { this.GetCompTypeFromCompTypeIDResult = GetCompTypeFromCompTypeIDResult; }
    }
}
