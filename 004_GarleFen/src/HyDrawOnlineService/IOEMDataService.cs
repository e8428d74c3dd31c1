namespace HyDrawOnlineService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.2.0-preview1.23462.5")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="HyDrawOnlineService.IOEMDataService")]
    public interface IOEMDataService {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetPageDataOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetPageDataOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetPageDataOEMResponse GetPageDataOEM(GetPageDataOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetPageDataOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetPageDataOEMResponse")]
        System.Threading.Tasks.Task<GetPageDataOEMResponse> GetPageDataOEMAsync(GetPageDataOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetAllManufacturesOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetAllManufacturesOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetAllManufacturesOEMResponse GetAllManufacturesOEM(GetAllManufacturesOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetAllManufacturesOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetAllManufacturesOEMResponse")]
        System.Threading.Tasks.Task<GetAllManufacturesOEMResponse> GetAllManufacturesOEMAsync(GetAllManufacturesOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetComponentTypeGroupOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetComponentTypeGroupOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetComponentTypeGroupOEMResponse GetComponentTypeGroupOEM(GetComponentTypeGroupOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetComponentTypeGroupOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetComponentTypeGroupOEMResponse")]
        System.Threading.Tasks.Task<GetComponentTypeGroupOEMResponse> GetComponentTypeGroupOEMAsync(GetComponentTypeGroupOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetComponentTypeTableOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetComponentTypeTableOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetComponentTypeTableOEMResponse GetComponentTypeTableOEM(GetComponentTypeTableOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetComponentTypeTableOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetComponentTypeTableOEMResponse")]
        System.Threading.Tasks.Task<GetComponentTypeTableOEMResponse> GetComponentTypeTableOEMAsync(GetComponentTypeTableOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetSearchDataBaseModelNew2021OEM", ReplyAction="http://tempuri.org/IOEMDataService/GetSearchDataBaseModelNew2021OEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetSearchDataBaseModelNew2021OEMResponse GetSearchDataBaseModelNew2021OEM(GetSearchDataBaseModelNew2021OEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetSearchDataBaseModelNew2021OEM", ReplyAction="http://tempuri.org/IOEMDataService/GetSearchDataBaseModelNew2021OEMResponse")]
        System.Threading.Tasks.Task<GetSearchDataBaseModelNew2021OEMResponse> GetSearchDataBaseModelNew2021OEMAsync(GetSearchDataBaseModelNew2021OEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelsLinkedByModelFamilyNew2020OEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelsLinkedByModelFamilyNew2020OEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetModelsLinkedByModelFamilyNew2020OEMResponse GetModelsLinkedByModelFamilyNew2020OEM(GetModelsLinkedByModelFamilyNew2020OEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelsLinkedByModelFamilyNew2020OEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelsLinkedByModelFamilyNew2020OEMResponse")]
        System.Threading.Tasks.Task<GetModelsLinkedByModelFamilyNew2020OEMResponse> GetModelsLinkedByModelFamilyNew2020OEMAsync(GetModelsLinkedByModelFamilyNew2020OEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMResponse GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEM(GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMResponse")]
        System.Threading.Tasks.Task<GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMResponse> GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMAsync(GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetSymbolNamesFromModelCodeNewOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetSymbolNamesFromModelCodeNewOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetSymbolNamesFromModelCodeNewOEMResponse GetSymbolNamesFromModelCodeNewOEM(GetSymbolNamesFromModelCodeNewOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetSymbolNamesFromModelCodeNewOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetSymbolNamesFromModelCodeNewOEMResponse")]
        System.Threading.Tasks.Task<GetSymbolNamesFromModelCodeNewOEMResponse> GetSymbolNamesFromModelCodeNewOEMAsync(GetSymbolNamesFromModelCodeNewOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetMenuDataOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetMenuDataOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetMenuDataOEMResponse GetMenuDataOEM(GetMenuDataOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetMenuDataOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetMenuDataOEMResponse")]
        System.Threading.Tasks.Task<GetMenuDataOEMResponse> GetMenuDataOEMAsync(GetMenuDataOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompTypeFromCompTypeIDOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetCompTypeFromCompTypeIDOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetCompTypeFromCompTypeIDOEMResponse GetCompTypeFromCompTypeIDOEM(GetCompTypeFromCompTypeIDOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompTypeFromCompTypeIDOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetCompTypeFromCompTypeIDOEMResponse")]
        System.Threading.Tasks.Task<GetCompTypeFromCompTypeIDOEMResponse> GetCompTypeFromCompTypeIDOEMAsync(GetCompTypeFromCompTypeIDOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelDataNewOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelDataNewOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetModelDataNewOEMResponse GetModelDataNewOEM(GetModelDataNewOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelDataNewOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelDataNewOEMResponse")]
        System.Threading.Tasks.Task<GetModelDataNewOEMResponse> GetModelDataNewOEMAsync(GetModelDataNewOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelDataLinkedToSymbolOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelDataLinkedToSymbolOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetModelDataLinkedToSymbolOEMResponse GetModelDataLinkedToSymbolOEM(GetModelDataLinkedToSymbolOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelDataLinkedToSymbolOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelDataLinkedToSymbolOEMResponse")]
        System.Threading.Tasks.Task<GetModelDataLinkedToSymbolOEMResponse> GetModelDataLinkedToSymbolOEMAsync(GetModelDataLinkedToSymbolOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkDocsNewOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkDocsNewOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetLinkDocsNewOEMResponse GetLinkDocsNewOEM(GetLinkDocsNewOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkDocsNewOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkDocsNewOEMResponse")]
        System.Threading.Tasks.Task<GetLinkDocsNewOEMResponse> GetLinkDocsNewOEMAsync(GetLinkDocsNewOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        FetchGIFImagesOEMResponse FetchGIFImagesOEM(FetchGIFImagesOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesOEMResponse")]
        System.Threading.Tasks.Task<FetchGIFImagesOEMResponse> FetchGIFImagesOEMAsync(FetchGIFImagesOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchDWGFileOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchDWGFileOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        FetchDWGFileOEMResponse FetchDWGFileOEM(FetchDWGFileOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchDWGFileOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchDWGFileOEMResponse")]
        System.Threading.Tasks.Task<FetchDWGFileOEMResponse> FetchDWGFileOEMAsync(FetchDWGFileOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompTypeIDFromCompTypeOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetCompTypeIDFromCompTypeOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetCompTypeIDFromCompTypeOEMResponse GetCompTypeIDFromCompTypeOEM(GetCompTypeIDFromCompTypeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompTypeIDFromCompTypeOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetCompTypeIDFromCompTypeOEMResponse")]
        System.Threading.Tasks.Task<GetCompTypeIDFromCompTypeOEMResponse> GetCompTypeIDFromCompTypeOEMAsync(GetCompTypeIDFromCompTypeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetPropertyTypeAndInternalNameOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetPropertyTypeAndInternalNameOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetPropertyTypeAndInternalNameOEMResponse GetPropertyTypeAndInternalNameOEM(GetPropertyTypeAndInternalNameOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetPropertyTypeAndInternalNameOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetPropertyTypeAndInternalNameOEMResponse")]
        System.Threading.Tasks.Task<GetPropertyTypeAndInternalNameOEMResponse> GetPropertyTypeAndInternalNameOEMAsync(GetPropertyTypeAndInternalNameOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        FetchGIFImagesForLinlkedSymbolOEMResponse FetchGIFImagesForLinlkedSymbolOEM(FetchGIFImagesForLinlkedSymbolOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolOEMResponse")]
        System.Threading.Tasks.Task<FetchGIFImagesForLinlkedSymbolOEMResponse> FetchGIFImagesForLinlkedSymbolOEMAsync(FetchGIFImagesForLinlkedSymbolOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelCodeOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelCodeOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        FetchGIFImagesForLinlkedSymbolbyModelCodeOEMResponse FetchGIFImagesForLinlkedSymbolbyModelCodeOEM(FetchGIFImagesForLinlkedSymbolbyModelCodeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelCodeOEM", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelCodeOEMResponse")]
        System.Threading.Tasks.Task<FetchGIFImagesForLinlkedSymbolbyModelCodeOEMResponse> FetchGIFImagesForLinlkedSymbolbyModelCodeOEMAsync(FetchGIFImagesForLinlkedSymbolbyModelCodeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelFamilyOE" +
            "M", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelFamilyOE" +
            "MResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMResponse FetchGIFImagesForLinlkedSymbolbyModelFamilyOEM(FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelFamilyOE" +
            "M", ReplyAction="http://tempuri.org/IOEMDataService/FetchGIFImagesForLinlkedSymbolbyModelFamilyOE" +
            "MResponse")]
        System.Threading.Tasks.Task<FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMResponse> FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMAsync(FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelDataAndLinkedDocsOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelDataAndLinkedDocsOEMRespon" +
            "se")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetModelDataAndLinkedDocsOEMResponse GetModelDataAndLinkedDocsOEM(GetModelDataAndLinkedDocsOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelDataAndLinkedDocsOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetModelDataAndLinkedDocsOEMRespon" +
            "se")]
        System.Threading.Tasks.Task<GetModelDataAndLinkedDocsOEMResponse> GetModelDataAndLinkedDocsOEMAsync(GetModelDataAndLinkedDocsOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedSymbolData2022OEM", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedSymbolData2022OEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetLinkedSymbolData2022OEMResponse GetLinkedSymbolData2022OEM(GetLinkedSymbolData2022OEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedSymbolData2022OEM", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedSymbolData2022OEMResponse")]
        System.Threading.Tasks.Task<GetLinkedSymbolData2022OEMResponse> GetLinkedSymbolData2022OEMAsync(GetLinkedSymbolData2022OEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetMenuDataWithPartialName", ReplyAction="http://tempuri.org/IOEMDataService/GetMenuDataWithPartialNameResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetMenuDataWithPartialNameResponse GetMenuDataWithPartialName(GetMenuDataWithPartialNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetMenuDataWithPartialName", ReplyAction="http://tempuri.org/IOEMDataService/GetMenuDataWithPartialNameResponse")]
        System.Threading.Tasks.Task<GetMenuDataWithPartialNameResponse> GetMenuDataWithPartialNameAsync(GetMenuDataWithPartialNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetPagedataWithComptypeOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetPagedataWithComptypeOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetPagedataWithComptypeOEMResponse GetPagedataWithComptypeOEM(GetPagedataWithComptypeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetPagedataWithComptypeOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetPagedataWithComptypeOEMResponse")]
        System.Threading.Tasks.Task<GetPagedataWithComptypeOEMResponse> GetPagedataWithComptypeOEMAsync(GetPagedataWithComptypeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetMasterTableByComponentTypeOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetMasterTableByComponentTypeOEMResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetMasterTableByComponentTypeOEMResponse GetMasterTableByComponentTypeOEM(GetMasterTableByComponentTypeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetMasterTableByComponentTypeOEM", ReplyAction="http://tempuri.org/IOEMDataService/GetMasterTableByComponentTypeOEMResponse")]
        System.Threading.Tasks.Task<GetMasterTableByComponentTypeOEMResponse> GetMasterTableByComponentTypeOEMAsync(GetMasterTableByComponentTypeOEMRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetOEMList", ReplyAction="http://tempuri.org/IOEMDataService/GetOEMListResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetOEMListResponse GetOEMList(GetOEMListRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetOEMList", ReplyAction="http://tempuri.org/IOEMDataService/GetOEMListResponse")]
        System.Threading.Tasks.Task<GetOEMListResponse> GetOEMListAsync(GetOEMListRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetOEMListByCavityname", ReplyAction="http://tempuri.org/IOEMDataService/GetOEMListByCavitynameResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetOEMListByCavitynameResponse GetOEMListByCavityname(GetOEMListByCavitynameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetOEMListByCavityname", ReplyAction="http://tempuri.org/IOEMDataService/GetOEMListByCavitynameResponse")]
        System.Threading.Tasks.Task<GetOEMListByCavitynameResponse> GetOEMListByCavitynameAsync(GetOEMListByCavitynameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetValveTypeByCavityName", ReplyAction="http://tempuri.org/IOEMDataService/GetValveTypeByCavityNameResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetValveTypeByCavityNameResponse GetValveTypeByCavityName(GetValveTypeByCavityNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetValveTypeByCavityName", ReplyAction="http://tempuri.org/IOEMDataService/GetValveTypeByCavityNameResponse")]
        System.Threading.Tasks.Task<GetValveTypeByCavityNameResponse> GetValveTypeByCavityNameAsync(GetValveTypeByCavityNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelFamilyByCavity", ReplyAction="http://tempuri.org/IOEMDataService/GetModelFamilyByCavityResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetModelFamilyByCavityResponse GetModelFamilyByCavity(GetModelFamilyByCavityRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelFamilyByCavity", ReplyAction="http://tempuri.org/IOEMDataService/GetModelFamilyByCavityResponse")]
        System.Threading.Tasks.Task<GetModelFamilyByCavityResponse> GetModelFamilyByCavityAsync(GetModelFamilyByCavityRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelCodeByModelFamily", ReplyAction="http://tempuri.org/IOEMDataService/GetModelCodeByModelFamilyResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetModelCodeByModelFamilyResponse GetModelCodeByModelFamily(GetModelCodeByModelFamilyRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetModelCodeByModelFamily", ReplyAction="http://tempuri.org/IOEMDataService/GetModelCodeByModelFamilyResponse")]
        System.Threading.Tasks.Task<GetModelCodeByModelFamilyResponse> GetModelCodeByModelFamilyAsync(GetModelCodeByModelFamilyRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCADFilesURL", ReplyAction="http://tempuri.org/IOEMDataService/GetCADFilesURLResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetCADFilesURLResponse GetCADFilesURL(GetCADFilesURLRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCADFilesURL", ReplyAction="http://tempuri.org/IOEMDataService/GetCADFilesURLResponse")]
        System.Threading.Tasks.Task<GetCADFilesURLResponse> GetCADFilesURLAsync(GetCADFilesURLRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCode", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCodeRespo" +
            "nse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetLinkedAccessoryFromCompModelCodeResponse GetLinkedAccessoryFromCompModelCode(GetLinkedAccessoryFromCompModelCodeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCode", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCodeRespo" +
            "nse")]
        System.Threading.Tasks.Task<GetLinkedAccessoryFromCompModelCodeResponse> GetLinkedAccessoryFromCompModelCodeAsync(GetLinkedAccessoryFromCompModelCodeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetAccessories", ReplyAction="http://tempuri.org/IOEMDataService/GetAccessoriesResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetAccessoriesResponse GetAccessories(GetAccessoriesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetAccessories", ReplyAction="http://tempuri.org/IOEMDataService/GetAccessoriesResponse")]
        System.Threading.Tasks.Task<GetAccessoriesResponse> GetAccessoriesAsync(GetAccessoriesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryData", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryDataResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetLinkedAccessoryDataResponse GetLinkedAccessoryData(GetLinkedAccessoryDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryData", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryDataResponse")]
        System.Threading.Tasks.Task<GetLinkedAccessoryDataResponse> GetLinkedAccessoryDataAsync(GetLinkedAccessoryDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompdataAsAccessory", ReplyAction="http://tempuri.org/IOEMDataService/GetCompdataAsAccessoryResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetCompdataAsAccessoryResponse GetCompdataAsAccessory(GetCompdataAsAccessoryRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompdataAsAccessory", ReplyAction="http://tempuri.org/IOEMDataService/GetCompdataAsAccessoryResponse")]
        System.Threading.Tasks.Task<GetCompdataAsAccessoryResponse> GetCompdataAsAccessoryAsync(GetCompdataAsAccessoryRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCodeOEMName", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCodeOEMNa" +
            "meResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetLinkedAccessoryFromCompModelCodeOEMNameResponse GetLinkedAccessoryFromCompModelCodeOEMName(GetLinkedAccessoryFromCompModelCodeOEMNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCodeOEMName", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryFromCompModelCodeOEMNa" +
            "meResponse")]
        System.Threading.Tasks.Task<GetLinkedAccessoryFromCompModelCodeOEMNameResponse> GetLinkedAccessoryFromCompModelCodeOEMNameAsync(GetLinkedAccessoryFromCompModelCodeOEMNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryDataFromModelCode", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryDataFromModelCodeRe" +
            "sponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetLinkedAccessoryDataFromModelCodeResponse GetLinkedAccessoryDataFromModelCode(GetLinkedAccessoryDataFromModelCodeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetLinkedAccessoryDataFromModelCode", ReplyAction="http://tempuri.org/IOEMDataService/GetLinkedAccessoryDataFromModelCodeRe" +
            "sponse")]
        System.Threading.Tasks.Task<GetLinkedAccessoryDataFromModelCodeResponse> GetLinkedAccessoryDataFromModelCodeAsync(GetLinkedAccessoryDataFromModelCodeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetAccessoriesByOEMName", ReplyAction="http://tempuri.org/IOEMDataService/GetAccessoriesByOEMNameResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetAccessoriesByOEMNameResponse GetAccessoriesByOEMName(GetAccessoriesByOEMNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetAccessoriesByOEMName", ReplyAction="http://tempuri.org/IOEMDataService/GetAccessoriesByOEMNameResponse")]
        System.Threading.Tasks.Task<GetAccessoriesByOEMNameResponse> GetAccessoriesByOEMNameAsync(GetAccessoriesByOEMNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompdataAsAccessoryDataWithOEMName", ReplyAction="http://tempuri.org/IOEMDataService/GetCompdataAsAccessoryDataWithOEMNa" +
            "meResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(object[]))]
        GetCompdataAsAccessoryDataWithOEMNameResponse GetCompdataAsAccessoryDataWithOEMName(GetCompdataAsAccessoryDataWithOEMNameRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IOEMDataService/GetCompdataAsAccessoryDataWithOEMName", ReplyAction="http://tempuri.org/IOEMDataService/GetCompdataAsAccessoryDataWithOEMNa" +
            "meResponse")]
        System.Threading.Tasks.Task<GetCompdataAsAccessoryDataWithOEMNameResponse> GetCompdataAsAccessoryDataWithOEMNameAsync(GetCompdataAsAccessoryDataWithOEMNameRequest request);
    }
}
