namespace HyDrawOnlineService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.2.0-preview1.23462.5")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="HyDrawOnlineService.IHyDrawDataService")]
    public interface IHyDrawDataService {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptorIT", ReplyAction="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptorITResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SelectPumpMotorAdaptorITResponse SelectPumpMotorAdaptorIT(SelectPumpMotorAdaptorITRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptorIT", ReplyAction="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptorITResponse")]
        System.Threading.Tasks.Task<SelectPumpMotorAdaptorITResponse> SelectPumpMotorAdaptorITAsync(SelectPumpMotorAdaptorITRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate" +
            "_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate" +
            "_2025Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchDatabaseForNewSymbolsAndServerDate_2025Response FetchDatabaseForNewSymbolsAndServerDate_2025(FetchDatabaseForNewSymbolsAndServerDate_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate" +
            "_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate" +
            "_2025Response")]
        System.Threading.Tasks.Task<FetchDatabaseForNewSymbolsAndServerDate_2025Response> FetchDatabaseForNewSymbolsAndServerDate_2025Async(FetchDatabaseForNewSymbolsAndServerDate_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchImages_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchImages_2025Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchImages_2025Response FetchImages_2025(FetchImages_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchImages_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchImages_2025Response")]
        System.Threading.Tasks.Task<FetchImages_2025Response> FetchImages_2025Async(FetchImages_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_2025Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchUpdatedVisioFiles_2025Response FetchUpdatedVisioFiles_2025(FetchUpdatedVisioFiles_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_2025Response")]
        System.Threading.Tasks.Task<FetchUpdatedVisioFiles_2025Response> FetchUpdatedVisioFiles_2025Async(FetchUpdatedVisioFiles_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_2025Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchDatabaseForModifiedSymbolsAndServerDate_2025Response FetchDatabaseForModifiedSymbolsAndServerDate_2025(FetchDatabaseForModifiedSymbolsAndServerDate_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_2025Response")]
        System.Threading.Tasks.Task<FetchDatabaseForModifiedSymbolsAndServerDate_2025Response> FetchDatabaseForModifiedSymbolsAndServerDate_2025Async(FetchDatabaseForModifiedSymbolsAndServerDate_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_2025Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchNewVisioFiles_2025Response FetchNewVisioFiles_2025(FetchNewVisioFiles_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_2025", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_2025Response")]
        System.Threading.Tasks.Task<FetchNewVisioFiles_2025Response> FetchNewVisioFiles_2025Async(FetchNewVisioFiles_2025Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentDataResponse GetComponentData(GetComponentDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentDataResponse")]
        System.Threading.Tasks.Task<GetComponentDataResponse> GetComponentDataAsync(GetComponentDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentDataNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentDataNewResponse GetComponentDataNew(GetComponentDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentDataNewResponse")]
        System.Threading.Tasks.Task<GetComponentDataNewResponse> GetComponentDataNewAsync(GetComponentDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelDataResponse GetModelData(GetModelDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelDataResponse")]
        System.Threading.Tasks.Task<GetModelDataResponse> GetModelDataAsync(GetModelDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelDataNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelDataNewResponse GetModelDataNew(GetModelDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelDataNewResponse")]
        System.Threading.Tasks.Task<GetModelDataNewResponse> GetModelDataNewAsync(GetModelDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturers", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetManufacturersResponse GetManufacturers(GetManufacturersRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturers", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersResponse")]
        System.Threading.Tasks.Task<GetManufacturersResponse> GetManufacturersAsync(GetManufacturersRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturersNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetManufacturersNewResponse GetManufacturersNew(GetManufacturersNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturersNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersNewResponse")]
        System.Threading.Tasks.Task<GetManufacturersNewResponse> GetManufacturersNewAsync(GetManufacturersNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbolResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypesWithSymbolResponse GetComponentTypesWithSymbol(GetComponentTypesWithSymbolRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbolResponse")]
        System.Threading.Tasks.Task<GetComponentTypesWithSymbolResponse> GetComponentTypesWithSymbolAsync(GetComponentTypesWithSymbolRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbolNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbolNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypesWithSymbolNewResponse GetComponentTypesWithSymbolNew(GetComponentTypesWithSymbolNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbolNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbolNewResponse")]
        System.Threading.Tasks.Task<GetComponentTypesWithSymbolNewResponse> GetComponentTypesWithSymbolNewAsync(GetComponentTypesWithSymbolNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModel", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModelResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolNamesFromBaseModelResponse GetSymbolNamesFromBaseModel(GetSymbolNamesFromBaseModelRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModel", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModelResponse")]
        System.Threading.Tasks.Task<GetSymbolNamesFromBaseModelResponse> GetSymbolNamesFromBaseModelAsync(GetSymbolNamesFromBaseModelRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModelNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModelNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolNamesFromBaseModelNewResponse GetSymbolNamesFromBaseModelNew(GetSymbolNamesFromBaseModelNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModelNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromBaseModelNewResponse")]
        System.Threading.Tasks.Task<GetSymbolNamesFromBaseModelNewResponse> GetSymbolNamesFromBaseModelNewAsync(GetSymbolNamesFromBaseModelNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCode", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCodeResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolNamesFromModelCodeResponse GetSymbolNamesFromModelCode(GetSymbolNamesFromModelCodeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCode", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCodeResponse")]
        System.Threading.Tasks.Task<GetSymbolNamesFromModelCodeResponse> GetSymbolNamesFromModelCodeAsync(GetSymbolNamesFromModelCodeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCodeNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCodeNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolNamesFromModelCodeNewResponse GetSymbolNamesFromModelCodeNew(GetSymbolNamesFromModelCodeNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCodeNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromModelCodeNewResponse")]
        System.Threading.Tasks.Task<GetSymbolNamesFromModelCodeNewResponse> GetSymbolNamesFromModelCodeNewAsync(GetSymbolNamesFromModelCodeNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedCompData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkedCompDataResponse GetLinkedCompData(GetLinkedCompDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedCompData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataResponse")]
        System.Threading.Tasks.Task<GetLinkedCompDataResponse> GetLinkedCompDataAsync(GetLinkedCompDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkedCompDataNewResponse GetLinkedCompDataNew(GetLinkedCompDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNewResponse")]
        System.Threading.Tasks.Task<GetLinkedCompDataNewResponse> GetLinkedCompDataNewAsync(GetLinkedCompDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModel", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSearchDataBaseModelResponse GetSearchDataBaseModel(GetSearchDataBaseModelRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModel", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelResponse")]
        System.Threading.Tasks.Task<GetSearchDataBaseModelResponse> GetSearchDataBaseModelAsync(GetSearchDataBaseModelRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSearchDataBaseModelNewResponse GetSearchDataBaseModelNew(GetSearchDataBaseModelNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNewResponse")]
        System.Threading.Tasks.Task<GetSearchDataBaseModelNewResponse> GetSearchDataBaseModelNewAsync(GetSearchDataBaseModelNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamily", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelsLinkedByModelFamilyResponse GetModelsLinkedByModelFamily(GetModelsLinkedByModelFamilyRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamily", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyResponse")]
        System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyResponse> GetModelsLinkedByModelFamilyAsync(GetModelsLinkedByModelFamilyRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelsLinkedByModelFamilyNewResponse GetModelsLinkedByModelFamilyNew(GetModelsLinkedByModelFamilyNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNewResponse")]
        System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyNewResponse> GetModelsLinkedByModelFamilyNewAsync(GetModelsLinkedByModelFamilyNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelProperties", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelPropertiesResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelPropertiesResponse GetModelProperties(GetModelPropertiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelProperties", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelPropertiesResponse")]
        System.Threading.Tasks.Task<GetModelPropertiesResponse> GetModelPropertiesAsync(GetModelPropertiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelPropertiesNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelPropertiesNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelPropertiesNewResponse GetModelPropertiesNew(GetModelPropertiesNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelPropertiesNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelPropertiesNewResponse")]
        System.Threading.Tasks.Task<GetModelPropertiesNewResponse> GetModelPropertiesNewAsync(GetModelPropertiesNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/ValidateUserBySerialNumber", ReplyAction="http://tempuri.org/IHyDrawDataService/ValidateUserBySerialNumberResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ValidateUserBySerialNumberResponse ValidateUserBySerialNumber(ValidateUserBySerialNumberRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/ValidateUserBySerialNumber", ReplyAction="http://tempuri.org/IHyDrawDataService/ValidateUserBySerialNumberResponse")]
        System.Threading.Tasks.Task<ValidateUserBySerialNumberResponse> ValidateUserBySerialNumberAsync(ValidateUserBySerialNumberRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentType", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypeResponse GetComponentType(GetComponentTypeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentType", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeResponse")]
        System.Threading.Tasks.Task<GetComponentTypeResponse> GetComponentTypeAsync(GetComponentTypeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypeNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypeNewResponse GetComponentTypeNew(GetComponentTypeNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypeNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeNewResponse")]
        System.Threading.Tasks.Task<GetComponentTypeNewResponse> GetComponentTypeNewAsync(GetComponentTypeNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkDocs", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkDocsResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkDocsResponse GetLinkDocs(GetLinkDocsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkDocs", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkDocsResponse")]
        System.Threading.Tasks.Task<GetLinkDocsResponse> GetLinkDocsAsync(GetLinkDocsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkDocsNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkDocsNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkDocsNewResponse GetLinkDocsNew(GetLinkDocsNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkDocsNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkDocsNewResponse")]
        System.Threading.Tasks.Task<GetLinkDocsNewResponse> GetLinkDocsNewAsync(GetLinkDocsNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypesWithComponentDataResponse GetComponentTypesWithComponentData(GetComponentTypesWithComponentDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentDataResponse")]
        System.Threading.Tasks.Task<GetComponentTypesWithComponentDataResponse> GetComponentTypesWithComponentDataAsync(GetComponentTypesWithComponentDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentDataNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypesWithComponentDataNewResponse GetComponentTypesWithComponentDataNew(GetComponentTypesWithComponentDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentDataNewResponse")]
        System.Threading.Tasks.Task<GetComponentTypesWithComponentDataNewResponse> GetComponentTypesWithComponentDataNewAsync(GetComponentTypesWithComponentDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetManufacturersWithComponentDataResponse GetManufacturersWithComponentData(GetManufacturersWithComponentDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentDataResponse")]
        System.Threading.Tasks.Task<GetManufacturersWithComponentDataResponse> GetManufacturersWithComponentDataAsync(GetManufacturersWithComponentDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentDataNewResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetManufacturersWithComponentDataNewResponse GetManufacturersWithComponentDataNew(GetManufacturersWithComponentDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentDataNew", ReplyAction="http://tempuri.org/IHyDrawDataService/GetManufacturersWithComponentDataNewResponse")]
        System.Threading.Tasks.Task<GetManufacturersWithComponentDataNewResponse> GetManufacturersWithComponentDataNewAsync(GetManufacturersWithComponentDataNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentModelProperties", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentModelPropertiesResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentModelPropertiesResponse GetComponentModelProperties(GetComponentModelPropertiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentModelProperties", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentModelPropertiesResponse")]
        System.Threading.Tasks.Task<GetComponentModelPropertiesResponse> GetComponentModelPropertiesAsync(GetComponentModelPropertiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentDesignProperties", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentDesignPropertiesResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentDesignPropertiesResponse GetComponentDesignProperties(GetComponentDesignPropertiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentDesignProperties", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentDesignPropertiesResponse")]
        System.Threading.Tasks.Task<GetComponentDesignPropertiesResponse> GetComponentDesignPropertiesAsync(GetComponentDesignPropertiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchImages", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchImagesResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchImagesResponse FetchImages(FetchImagesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchImages", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchImagesResponse")]
        System.Threading.Tasks.Task<FetchImagesResponse> FetchImagesAsync(FetchImagesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchMenuDataTable", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchMenuDataTableResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchMenuDataTableResponse FetchMenuDataTable(FetchMenuDataTableRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchMenuDataTable", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchMenuDataTableResponse")]
        System.Threading.Tasks.Task<FetchMenuDataTableResponse> FetchMenuDataTableAsync(FetchMenuDataTableRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFilesResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchUpdatedVisioFilesResponse FetchUpdatedVisioFiles(FetchUpdatedVisioFilesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFilesResponse")]
        System.Threading.Tasks.Task<FetchUpdatedVisioFilesResponse> FetchUpdatedVisioFilesAsync(FetchUpdatedVisioFilesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchNewVisioFilesResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchNewVisioFilesResponse FetchNewVisioFiles(FetchNewVisioFilesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchNewVisioFilesResponse")]
        System.Threading.Tasks.Task<FetchNewVisioFilesResponse> FetchNewVisioFilesAsync(FetchNewVisioFilesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ateResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchDatabaseForModifiedSymbolsAndServerDateResponse FetchDatabaseForModifiedSymbolsAndServerDate(FetchDatabaseForModifiedSymbolsAndServerDateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ateResponse")]
        System.Threading.Tasks.Task<FetchDatabaseForModifiedSymbolsAndServerDateResponse> FetchDatabaseForModifiedSymbolsAndServerDateAsync(FetchDatabaseForModifiedSymbolsAndServerDateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDateResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchDatabaseForNewSymbolsAndServerDateResponse FetchDatabaseForNewSymbolsAndServerDate(FetchDatabaseForNewSymbolsAndServerDateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDateResponse")]
        System.Threading.Tasks.Task<FetchDatabaseForNewSymbolsAndServerDateResponse> FetchDatabaseForNewSymbolsAndServerDateAsync(FetchDatabaseForNewSymbolsAndServerDateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDataResponse GetData(GetDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDataResponse")]
        System.Threading.Tasks.Task<GetDataResponse> GetDataAsync(GetDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/SaveSelectedModelInfo", ReplyAction="http://tempuri.org/IHyDrawDataService/SaveSelectedModelInfoResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SaveSelectedModelInfoResponse SaveSelectedModelInfo(SaveSelectedModelInfoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/SaveSelectedModelInfo", ReplyAction="http://tempuri.org/IHyDrawDataService/SaveSelectedModelInfoResponse")]
        System.Threading.Tasks.Task<SaveSelectedModelInfoResponse> SaveSelectedModelInfoAsync(SaveSelectedModelInfoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUserDetails", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUserDetailsResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchUserDetailsResponse FetchUserDetails(FetchUserDetailsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUserDetails", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUserDetailsResponse")]
        System.Threading.Tasks.Task<FetchUserDetailsResponse> FetchUserDetailsAsync(FetchUserDetailsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/TotalUpdatedSymbols", ReplyAction="http://tempuri.org/IHyDrawDataService/TotalUpdatedSymbolsResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        TotalUpdatedSymbolsResponse TotalUpdatedSymbols(TotalUpdatedSymbolsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/TotalUpdatedSymbols", ReplyAction="http://tempuri.org/IHyDrawDataService/TotalUpdatedSymbolsResponse")]
        System.Threading.Tasks.Task<TotalUpdatedSymbolsResponse> TotalUpdatedSymbolsAsync(TotalUpdatedSymbolsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/IsUserOnlineDataAvailable", ReplyAction="http://tempuri.org/IHyDrawDataService/IsUserOnlineDataAvailableResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        IsUserOnlineDataAvailableResponse IsUserOnlineDataAvailable(IsUserOnlineDataAvailableRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/IsUserOnlineDataAvailable", ReplyAction="http://tempuri.org/IHyDrawDataService/IsUserOnlineDataAvailableResponse")]
        System.Threading.Tasks.Task<IsUserOnlineDataAvailableResponse> IsUserOnlineDataAvailableAsync(IsUserOnlineDataAvailableRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/UserLicenseUsed", ReplyAction="http://tempuri.org/IHyDrawDataService/UserLicenseUsedResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        UserLicenseUsedResponse UserLicenseUsed(UserLicenseUsedRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/UserLicenseUsed", ReplyAction="http://tempuri.org/IHyDrawDataService/UserLicenseUsedResponse")]
        System.Threading.Tasks.Task<UserLicenseUsedResponse> UserLicenseUsedAsync(UserLicenseUsedRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelPriceData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelPriceDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelPriceDataResponse GetModelPriceData(GetModelPriceDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelPriceData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelPriceDataResponse")]
        System.Threading.Tasks.Task<GetModelPriceDataResponse> GetModelPriceDataAsync(GetModelPriceDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromManufacturer", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromManufacturerResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolNamesFromManufacturerResponse GetSymbolNamesFromManufacturer(GetSymbolNamesFromManufacturerRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromManufacturer", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolNamesFromManufacturerResponse")]
        System.Threading.Tasks.Task<GetSymbolNamesFromManufacturerResponse> GetSymbolNamesFromManufacturerAsync(GetSymbolNamesFromManufacturerRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponetTypeWithManufacturer", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponetTypeWithManufacturerResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponetTypeWithManufacturerResponse GetComponetTypeWithManufacturer(GetComponetTypeWithManufacturerRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponetTypeWithManufacturer", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponetTypeWithManufacturerResponse")]
        System.Threading.Tasks.Task<GetComponetTypeWithManufacturerResponse> GetComponetTypeWithManufacturerAsync(GetComponetTypeWithManufacturerRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolsNameFromManufacturerNCompType", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolsNameFromManufacturerNCompTypeResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolsNameFromManufacturerNCompTypeResponse GetSymbolsNameFromManufacturerNCompType(GetSymbolsNameFromManufacturerNCompTypeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolsNameFromManufacturerNCompType", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolsNameFromManufacturerNCompTypeResponse")]
        System.Threading.Tasks.Task<GetSymbolsNameFromManufacturerNCompTypeResponse> GetSymbolsNameFromManufacturerNCompTypeAsync(GetSymbolsNameFromManufacturerNCompTypeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/Testing", ReplyAction="http://tempuri.org/IHyDrawDataService/TestingResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        TestingResponse Testing(TestingRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/Testing", ReplyAction="http://tempuri.org/IHyDrawDataService/TestingResponse")]
        System.Threading.Tasks.Task<TestingResponse> TestingAsync(TestingRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_new", ReplyAction="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetNumberOfUpdates_newResponse GetNumberOfUpdates_new(GetNumberOfUpdates_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_new", ReplyAction="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newResponse")]
        System.Threading.Tasks.Task<GetNumberOfUpdates_newResponse> GetNumberOfUpdates_newAsync(GetNumberOfUpdates_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchMenuDataTable_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchMenuDataTable_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchMenuDataTable_newResponse FetchMenuDataTable_new(FetchMenuDataTable_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchMenuDataTable_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchMenuDataTable_newResponse")]
        System.Threading.Tasks.Task<FetchMenuDataTable_newResponse> FetchMenuDataTable_newAsync(FetchMenuDataTable_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchImages_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchImages_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchImages_newResponse FetchImages_new(FetchImages_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchImages_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchImages_newResponse")]
        System.Threading.Tasks.Task<FetchImages_newResponse> FetchImages_newAsync(FetchImages_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchNewVisioFiles_newResponse FetchNewVisioFiles_new(FetchNewVisioFiles_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchNewVisioFiles_newResponse")]
        System.Threading.Tasks.Task<FetchNewVisioFiles_newResponse> FetchNewVisioFiles_newAsync(FetchNewVisioFiles_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchUpdatedVisioFiles_newResponse FetchUpdatedVisioFiles_new(FetchUpdatedVisioFiles_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchUpdatedVisioFiles_newResponse")]
        System.Threading.Tasks.Task<FetchUpdatedVisioFiles_newResponse> FetchUpdatedVisioFiles_newAsync(FetchUpdatedVisioFiles_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchDatabaseForModifiedSymbolsAndServerDate_newResponse FetchDatabaseForModifiedSymbolsAndServerDate_new(FetchDatabaseForModifiedSymbolsAndServerDate_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForModifiedSymbolsAndServerD" +
            "ate_newResponse")]
        System.Threading.Tasks.Task<FetchDatabaseForModifiedSymbolsAndServerDate_newResponse> FetchDatabaseForModifiedSymbolsAndServerDate_newAsync(FetchDatabaseForModifiedSymbolsAndServerDate_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate_newResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FetchDatabaseForNewSymbolsAndServerDate_newResponse FetchDatabaseForNewSymbolsAndServerDate_new(FetchDatabaseForNewSymbolsAndServerDate_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate_new", ReplyAction="http://tempuri.org/IHyDrawDataService/FetchDatabaseForNewSymbolsAndServerDate_newResponse")]
        System.Threading.Tasks.Task<FetchDatabaseForNewSymbolsAndServerDate_newResponse> FetchDatabaseForNewSymbolsAndServerDate_newAsync(FetchDatabaseForNewSymbolsAndServerDate_newRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItem", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItemResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDateCreatedOfSelectedItemResponse GetDateCreatedOfSelectedItem(GetDateCreatedOfSelectedItemRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItem", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItemResponse")]
        System.Threading.Tasks.Task<GetDateCreatedOfSelectedItemResponse> GetDateCreatedOfSelectedItemAsync(GetDateCreatedOfSelectedItemRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetPath", ReplyAction="http://tempuri.org/IHyDrawDataService/GetPathResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetPathResponse GetPath(GetPathRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetPath", ReplyAction="http://tempuri.org/IHyDrawDataService/GetPathResponse")]
        System.Threading.Tasks.Task<GetPathResponse> GetPathAsync(GetPathRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypeID", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeIDResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypeIDResponse GetComponentTypeID(GetComponentTypeIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypeID", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeIDResponse")]
        System.Threading.Tasks.Task<GetComponentTypeIDResponse> GetComponentTypeIDAsync(GetComponentTypeIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItem", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItemResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDateModifiedOfSelectedItemResponse GetDateModifiedOfSelectedItem(GetDateModifiedOfSelectedItemRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItem", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItemResponse")]
        System.Threading.Tasks.Task<GetDateModifiedOfSelectedItemResponse> GetDateModifiedOfSelectedItemAsync(GetDateModifiedOfSelectedItemRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItem", ReplyAction="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItemResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetVESTModifiedOfSelectedItemResponse GetVESTModifiedOfSelectedItem(GetVESTModifiedOfSelectedItemRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItem", ReplyAction="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItemResponse")]
        System.Threading.Tasks.Task<GetVESTModifiedOfSelectedItemResponse> GetVESTModifiedOfSelectedItemAsync(GetVESTModifiedOfSelectedItemRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeID", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeIDResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetCompTypeFromCompTypeIDResponse GetCompTypeFromCompTypeID(GetCompTypeFromCompTypeIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeID", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeIDResponse")]
        System.Threading.Tasks.Task<GetCompTypeFromCompTypeIDResponse> GetCompTypeFromCompTypeIDAsync(GetCompTypeFromCompTypeIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newByLibraryName", ReplyAction="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newByLibraryNameResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetNumberOfUpdates_newByLibraryNameResponse GetNumberOfUpdates_newByLibraryName(GetNumberOfUpdates_newByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newByLibraryName", ReplyAction="http://tempuri.org/IHyDrawDataService/GetNumberOfUpdates_newByLibraryNameResponse")]
        System.Threading.Tasks.Task<GetNumberOfUpdates_newByLibraryNameResponse> GetNumberOfUpdates_newByLibraryNameAsync(GetNumberOfUpdates_newByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItemByLibrary", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItemByLibraryResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDateCreatedOfSelectedItemByLibraryResponse GetDateCreatedOfSelectedItemByLibrary(GetDateCreatedOfSelectedItemByLibraryRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItemByLibrary", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateCreatedOfSelectedItemByLibraryResponse")]
        System.Threading.Tasks.Task<GetDateCreatedOfSelectedItemByLibraryResponse> GetDateCreatedOfSelectedItemByLibraryAsync(GetDateCreatedOfSelectedItemByLibraryRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetPathByLibraryName", ReplyAction="http://tempuri.org/IHyDrawDataService/GetPathByLibraryNameResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetPathByLibraryNameResponse GetPathByLibraryName(GetPathByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetPathByLibraryName", ReplyAction="http://tempuri.org/IHyDrawDataService/GetPathByLibraryNameResponse")]
        System.Threading.Tasks.Task<GetPathByLibraryNameResponse> GetPathByLibraryNameAsync(GetPathByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypeIDByLibraryName", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeIDByLibraryNameResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypeIDByLibraryNameResponse GetComponentTypeIDByLibraryName(GetComponentTypeIDByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypeIDByLibraryName", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypeIDByLibraryNameResponse")]
        System.Threading.Tasks.Task<GetComponentTypeIDByLibraryNameResponse> GetComponentTypeIDByLibraryNameAsync(GetComponentTypeIDByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItemByLibraryNa" +
            "me", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItemByLibraryNa" +
            "meResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDateModifiedOfSelectedItemByLibraryNameResponse GetDateModifiedOfSelectedItemByLibraryName(GetDateModifiedOfSelectedItemByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItemByLibraryNa" +
            "me", ReplyAction="http://tempuri.org/IHyDrawDataService/GetDateModifiedOfSelectedItemByLibraryNa" +
            "meResponse")]
        System.Threading.Tasks.Task<GetDateModifiedOfSelectedItemByLibraryNameResponse> GetDateModifiedOfSelectedItemByLibraryNameAsync(GetDateModifiedOfSelectedItemByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItemByLibraryNam" +
            "e", ReplyAction="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItemByLibraryNam" +
            "eResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetVESTModifiedOfSelectedItemByLibraryNameResponse GetVESTModifiedOfSelectedItemByLibraryName(GetVESTModifiedOfSelectedItemByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItemByLibraryNam" +
            "e", ReplyAction="http://tempuri.org/IHyDrawDataService/GetVESTModifiedOfSelectedItemByLibraryNam" +
            "eResponse")]
        System.Threading.Tasks.Task<GetVESTModifiedOfSelectedItemByLibraryNameResponse> GetVESTModifiedOfSelectedItemByLibraryNameAsync(GetVESTModifiedOfSelectedItemByLibraryNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNew2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNew2020Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkedCompDataNew2020Response GetLinkedCompDataNew2020(GetLinkedCompDataNew2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNew2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedCompDataNew2020Response")]
        System.Threading.Tasks.Task<GetLinkedCompDataNew2020Response> GetLinkedCompDataNew2020Async(GetLinkedCompDataNew2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2020Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSearchDataBaseModelNew2020Response GetSearchDataBaseModelNew2020(GetSearchDataBaseModelNew2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2020Response")]
        System.Threading.Tasks.Task<GetSearchDataBaseModelNew2020Response> GetSearchDataBaseModelNew2020Async(GetSearchDataBaseModelNew2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNew2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNew2020Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelsLinkedByModelFamilyNew2020Response GetModelsLinkedByModelFamilyNew2020(GetModelsLinkedByModelFamilyNew2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNew2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelsLinkedByModelFamilyNew2020Response")]
        System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyNew2020Response> GetModelsLinkedByModelFamilyNew2020Async(GetModelsLinkedByModelFamilyNew2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetTableData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetTableDataResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetTableDataResponse GetTableData(GetTableDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetTableData", ReplyAction="http://tempuri.org/IHyDrawDataService/GetTableDataResponse")]
        System.Threading.Tasks.Task<GetTableDataResponse> GetTableDataAsync(GetTableDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetMasterTableByModelFamily", ReplyAction="http://tempuri.org/IHyDrawDataService/GetMasterTableByModelFamilyResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetMasterTableByModelFamilyResponse GetMasterTableByModelFamily(GetMasterTableByModelFamilyRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetMasterTableByModelFamily", ReplyAction="http://tempuri.org/IHyDrawDataService/GetMasterTableByModelFamilyResponse")]
        System.Threading.Tasks.Task<GetMasterTableByModelFamilyResponse> GetMasterTableByModelFamilyAsync(GetMasterTableByModelFamilyRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetMasterTableByComponentType", ReplyAction="http://tempuri.org/IHyDrawDataService/GetMasterTableByComponentTypeResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetMasterTableByComponentTypeResponse GetMasterTableByComponentType(GetMasterTableByComponentTypeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetMasterTableByComponentType", ReplyAction="http://tempuri.org/IHyDrawDataService/GetMasterTableByComponentTypeResponse")]
        System.Threading.Tasks.Task<GetMasterTableByComponentTypeResponse> GetMasterTableByComponentTypeAsync(GetMasterTableByComponentTypeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelDataLinkedToSymbol", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelDataLinkedToSymbolResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetModelDataLinkedToSymbolResponse GetModelDataLinkedToSymbol(GetModelDataLinkedToSymbolRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetModelDataLinkedToSymbol", ReplyAction="http://tempuri.org/IHyDrawDataService/GetModelDataLinkedToSymbolResponse")]
        System.Threading.Tasks.Task<GetModelDataLinkedToSymbolResponse> GetModelDataLinkedToSymbolAsync(GetModelDataLinkedToSymbolRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeID_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeID_UNIResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetCompTypeFromCompTypeID_UNIResponse GetCompTypeFromCompTypeID_UNI(GetCompTypeFromCompTypeID_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeID_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeFromCompTypeID_UNIResponse")]
        System.Threading.Tasks.Task<GetCompTypeFromCompTypeID_UNIResponse> GetCompTypeFromCompTypeID_UNIAsync(GetCompTypeFromCompTypeID_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentType_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentType_UNIResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentType_UNIResponse GetComponentType_UNI(GetComponentType_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentType_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentType_UNIResponse")]
        System.Threading.Tasks.Task<GetComponentType_UNIResponse> GetComponentType_UNIAsync(GetComponentType_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentData_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentData_UNIResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypesWithComponentData_UNIResponse GetComponentTypesWithComponentData_UNI(GetComponentTypesWithComponentData_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentData_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithComponentData_UNIResponse")]
        System.Threading.Tasks.Task<GetComponentTypesWithComponentData_UNIResponse> GetComponentTypesWithComponentData_UNIAsync(GetComponentTypesWithComponentData_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol_UNIResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetComponentTypesWithSymbol_UNIResponse GetComponentTypesWithSymbol_UNI(GetComponentTypesWithSymbol_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetComponentTypesWithSymbol_UNIResponse")]
        System.Threading.Tasks.Task<GetComponentTypesWithSymbol_UNIResponse> GetComponentTypesWithSymbol_UNIAsync(GetComponentTypesWithSymbol_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeIDFromCompType_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeIDFromCompType_UNIResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetCompTypeIDFromCompType_UNIResponse GetCompTypeIDFromCompType_UNI(GetCompTypeIDFromCompType_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeIDFromCompType_UNI", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeIDFromCompType_UNIResponse")]
        System.Threading.Tasks.Task<GetCompTypeIDFromCompType_UNIResponse> GetCompTypeIDFromCompType_UNIAsync(GetCompTypeIDFromCompType_UNIRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeGroup", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeGroupResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetCompTypeGroupResponse GetCompTypeGroup(GetCompTypeGroupRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetCompTypeGroup", ReplyAction="http://tempuri.org/IHyDrawDataService/GetCompTypeGroupResponse")]
        System.Threading.Tasks.Task<GetCompTypeGroupResponse> GetCompTypeGroupAsync(GetCompTypeGroupRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2020Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkedSymbolData2020Response GetLinkedSymbolData2020(GetLinkedSymbolData2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2020", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2020Response")]
        System.Threading.Tasks.Task<GetLinkedSymbolData2020Response> GetLinkedSymbolData2020Async(GetLinkedSymbolData2020Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolsLinkedToBaseModelManufacturer" +
            "NCompTypeID", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolsLinkedToBaseModelManufacturer" +
            "NCompTypeIDResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDResponse GetSymbolsLinkedToBaseModelManufacturerNCompTypeID(GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSymbolsLinkedToBaseModelManufacturer" +
            "NCompTypeID", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSymbolsLinkedToBaseModelManufacturer" +
            "NCompTypeIDResponse")]
        System.Threading.Tasks.Task<GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDResponse> GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDAsync(GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2021", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2021Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSearchDataBaseModelNew2021Response GetSearchDataBaseModelNew2021(GetSearchDataBaseModelNew2021Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2021", ReplyAction="http://tempuri.org/IHyDrawDataService/GetSearchDataBaseModelNew2021Response")]
        System.Threading.Tasks.Task<GetSearchDataBaseModelNew2021Response> GetSearchDataBaseModelNew2021Async(GetSearchDataBaseModelNew2021Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptor", ReplyAction="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptorResponse")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SelectPumpMotorAdaptorResponse SelectPumpMotorAdaptor(SelectPumpMotorAdaptorRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptor", ReplyAction="http://tempuri.org/IHyDrawDataService/SelectPumpMotorAdaptorResponse")]
        System.Threading.Tasks.Task<SelectPumpMotorAdaptorResponse> SelectPumpMotorAdaptorAsync(SelectPumpMotorAdaptorRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2022", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2022Response")]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetLinkedSymbolData2022Response GetLinkedSymbolData2022(GetLinkedSymbolData2022Request request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2022", ReplyAction="http://tempuri.org/IHyDrawDataService/GetLinkedSymbolData2022Response")]
        System.Threading.Tasks.Task<GetLinkedSymbolData2022Response> GetLinkedSymbolData2022Async(GetLinkedSymbolData2022Request request);
    }
}
