namespace HyDrawOnlineService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.2.0-preview1.23462.5")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class HyDrawDataServiceClient : System.ServiceModel.ClientBase<IHyDrawDataService>, IHyDrawDataService {
        
        public HyDrawDataServiceClient() : 
                base(HyDrawDataServiceClient.GetDefaultBinding(), HyDrawDataServiceClient.GetDefaultEndpointAddress()) {
            this.Endpoint.Name = EndpointConfiguration.WSHttpBinding_IHyDrawDataService.ToString();
        }
        
        public HyDrawDataServiceClient(EndpointConfiguration endpointConfiguration) : 
                base(HyDrawDataServiceClient.GetBindingForEndpoint(endpointConfiguration), HyDrawDataServiceClient.GetEndpointAddress(endpointConfiguration)) {
            this.Endpoint.Name = endpointConfiguration.ToString();
        }
        
        public HyDrawDataServiceClient(EndpointConfiguration endpointConfiguration, string remoteAddress) : 
                base(HyDrawDataServiceClient.GetBindingForEndpoint(endpointConfiguration), new System.ServiceModel.EndpointAddress(remoteAddress)) {
            this.Endpoint.Name = endpointConfiguration.ToString();
        }
        
        public HyDrawDataServiceClient(EndpointConfiguration endpointConfiguration, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(HyDrawDataServiceClient.GetBindingForEndpoint(endpointConfiguration), remoteAddress) {
            this.Endpoint.Name = endpointConfiguration.ToString();
        }
        
        public HyDrawDataServiceClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public SelectPumpMotorAdaptorITResponse SelectPumpMotorAdaptorIT(SelectPumpMotorAdaptorITRequest request) {
            return base.Channel.SelectPumpMotorAdaptorIT(request);
        }
        
        public System.Threading.Tasks.Task<SelectPumpMotorAdaptorITResponse> SelectPumpMotorAdaptorITAsync(SelectPumpMotorAdaptorITRequest request) {
            return base.Channel.SelectPumpMotorAdaptorITAsync(request);
        }
        
        public FetchDatabaseForNewSymbolsAndServerDate_2025Response FetchDatabaseForNewSymbolsAndServerDate_2025(FetchDatabaseForNewSymbolsAndServerDate_2025Request request) {
            return base.Channel.FetchDatabaseForNewSymbolsAndServerDate_2025(request);
        }
        
        public System.Threading.Tasks.Task<FetchDatabaseForNewSymbolsAndServerDate_2025Response> FetchDatabaseForNewSymbolsAndServerDate_2025Async(FetchDatabaseForNewSymbolsAndServerDate_2025Request request) {
            return base.Channel.FetchDatabaseForNewSymbolsAndServerDate_2025Async(request);
        }
        
        public FetchImages_2025Response FetchImages_2025(FetchImages_2025Request request) {
            return base.Channel.FetchImages_2025(request);
        }
        
        public System.Threading.Tasks.Task<FetchImages_2025Response> FetchImages_2025Async(FetchImages_2025Request request) {
            return base.Channel.FetchImages_2025Async(request);
        }
        
        public FetchUpdatedVisioFiles_2025Response FetchUpdatedVisioFiles_2025(FetchUpdatedVisioFiles_2025Request request) {
            return base.Channel.FetchUpdatedVisioFiles_2025(request);
        }
        
        public System.Threading.Tasks.Task<FetchUpdatedVisioFiles_2025Response> FetchUpdatedVisioFiles_2025Async(FetchUpdatedVisioFiles_2025Request request) {
            return base.Channel.FetchUpdatedVisioFiles_2025Async(request);
        }
        
        public FetchDatabaseForModifiedSymbolsAndServerDate_2025Response FetchDatabaseForModifiedSymbolsAndServerDate_2025(FetchDatabaseForModifiedSymbolsAndServerDate_2025Request request) {
            return base.Channel.FetchDatabaseForModifiedSymbolsAndServerDate_2025(request);
        }
        
        public System.Threading.Tasks.Task<FetchDatabaseForModifiedSymbolsAndServerDate_2025Response> FetchDatabaseForModifiedSymbolsAndServerDate_2025Async(FetchDatabaseForModifiedSymbolsAndServerDate_2025Request request) {
            return base.Channel.FetchDatabaseForModifiedSymbolsAndServerDate_2025Async(request);
        }
        
        public FetchNewVisioFiles_2025Response FetchNewVisioFiles_2025(FetchNewVisioFiles_2025Request request) {
            return base.Channel.FetchNewVisioFiles_2025(request);
        }
        
        public System.Threading.Tasks.Task<FetchNewVisioFiles_2025Response> FetchNewVisioFiles_2025Async(FetchNewVisioFiles_2025Request request) {
            return base.Channel.FetchNewVisioFiles_2025Async(request);
        }
        
        public GetComponentDataResponse GetComponentData(GetComponentDataRequest request) {
            return base.Channel.GetComponentData(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentDataResponse> GetComponentDataAsync(GetComponentDataRequest request) {
            return base.Channel.GetComponentDataAsync(request);
        }
        
        public GetComponentDataNewResponse GetComponentDataNew(GetComponentDataNewRequest request) {
            return base.Channel.GetComponentDataNew(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentDataNewResponse> GetComponentDataNewAsync(GetComponentDataNewRequest request) {
            return base.Channel.GetComponentDataNewAsync(request);
        }
        
        public GetModelDataResponse GetModelData(GetModelDataRequest request) {
            return base.Channel.GetModelData(request);
        }
        
        public System.Threading.Tasks.Task<GetModelDataResponse> GetModelDataAsync(GetModelDataRequest request) {
            return base.Channel.GetModelDataAsync(request);
        }
        
        public GetModelDataNewResponse GetModelDataNew(GetModelDataNewRequest request) {
            return base.Channel.GetModelDataNew(request);
        }
        
        public System.Threading.Tasks.Task<GetModelDataNewResponse> GetModelDataNewAsync(GetModelDataNewRequest request) {
            return base.Channel.GetModelDataNewAsync(request);
        }
        
        public GetManufacturersResponse GetManufacturers(GetManufacturersRequest request) {
            return base.Channel.GetManufacturers(request);
        }
        
        public System.Threading.Tasks.Task<GetManufacturersResponse> GetManufacturersAsync(GetManufacturersRequest request) {
            return base.Channel.GetManufacturersAsync(request);
        }
        
        public GetManufacturersNewResponse GetManufacturersNew(GetManufacturersNewRequest request) {
            return base.Channel.GetManufacturersNew(request);
        }
        
        public System.Threading.Tasks.Task<GetManufacturersNewResponse> GetManufacturersNewAsync(GetManufacturersNewRequest request) {
            return base.Channel.GetManufacturersNewAsync(request);
        }
        
        public GetComponentTypesWithSymbolResponse GetComponentTypesWithSymbol(GetComponentTypesWithSymbolRequest request) {
            return base.Channel.GetComponentTypesWithSymbol(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypesWithSymbolResponse> GetComponentTypesWithSymbolAsync(GetComponentTypesWithSymbolRequest request) {
            return base.Channel.GetComponentTypesWithSymbolAsync(request);
        }
        
        public GetComponentTypesWithSymbolNewResponse GetComponentTypesWithSymbolNew(GetComponentTypesWithSymbolNewRequest request) {
            return base.Channel.GetComponentTypesWithSymbolNew(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypesWithSymbolNewResponse> GetComponentTypesWithSymbolNewAsync(GetComponentTypesWithSymbolNewRequest request) {
            return base.Channel.GetComponentTypesWithSymbolNewAsync(request);
        }
        
        public GetSymbolNamesFromBaseModelResponse GetSymbolNamesFromBaseModel(GetSymbolNamesFromBaseModelRequest request) {
            return base.Channel.GetSymbolNamesFromBaseModel(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolNamesFromBaseModelResponse> GetSymbolNamesFromBaseModelAsync(GetSymbolNamesFromBaseModelRequest request) {
            return base.Channel.GetSymbolNamesFromBaseModelAsync(request);
        }
        
        public GetSymbolNamesFromBaseModelNewResponse GetSymbolNamesFromBaseModelNew(GetSymbolNamesFromBaseModelNewRequest request) {
            return base.Channel.GetSymbolNamesFromBaseModelNew(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolNamesFromBaseModelNewResponse> GetSymbolNamesFromBaseModelNewAsync(GetSymbolNamesFromBaseModelNewRequest request) {
            return base.Channel.GetSymbolNamesFromBaseModelNewAsync(request);
        }
        
        public GetSymbolNamesFromModelCodeResponse GetSymbolNamesFromModelCode(GetSymbolNamesFromModelCodeRequest request) {
            return base.Channel.GetSymbolNamesFromModelCode(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolNamesFromModelCodeResponse> GetSymbolNamesFromModelCodeAsync(GetSymbolNamesFromModelCodeRequest request) {
            return base.Channel.GetSymbolNamesFromModelCodeAsync(request);
        }
        
        public GetSymbolNamesFromModelCodeNewResponse GetSymbolNamesFromModelCodeNew(GetSymbolNamesFromModelCodeNewRequest request) {
            return base.Channel.GetSymbolNamesFromModelCodeNew(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolNamesFromModelCodeNewResponse> GetSymbolNamesFromModelCodeNewAsync(GetSymbolNamesFromModelCodeNewRequest request) {
            return base.Channel.GetSymbolNamesFromModelCodeNewAsync(request);
        }
        
        public GetLinkedCompDataResponse GetLinkedCompData(GetLinkedCompDataRequest request) {
            return base.Channel.GetLinkedCompData(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkedCompDataResponse> GetLinkedCompDataAsync(GetLinkedCompDataRequest request) {
            return base.Channel.GetLinkedCompDataAsync(request);
        }
        
        public GetLinkedCompDataNewResponse GetLinkedCompDataNew(GetLinkedCompDataNewRequest request) {
            return base.Channel.GetLinkedCompDataNew(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkedCompDataNewResponse> GetLinkedCompDataNewAsync(GetLinkedCompDataNewRequest request) {
            return base.Channel.GetLinkedCompDataNewAsync(request);
        }
        
        public GetSearchDataBaseModelResponse GetSearchDataBaseModel(GetSearchDataBaseModelRequest request) {
            return base.Channel.GetSearchDataBaseModel(request);
        }
        
        public System.Threading.Tasks.Task<GetSearchDataBaseModelResponse> GetSearchDataBaseModelAsync(GetSearchDataBaseModelRequest request) {
            return base.Channel.GetSearchDataBaseModelAsync(request);
        }
        
        public GetSearchDataBaseModelNewResponse GetSearchDataBaseModelNew(GetSearchDataBaseModelNewRequest request) {
            return base.Channel.GetSearchDataBaseModelNew(request);
        }
        
        public System.Threading.Tasks.Task<GetSearchDataBaseModelNewResponse> GetSearchDataBaseModelNewAsync(GetSearchDataBaseModelNewRequest request) {
            return base.Channel.GetSearchDataBaseModelNewAsync(request);
        }
        
        public GetModelsLinkedByModelFamilyResponse GetModelsLinkedByModelFamily(GetModelsLinkedByModelFamilyRequest request) {
            return base.Channel.GetModelsLinkedByModelFamily(request);
        }
        
        public System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyResponse> GetModelsLinkedByModelFamilyAsync(GetModelsLinkedByModelFamilyRequest request) {
            return base.Channel.GetModelsLinkedByModelFamilyAsync(request);
        }
        
        public GetModelsLinkedByModelFamilyNewResponse GetModelsLinkedByModelFamilyNew(GetModelsLinkedByModelFamilyNewRequest request) {
            return base.Channel.GetModelsLinkedByModelFamilyNew(request);
        }
        
        public System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyNewResponse> GetModelsLinkedByModelFamilyNewAsync(GetModelsLinkedByModelFamilyNewRequest request) {
            return base.Channel.GetModelsLinkedByModelFamilyNewAsync(request);
        }
        
        public GetModelPropertiesResponse GetModelProperties(GetModelPropertiesRequest request) {
            return base.Channel.GetModelProperties(request);
        }
        
        public System.Threading.Tasks.Task<GetModelPropertiesResponse> GetModelPropertiesAsync(GetModelPropertiesRequest request) {
            return base.Channel.GetModelPropertiesAsync(request);
        }
        
        public GetModelPropertiesNewResponse GetModelPropertiesNew(GetModelPropertiesNewRequest request) {
            return base.Channel.GetModelPropertiesNew(request);
        }
        
        public System.Threading.Tasks.Task<GetModelPropertiesNewResponse> GetModelPropertiesNewAsync(GetModelPropertiesNewRequest request) {
            return base.Channel.GetModelPropertiesNewAsync(request);
        }
        
        public ValidateUserBySerialNumberResponse ValidateUserBySerialNumber(ValidateUserBySerialNumberRequest request) {
            return base.Channel.ValidateUserBySerialNumber(request);
        }
        
        public System.Threading.Tasks.Task<ValidateUserBySerialNumberResponse> ValidateUserBySerialNumberAsync(ValidateUserBySerialNumberRequest request) {
            return base.Channel.ValidateUserBySerialNumberAsync(request);
        }
        
        public GetComponentTypeResponse GetComponentType(GetComponentTypeRequest request) {
            return base.Channel.GetComponentType(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypeResponse> GetComponentTypeAsync(GetComponentTypeRequest request) {
            return base.Channel.GetComponentTypeAsync(request);
        }
        
        public GetComponentTypeNewResponse GetComponentTypeNew(GetComponentTypeNewRequest request) {
            return base.Channel.GetComponentTypeNew(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypeNewResponse> GetComponentTypeNewAsync(GetComponentTypeNewRequest request) {
            return base.Channel.GetComponentTypeNewAsync(request);
        }
        
        public GetLinkDocsResponse GetLinkDocs(GetLinkDocsRequest request) {
            return base.Channel.GetLinkDocs(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkDocsResponse> GetLinkDocsAsync(GetLinkDocsRequest request) {
            return base.Channel.GetLinkDocsAsync(request);
        }
        
        public GetLinkDocsNewResponse GetLinkDocsNew(GetLinkDocsNewRequest request) {
            return base.Channel.GetLinkDocsNew(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkDocsNewResponse> GetLinkDocsNewAsync(GetLinkDocsNewRequest request) {
            return base.Channel.GetLinkDocsNewAsync(request);
        }
        
        public GetComponentTypesWithComponentDataResponse GetComponentTypesWithComponentData(GetComponentTypesWithComponentDataRequest request) {
            return base.Channel.GetComponentTypesWithComponentData(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypesWithComponentDataResponse> GetComponentTypesWithComponentDataAsync(GetComponentTypesWithComponentDataRequest request) {
            return base.Channel.GetComponentTypesWithComponentDataAsync(request);
        }
        
        public GetComponentTypesWithComponentDataNewResponse GetComponentTypesWithComponentDataNew(GetComponentTypesWithComponentDataNewRequest request) {
            return base.Channel.GetComponentTypesWithComponentDataNew(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypesWithComponentDataNewResponse> GetComponentTypesWithComponentDataNewAsync(GetComponentTypesWithComponentDataNewRequest request) {
            return base.Channel.GetComponentTypesWithComponentDataNewAsync(request);
        }
        
        public GetManufacturersWithComponentDataResponse GetManufacturersWithComponentData(GetManufacturersWithComponentDataRequest request) {
            return base.Channel.GetManufacturersWithComponentData(request);
        }
        
        public System.Threading.Tasks.Task<GetManufacturersWithComponentDataResponse> GetManufacturersWithComponentDataAsync(GetManufacturersWithComponentDataRequest request) {
            return base.Channel.GetManufacturersWithComponentDataAsync(request);
        }
        
        public GetManufacturersWithComponentDataNewResponse GetManufacturersWithComponentDataNew(GetManufacturersWithComponentDataNewRequest request) {
            return base.Channel.GetManufacturersWithComponentDataNew(request);
        }
        
        public System.Threading.Tasks.Task<GetManufacturersWithComponentDataNewResponse> GetManufacturersWithComponentDataNewAsync(GetManufacturersWithComponentDataNewRequest request) {
            return base.Channel.GetManufacturersWithComponentDataNewAsync(request);
        }
        
        public GetComponentModelPropertiesResponse GetComponentModelProperties(GetComponentModelPropertiesRequest request) {
            return base.Channel.GetComponentModelProperties(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentModelPropertiesResponse> GetComponentModelPropertiesAsync(GetComponentModelPropertiesRequest request) {
            return base.Channel.GetComponentModelPropertiesAsync(request);
        }
        
        public GetComponentDesignPropertiesResponse GetComponentDesignProperties(GetComponentDesignPropertiesRequest request) {
            return base.Channel.GetComponentDesignProperties(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentDesignPropertiesResponse> GetComponentDesignPropertiesAsync(GetComponentDesignPropertiesRequest request) {
            return base.Channel.GetComponentDesignPropertiesAsync(request);
        }
        
        public FetchImagesResponse FetchImages(FetchImagesRequest request) {
            return base.Channel.FetchImages(request);
        }
        
        public System.Threading.Tasks.Task<FetchImagesResponse> FetchImagesAsync(FetchImagesRequest request) {
            return base.Channel.FetchImagesAsync(request);
        }
        
        public FetchMenuDataTableResponse FetchMenuDataTable(FetchMenuDataTableRequest request) {
            return base.Channel.FetchMenuDataTable(request);
        }
        
        public System.Threading.Tasks.Task<FetchMenuDataTableResponse> FetchMenuDataTableAsync(FetchMenuDataTableRequest request) {
            return base.Channel.FetchMenuDataTableAsync(request);
        }
        
        public FetchUpdatedVisioFilesResponse FetchUpdatedVisioFiles(FetchUpdatedVisioFilesRequest request) {
            return base.Channel.FetchUpdatedVisioFiles(request);
        }
        
        public System.Threading.Tasks.Task<FetchUpdatedVisioFilesResponse> FetchUpdatedVisioFilesAsync(FetchUpdatedVisioFilesRequest request) {
            return base.Channel.FetchUpdatedVisioFilesAsync(request);
        }
        
        public FetchNewVisioFilesResponse FetchNewVisioFiles(FetchNewVisioFilesRequest request) {
            return base.Channel.FetchNewVisioFiles(request);
        }
        
        public System.Threading.Tasks.Task<FetchNewVisioFilesResponse> FetchNewVisioFilesAsync(FetchNewVisioFilesRequest request) {
            return base.Channel.FetchNewVisioFilesAsync(request);
        }
        
        public FetchDatabaseForModifiedSymbolsAndServerDateResponse FetchDatabaseForModifiedSymbolsAndServerDate(FetchDatabaseForModifiedSymbolsAndServerDateRequest request) {
            return base.Channel.FetchDatabaseForModifiedSymbolsAndServerDate(request);
        }
        
        public System.Threading.Tasks.Task<FetchDatabaseForModifiedSymbolsAndServerDateResponse> FetchDatabaseForModifiedSymbolsAndServerDateAsync(FetchDatabaseForModifiedSymbolsAndServerDateRequest request) {
            return base.Channel.FetchDatabaseForModifiedSymbolsAndServerDateAsync(request);
        }
        
        public FetchDatabaseForNewSymbolsAndServerDateResponse FetchDatabaseForNewSymbolsAndServerDate(FetchDatabaseForNewSymbolsAndServerDateRequest request) {
            return base.Channel.FetchDatabaseForNewSymbolsAndServerDate(request);
        }
        
        public System.Threading.Tasks.Task<FetchDatabaseForNewSymbolsAndServerDateResponse> FetchDatabaseForNewSymbolsAndServerDateAsync(FetchDatabaseForNewSymbolsAndServerDateRequest request) {
            return base.Channel.FetchDatabaseForNewSymbolsAndServerDateAsync(request);
        }
        
        public GetDataResponse GetData(GetDataRequest request) {
            return base.Channel.GetData(request);
        }
        
        public System.Threading.Tasks.Task<GetDataResponse> GetDataAsync(GetDataRequest request) {
            return base.Channel.GetDataAsync(request);
        }
        
        public SaveSelectedModelInfoResponse SaveSelectedModelInfo(SaveSelectedModelInfoRequest request) {
            return base.Channel.SaveSelectedModelInfo(request);
        }
        
        public System.Threading.Tasks.Task<SaveSelectedModelInfoResponse> SaveSelectedModelInfoAsync(SaveSelectedModelInfoRequest request) {
            return base.Channel.SaveSelectedModelInfoAsync(request);
        }
        
        public FetchUserDetailsResponse FetchUserDetails(FetchUserDetailsRequest request) {
            return base.Channel.FetchUserDetails(request);
        }
        
        public System.Threading.Tasks.Task<FetchUserDetailsResponse> FetchUserDetailsAsync(FetchUserDetailsRequest request) {
            return base.Channel.FetchUserDetailsAsync(request);
        }
        
        public TotalUpdatedSymbolsResponse TotalUpdatedSymbols(TotalUpdatedSymbolsRequest request) {
            return base.Channel.TotalUpdatedSymbols(request);
        }
        
        public System.Threading.Tasks.Task<TotalUpdatedSymbolsResponse> TotalUpdatedSymbolsAsync(TotalUpdatedSymbolsRequest request) {
            return base.Channel.TotalUpdatedSymbolsAsync(request);
        }
        
        public IsUserOnlineDataAvailableResponse IsUserOnlineDataAvailable(IsUserOnlineDataAvailableRequest request) {
            return base.Channel.IsUserOnlineDataAvailable(request);
        }
        
        public System.Threading.Tasks.Task<IsUserOnlineDataAvailableResponse> IsUserOnlineDataAvailableAsync(IsUserOnlineDataAvailableRequest request) {
            return base.Channel.IsUserOnlineDataAvailableAsync(request);
        }
        
        public UserLicenseUsedResponse UserLicenseUsed(UserLicenseUsedRequest request) {
            return base.Channel.UserLicenseUsed(request);
        }
        
        public System.Threading.Tasks.Task<UserLicenseUsedResponse> UserLicenseUsedAsync(UserLicenseUsedRequest request) {
            return base.Channel.UserLicenseUsedAsync(request);
        }
        
        public GetModelPriceDataResponse GetModelPriceData(GetModelPriceDataRequest request) {
            return base.Channel.GetModelPriceData(request);
        }
        
        public System.Threading.Tasks.Task<GetModelPriceDataResponse> GetModelPriceDataAsync(GetModelPriceDataRequest request) {
            return base.Channel.GetModelPriceDataAsync(request);
        }
        
        public GetSymbolNamesFromManufacturerResponse GetSymbolNamesFromManufacturer(GetSymbolNamesFromManufacturerRequest request) {
            return base.Channel.GetSymbolNamesFromManufacturer(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolNamesFromManufacturerResponse> GetSymbolNamesFromManufacturerAsync(GetSymbolNamesFromManufacturerRequest request) {
            return base.Channel.GetSymbolNamesFromManufacturerAsync(request);
        }
        
        public GetComponetTypeWithManufacturerResponse GetComponetTypeWithManufacturer(GetComponetTypeWithManufacturerRequest request) {
            return base.Channel.GetComponetTypeWithManufacturer(request);
        }
        
        public System.Threading.Tasks.Task<GetComponetTypeWithManufacturerResponse> GetComponetTypeWithManufacturerAsync(GetComponetTypeWithManufacturerRequest request) {
            return base.Channel.GetComponetTypeWithManufacturerAsync(request);
        }
        
        public GetSymbolsNameFromManufacturerNCompTypeResponse GetSymbolsNameFromManufacturerNCompType(GetSymbolsNameFromManufacturerNCompTypeRequest request) {
            return base.Channel.GetSymbolsNameFromManufacturerNCompType(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolsNameFromManufacturerNCompTypeResponse> GetSymbolsNameFromManufacturerNCompTypeAsync(GetSymbolsNameFromManufacturerNCompTypeRequest request) {
            return base.Channel.GetSymbolsNameFromManufacturerNCompTypeAsync(request);
        }
        
        public TestingResponse Testing(TestingRequest request) {
            return base.Channel.Testing(request);
        }
        
        public System.Threading.Tasks.Task<TestingResponse> TestingAsync(TestingRequest request) {
            return base.Channel.TestingAsync(request);
        }
        
        public GetNumberOfUpdates_newResponse GetNumberOfUpdates_new(GetNumberOfUpdates_newRequest request) {
            return base.Channel.GetNumberOfUpdates_new(request);
        }
        
        public System.Threading.Tasks.Task<GetNumberOfUpdates_newResponse> GetNumberOfUpdates_newAsync(GetNumberOfUpdates_newRequest request) {
            return base.Channel.GetNumberOfUpdates_newAsync(request);
        }
        
        public FetchMenuDataTable_newResponse FetchMenuDataTable_new(FetchMenuDataTable_newRequest request) {
            return base.Channel.FetchMenuDataTable_new(request);
        }
        
        public System.Threading.Tasks.Task<FetchMenuDataTable_newResponse> FetchMenuDataTable_newAsync(FetchMenuDataTable_newRequest request) {
            return base.Channel.FetchMenuDataTable_newAsync(request);
        }
        
        public FetchImages_newResponse FetchImages_new(FetchImages_newRequest request) {
            return base.Channel.FetchImages_new(request);
        }
        
        public System.Threading.Tasks.Task<FetchImages_newResponse> FetchImages_newAsync(FetchImages_newRequest request) {
            return base.Channel.FetchImages_newAsync(request);
        }
        
        public FetchNewVisioFiles_newResponse FetchNewVisioFiles_new(FetchNewVisioFiles_newRequest request) {
            return base.Channel.FetchNewVisioFiles_new(request);
        }
        
        public System.Threading.Tasks.Task<FetchNewVisioFiles_newResponse> FetchNewVisioFiles_newAsync(FetchNewVisioFiles_newRequest request) {
            return base.Channel.FetchNewVisioFiles_newAsync(request);
        }
        
        public FetchUpdatedVisioFiles_newResponse FetchUpdatedVisioFiles_new(FetchUpdatedVisioFiles_newRequest request) {
            return base.Channel.FetchUpdatedVisioFiles_new(request);
        }
        
        public System.Threading.Tasks.Task<FetchUpdatedVisioFiles_newResponse> FetchUpdatedVisioFiles_newAsync(FetchUpdatedVisioFiles_newRequest request) {
            return base.Channel.FetchUpdatedVisioFiles_newAsync(request);
        }
        
        public FetchDatabaseForModifiedSymbolsAndServerDate_newResponse FetchDatabaseForModifiedSymbolsAndServerDate_new(FetchDatabaseForModifiedSymbolsAndServerDate_newRequest request) {
            return base.Channel.FetchDatabaseForModifiedSymbolsAndServerDate_new(request);
        }
        
        public System.Threading.Tasks.Task<FetchDatabaseForModifiedSymbolsAndServerDate_newResponse> FetchDatabaseForModifiedSymbolsAndServerDate_newAsync(FetchDatabaseForModifiedSymbolsAndServerDate_newRequest request) {
            return base.Channel.FetchDatabaseForModifiedSymbolsAndServerDate_newAsync(request);
        }
        
        public FetchDatabaseForNewSymbolsAndServerDate_newResponse FetchDatabaseForNewSymbolsAndServerDate_new(FetchDatabaseForNewSymbolsAndServerDate_newRequest request) {
            return base.Channel.FetchDatabaseForNewSymbolsAndServerDate_new(request);
        }
        
        public System.Threading.Tasks.Task<FetchDatabaseForNewSymbolsAndServerDate_newResponse> FetchDatabaseForNewSymbolsAndServerDate_newAsync(FetchDatabaseForNewSymbolsAndServerDate_newRequest request) {
            return base.Channel.FetchDatabaseForNewSymbolsAndServerDate_newAsync(request);
        }
        
        public GetDateCreatedOfSelectedItemResponse GetDateCreatedOfSelectedItem(GetDateCreatedOfSelectedItemRequest request) {
            return base.Channel.GetDateCreatedOfSelectedItem(request);
        }
        
        public System.Threading.Tasks.Task<GetDateCreatedOfSelectedItemResponse> GetDateCreatedOfSelectedItemAsync(GetDateCreatedOfSelectedItemRequest request) {
            return base.Channel.GetDateCreatedOfSelectedItemAsync(request);
        }
        
        public GetPathResponse GetPath(GetPathRequest request) {
            return base.Channel.GetPath(request);
        }
        
        public System.Threading.Tasks.Task<GetPathResponse> GetPathAsync(GetPathRequest request) {
            return base.Channel.GetPathAsync(request);
        }
        
        public GetComponentTypeIDResponse GetComponentTypeID(GetComponentTypeIDRequest request) {
            return base.Channel.GetComponentTypeID(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypeIDResponse> GetComponentTypeIDAsync(GetComponentTypeIDRequest request) {
            return base.Channel.GetComponentTypeIDAsync(request);
        }
        
        public GetDateModifiedOfSelectedItemResponse GetDateModifiedOfSelectedItem(GetDateModifiedOfSelectedItemRequest request) {
            return base.Channel.GetDateModifiedOfSelectedItem(request);
        }
        
        public System.Threading.Tasks.Task<GetDateModifiedOfSelectedItemResponse> GetDateModifiedOfSelectedItemAsync(GetDateModifiedOfSelectedItemRequest request) {
            return base.Channel.GetDateModifiedOfSelectedItemAsync(request);
        }
        
        public GetVESTModifiedOfSelectedItemResponse GetVESTModifiedOfSelectedItem(GetVESTModifiedOfSelectedItemRequest request) {
            return base.Channel.GetVESTModifiedOfSelectedItem(request);
        }
        
        public System.Threading.Tasks.Task<GetVESTModifiedOfSelectedItemResponse> GetVESTModifiedOfSelectedItemAsync(GetVESTModifiedOfSelectedItemRequest request) {
            return base.Channel.GetVESTModifiedOfSelectedItemAsync(request);
        }
        
        public GetCompTypeFromCompTypeIDResponse GetCompTypeFromCompTypeID(GetCompTypeFromCompTypeIDRequest request) {
            return base.Channel.GetCompTypeFromCompTypeID(request);
        }
        
        public System.Threading.Tasks.Task<GetCompTypeFromCompTypeIDResponse> GetCompTypeFromCompTypeIDAsync(GetCompTypeFromCompTypeIDRequest request) {
            return base.Channel.GetCompTypeFromCompTypeIDAsync(request);
        }
        
        public GetNumberOfUpdates_newByLibraryNameResponse GetNumberOfUpdates_newByLibraryName(GetNumberOfUpdates_newByLibraryNameRequest request) {
            return base.Channel.GetNumberOfUpdates_newByLibraryName(request);
        }
        
        public System.Threading.Tasks.Task<GetNumberOfUpdates_newByLibraryNameResponse> GetNumberOfUpdates_newByLibraryNameAsync(GetNumberOfUpdates_newByLibraryNameRequest request) {
            return base.Channel.GetNumberOfUpdates_newByLibraryNameAsync(request);
        }
        
        public GetDateCreatedOfSelectedItemByLibraryResponse GetDateCreatedOfSelectedItemByLibrary(GetDateCreatedOfSelectedItemByLibraryRequest request) {
            return base.Channel.GetDateCreatedOfSelectedItemByLibrary(request);
        }
        
        public System.Threading.Tasks.Task<GetDateCreatedOfSelectedItemByLibraryResponse> GetDateCreatedOfSelectedItemByLibraryAsync(GetDateCreatedOfSelectedItemByLibraryRequest request) {
            return base.Channel.GetDateCreatedOfSelectedItemByLibraryAsync(request);
        }
        
        public GetPathByLibraryNameResponse GetPathByLibraryName(GetPathByLibraryNameRequest request) {
            return base.Channel.GetPathByLibraryName(request);
        }
        
        public System.Threading.Tasks.Task<GetPathByLibraryNameResponse> GetPathByLibraryNameAsync(GetPathByLibraryNameRequest request) {
            return base.Channel.GetPathByLibraryNameAsync(request);
        }
        
        public GetComponentTypeIDByLibraryNameResponse GetComponentTypeIDByLibraryName(GetComponentTypeIDByLibraryNameRequest request) {
            return base.Channel.GetComponentTypeIDByLibraryName(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypeIDByLibraryNameResponse> GetComponentTypeIDByLibraryNameAsync(GetComponentTypeIDByLibraryNameRequest request) {
            return base.Channel.GetComponentTypeIDByLibraryNameAsync(request);
        }
        
        public GetDateModifiedOfSelectedItemByLibraryNameResponse GetDateModifiedOfSelectedItemByLibraryName(GetDateModifiedOfSelectedItemByLibraryNameRequest request) {
            return base.Channel.GetDateModifiedOfSelectedItemByLibraryName(request);
        }
        
        public System.Threading.Tasks.Task<GetDateModifiedOfSelectedItemByLibraryNameResponse> GetDateModifiedOfSelectedItemByLibraryNameAsync(GetDateModifiedOfSelectedItemByLibraryNameRequest request) {
            return base.Channel.GetDateModifiedOfSelectedItemByLibraryNameAsync(request);
        }
        
        public GetVESTModifiedOfSelectedItemByLibraryNameResponse GetVESTModifiedOfSelectedItemByLibraryName(GetVESTModifiedOfSelectedItemByLibraryNameRequest request) {
            return base.Channel.GetVESTModifiedOfSelectedItemByLibraryName(request);
        }
        
        public System.Threading.Tasks.Task<GetVESTModifiedOfSelectedItemByLibraryNameResponse> GetVESTModifiedOfSelectedItemByLibraryNameAsync(GetVESTModifiedOfSelectedItemByLibraryNameRequest request) {
            return base.Channel.GetVESTModifiedOfSelectedItemByLibraryNameAsync(request);
        }
        
        public GetLinkedCompDataNew2020Response GetLinkedCompDataNew2020(GetLinkedCompDataNew2020Request request) {
            return base.Channel.GetLinkedCompDataNew2020(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkedCompDataNew2020Response> GetLinkedCompDataNew2020Async(GetLinkedCompDataNew2020Request request) {
            return base.Channel.GetLinkedCompDataNew2020Async(request);
        }
        
        public GetSearchDataBaseModelNew2020Response GetSearchDataBaseModelNew2020(GetSearchDataBaseModelNew2020Request request) {
            return base.Channel.GetSearchDataBaseModelNew2020(request);
        }
        
        public System.Threading.Tasks.Task<GetSearchDataBaseModelNew2020Response> GetSearchDataBaseModelNew2020Async(GetSearchDataBaseModelNew2020Request request) {
            return base.Channel.GetSearchDataBaseModelNew2020Async(request);
        }
        
        public GetModelsLinkedByModelFamilyNew2020Response GetModelsLinkedByModelFamilyNew2020(GetModelsLinkedByModelFamilyNew2020Request request) {
            return base.Channel.GetModelsLinkedByModelFamilyNew2020(request);
        }
        
        public System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyNew2020Response> GetModelsLinkedByModelFamilyNew2020Async(GetModelsLinkedByModelFamilyNew2020Request request) {
            return base.Channel.GetModelsLinkedByModelFamilyNew2020Async(request);
        }
        
        public GetTableDataResponse GetTableData(GetTableDataRequest request) {
            return base.Channel.GetTableData(request);
        }
        
        public System.Threading.Tasks.Task<GetTableDataResponse> GetTableDataAsync(GetTableDataRequest request) {
            return base.Channel.GetTableDataAsync(request);
        }
        
        public GetMasterTableByModelFamilyResponse GetMasterTableByModelFamily(GetMasterTableByModelFamilyRequest request) {
            return base.Channel.GetMasterTableByModelFamily(request);
        }
        
        public System.Threading.Tasks.Task<GetMasterTableByModelFamilyResponse> GetMasterTableByModelFamilyAsync(GetMasterTableByModelFamilyRequest request) {
            return base.Channel.GetMasterTableByModelFamilyAsync(request);
        }
        
        public GetMasterTableByComponentTypeResponse GetMasterTableByComponentType(GetMasterTableByComponentTypeRequest request) {
            return base.Channel.GetMasterTableByComponentType(request);
        }
        
        public System.Threading.Tasks.Task<GetMasterTableByComponentTypeResponse> GetMasterTableByComponentTypeAsync(GetMasterTableByComponentTypeRequest request) {
            return base.Channel.GetMasterTableByComponentTypeAsync(request);
        }
        
        public GetModelDataLinkedToSymbolResponse GetModelDataLinkedToSymbol(GetModelDataLinkedToSymbolRequest request) {
            return base.Channel.GetModelDataLinkedToSymbol(request);
        }
        
        public System.Threading.Tasks.Task<GetModelDataLinkedToSymbolResponse> GetModelDataLinkedToSymbolAsync(GetModelDataLinkedToSymbolRequest request) {
            return base.Channel.GetModelDataLinkedToSymbolAsync(request);
        }
        
        public GetCompTypeFromCompTypeID_UNIResponse GetCompTypeFromCompTypeID_UNI(GetCompTypeFromCompTypeID_UNIRequest request) {
            return base.Channel.GetCompTypeFromCompTypeID_UNI(request);
        }
        
        public System.Threading.Tasks.Task<GetCompTypeFromCompTypeID_UNIResponse> GetCompTypeFromCompTypeID_UNIAsync(GetCompTypeFromCompTypeID_UNIRequest request) {
            return base.Channel.GetCompTypeFromCompTypeID_UNIAsync(request);
        }
        
        public GetComponentType_UNIResponse GetComponentType_UNI(GetComponentType_UNIRequest request) {
            return base.Channel.GetComponentType_UNI(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentType_UNIResponse> GetComponentType_UNIAsync(GetComponentType_UNIRequest request) {
            return base.Channel.GetComponentType_UNIAsync(request);
        }
        
        public GetComponentTypesWithComponentData_UNIResponse GetComponentTypesWithComponentData_UNI(GetComponentTypesWithComponentData_UNIRequest request) {
            return base.Channel.GetComponentTypesWithComponentData_UNI(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypesWithComponentData_UNIResponse> GetComponentTypesWithComponentData_UNIAsync(GetComponentTypesWithComponentData_UNIRequest request) {
            return base.Channel.GetComponentTypesWithComponentData_UNIAsync(request);
        }
        
        public GetComponentTypesWithSymbol_UNIResponse GetComponentTypesWithSymbol_UNI(GetComponentTypesWithSymbol_UNIRequest request) {
            return base.Channel.GetComponentTypesWithSymbol_UNI(request);
        }
        
        public System.Threading.Tasks.Task<GetComponentTypesWithSymbol_UNIResponse> GetComponentTypesWithSymbol_UNIAsync(GetComponentTypesWithSymbol_UNIRequest request) {
            return base.Channel.GetComponentTypesWithSymbol_UNIAsync(request);
        }
        
        public GetCompTypeIDFromCompType_UNIResponse GetCompTypeIDFromCompType_UNI(GetCompTypeIDFromCompType_UNIRequest request) {
            return base.Channel.GetCompTypeIDFromCompType_UNI(request);
        }
        
        public System.Threading.Tasks.Task<GetCompTypeIDFromCompType_UNIResponse> GetCompTypeIDFromCompType_UNIAsync(GetCompTypeIDFromCompType_UNIRequest request) {
            return base.Channel.GetCompTypeIDFromCompType_UNIAsync(request);
        }
        
        public GetCompTypeGroupResponse GetCompTypeGroup(GetCompTypeGroupRequest request) {
            return base.Channel.GetCompTypeGroup(request);
        }
        
        public System.Threading.Tasks.Task<GetCompTypeGroupResponse> GetCompTypeGroupAsync(GetCompTypeGroupRequest request) {
            return base.Channel.GetCompTypeGroupAsync(request);
        }
        
        public GetLinkedSymbolData2020Response GetLinkedSymbolData2020(GetLinkedSymbolData2020Request request) {
            return base.Channel.GetLinkedSymbolData2020(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkedSymbolData2020Response> GetLinkedSymbolData2020Async(GetLinkedSymbolData2020Request request) {
            return base.Channel.GetLinkedSymbolData2020Async(request);
        }
        
        public GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDResponse GetSymbolsLinkedToBaseModelManufacturerNCompTypeID(GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDRequest request) {
            return base.Channel.GetSymbolsLinkedToBaseModelManufacturerNCompTypeID(request);
        }
        
        public System.Threading.Tasks.Task<GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDResponse> GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDAsync(GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDRequest request) {
            return base.Channel.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDAsync(request);
        }
        
        public GetSearchDataBaseModelNew2021Response GetSearchDataBaseModelNew2021(GetSearchDataBaseModelNew2021Request request) {
            return base.Channel.GetSearchDataBaseModelNew2021(request);
        }
        
        public System.Threading.Tasks.Task<GetSearchDataBaseModelNew2021Response> GetSearchDataBaseModelNew2021Async(GetSearchDataBaseModelNew2021Request request) {
            return base.Channel.GetSearchDataBaseModelNew2021Async(request);
        }
        
        public SelectPumpMotorAdaptorResponse SelectPumpMotorAdaptor(SelectPumpMotorAdaptorRequest request) {
            return base.Channel.SelectPumpMotorAdaptor(request);
        }
        
        public System.Threading.Tasks.Task<SelectPumpMotorAdaptorResponse> SelectPumpMotorAdaptorAsync(SelectPumpMotorAdaptorRequest request) {
            return base.Channel.SelectPumpMotorAdaptorAsync(request);
        }
        
        public GetLinkedSymbolData2022Response GetLinkedSymbolData2022(GetLinkedSymbolData2022Request request) {
            return base.Channel.GetLinkedSymbolData2022(request);
        }
        
        public System.Threading.Tasks.Task<GetLinkedSymbolData2022Response> GetLinkedSymbolData2022Async(GetLinkedSymbolData2022Request request) {
            return base.Channel.GetLinkedSymbolData2022Async(request);
        }
        
        public virtual System.Threading.Tasks.Task OpenAsync() {
            return System.Threading.Tasks.Task.Factory.FromAsync(((System.ServiceModel.ICommunicationObject)(this)).BeginOpen(null, null), new System.Action<System.IAsyncResult>(((System.ServiceModel.ICommunicationObject)(this)).EndOpen));
        }
        
        private static System.ServiceModel.Channels.Binding GetBindingForEndpoint(EndpointConfiguration endpointConfiguration) {
            if ((endpointConfiguration == EndpointConfiguration.WSHttpBinding_IHyDrawDataService)) {
                System.ServiceModel.WSHttpBinding result = new System.ServiceModel.WSHttpBinding();
                result.ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max;
                result.MaxReceivedMessageSize = 2147483647;
                result.AllowCookies = true;
                result.Security.Mode = System.ServiceModel.SecurityMode.TransportWithMessageCredential;
                result.Security.Transport.ClientCredentialType = System.ServiceModel.HttpClientCredentialType.None;
                result.Security.Message.ClientCredentialType = System.ServiceModel.MessageCredentialType.UserName;
                return result;
            }
            throw new System.InvalidOperationException(string.Format("Could not find endpoint with name \'{0}\'.", endpointConfiguration));
        }
        
        private static System.ServiceModel.EndpointAddress GetEndpointAddress(EndpointConfiguration endpointConfiguration) {
            if ((endpointConfiguration == EndpointConfiguration.WSHttpBinding_IHyDrawDataService)) {
                return new System.ServiceModel.EndpointAddress("https://qa.data-service.example/OnlineData/Service.svc");
            }
            throw new System.InvalidOperationException(string.Format("Could not find endpoint with name \'{0}\'.", endpointConfiguration));
        }
        
        private static System.ServiceModel.Channels.Binding GetDefaultBinding() {
            return HyDrawDataServiceClient.GetBindingForEndpoint(EndpointConfiguration.WSHttpBinding_IHyDrawDataService);
        }
        
        private static System.ServiceModel.EndpointAddress GetDefaultEndpointAddress() {
            return HyDrawDataServiceClient.GetEndpointAddress(EndpointConfiguration.WSHttpBinding_IHyDrawDataService);
        }
        
        public enum EndpointConfiguration {
            
            WSHttpBinding_IHyDrawDataService,
        }
    }
}
