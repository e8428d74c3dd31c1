namespace HyDrawOnlineService
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.2.0-preview1.23462.5")]
    public partial class OEMDataServiceClient : System.ServiceModel.ClientBase<IOEMDataService>, IOEMDataService
    {
        /// <summary>
        /// Implement this partial method to configure the service endpoint.
        /// </summary>
        /// <param name="serviceEndpoint">The endpoint to configure</param>
        /// <param name="clientCredentials">The client credentials</param>
        static partial void ConfigureEndpoint(System.ServiceModel.Description.ServiceEndpoint serviceEndpoint, System.ServiceModel.Description.ClientCredentials clientCredentials);

        public OEMDataServiceClient() :
                base(OEMDataServiceClient.GetDefaultBinding(), OEMDataServiceClient.GetDefaultEndpointAddress())
        {
            this.Endpoint.Name = EndpointConfiguration.OEMDATA.ToString();
            ConfigureEndpoint(this.Endpoint, this.ClientCredentials);
        }

        public OEMDataServiceClient(EndpointConfiguration endpointConfiguration) :
            base(OEMDataServiceClient.GetBindingForEndpoint(endpointConfiguration), OEMDataServiceClient.GetEndpointAddress(endpointConfiguration))
        {
            this.Endpoint.Name = endpointConfiguration.ToString();
            ConfigureEndpoint(this.Endpoint, this.ClientCredentials);
        }

        public OEMDataServiceClient(EndpointConfiguration endpointConfiguration, string remoteAddress) :
            base(OEMDataServiceClient.GetBindingForEndpoint(endpointConfiguration), new System.ServiceModel.EndpointAddress(remoteAddress))
        {
            this.Endpoint.Name = endpointConfiguration.ToString();
            ConfigureEndpoint(this.Endpoint, this.ClientCredentials);
        }

        public OEMDataServiceClient(EndpointConfiguration endpointConfiguration, System.ServiceModel.EndpointAddress remoteAddress) :
            base(OEMDataServiceClient.GetBindingForEndpoint(endpointConfiguration), remoteAddress)
        {
            this.Endpoint.Name = endpointConfiguration.ToString();
            ConfigureEndpoint(this.Endpoint, this.ClientCredentials);
        }

        public OEMDataServiceClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) :
            base(binding, remoteAddress)
        {
        }

        public HyDrawOnlineService.GetPageDataOEMResponse GetPageDataOEM(HyDrawOnlineService.GetPageDataOEMRequest request)
        {
            return base.Channel.GetPageDataOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetPageDataOEMResponse> GetPageDataOEMAsync(HyDrawOnlineService.GetPageDataOEMRequest request)
        {
            return base.Channel.GetPageDataOEMAsync(request);
        }

        public HyDrawOnlineService.GetAllManufacturesOEMResponse GetAllManufacturesOEM(HyDrawOnlineService.GetAllManufacturesOEMRequest request)
        {
            return base.Channel.GetAllManufacturesOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetAllManufacturesOEMResponse> GetAllManufacturesOEMAsync(HyDrawOnlineService.GetAllManufacturesOEMRequest request)
        {
            return base.Channel.GetAllManufacturesOEMAsync(request);
        }

        public HyDrawOnlineService.GetComponentTypeGroupOEMResponse GetComponentTypeGroupOEM(HyDrawOnlineService.GetComponentTypeGroupOEMRequest request)
        {
            return base.Channel.GetComponentTypeGroupOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetComponentTypeGroupOEMResponse> GetComponentTypeGroupOEMAsync(HyDrawOnlineService.GetComponentTypeGroupOEMRequest request)
        {
            return base.Channel.GetComponentTypeGroupOEMAsync(request);
        }

        public HyDrawOnlineService.GetComponentTypeTableOEMResponse GetComponentTypeTableOEM(HyDrawOnlineService.GetComponentTypeTableOEMRequest request)
        {
            return base.Channel.GetComponentTypeTableOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetComponentTypeTableOEMResponse> GetComponentTypeTableOEMAsync(HyDrawOnlineService.GetComponentTypeTableOEMRequest request)
        {
            return base.Channel.GetComponentTypeTableOEMAsync(request);
        }

        public HyDrawOnlineService.GetSearchDataBaseModelNew2021OEMResponse GetSearchDataBaseModelNew2021OEM(HyDrawOnlineService.GetSearchDataBaseModelNew2021OEMRequest request)
        {
            return base.Channel.GetSearchDataBaseModelNew2021OEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetSearchDataBaseModelNew2021OEMResponse> GetSearchDataBaseModelNew2021OEMAsync(HyDrawOnlineService.GetSearchDataBaseModelNew2021OEMRequest request)
        {
            return base.Channel.GetSearchDataBaseModelNew2021OEMAsync(request);
        }

        public HyDrawOnlineService.GetModelsLinkedByModelFamilyNew2020OEMResponse GetModelsLinkedByModelFamilyNew2020OEM(HyDrawOnlineService.GetModelsLinkedByModelFamilyNew2020OEMRequest request)
        {
            return base.Channel.GetModelsLinkedByModelFamilyNew2020OEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetModelsLinkedByModelFamilyNew2020OEMResponse> GetModelsLinkedByModelFamilyNew2020OEMAsync(HyDrawOnlineService.GetModelsLinkedByModelFamilyNew2020OEMRequest request)
        {
            return base.Channel.GetModelsLinkedByModelFamilyNew2020OEMAsync(request);
        }

        public HyDrawOnlineService.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMResponse GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEM(HyDrawOnlineService.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMRequest request)
        {
            return base.Channel.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMResponse> GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMAsync(HyDrawOnlineService.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMRequest request)
        {
            return base.Channel.GetSymbolsLinkedToBaseModelManufacturerNCompTypeIDOEMAsync(request);
        }

        public HyDrawOnlineService.GetSymbolNamesFromModelCodeNewOEMResponse GetSymbolNamesFromModelCodeNewOEM(HyDrawOnlineService.GetSymbolNamesFromModelCodeNewOEMRequest request)
        {
            return base.Channel.GetSymbolNamesFromModelCodeNewOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetSymbolNamesFromModelCodeNewOEMResponse> GetSymbolNamesFromModelCodeNewOEMAsync(HyDrawOnlineService.GetSymbolNamesFromModelCodeNewOEMRequest request)
        {
            return base.Channel.GetSymbolNamesFromModelCodeNewOEMAsync(request);
        }

        public HyDrawOnlineService.GetMenuDataOEMResponse GetMenuDataOEM(HyDrawOnlineService.GetMenuDataOEMRequest request)
        {
            return base.Channel.GetMenuDataOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetMenuDataOEMResponse> GetMenuDataOEMAsync(HyDrawOnlineService.GetMenuDataOEMRequest request)
        {
            return base.Channel.GetMenuDataOEMAsync(request);
        }

        public HyDrawOnlineService.GetCompTypeFromCompTypeIDOEMResponse GetCompTypeFromCompTypeIDOEM(HyDrawOnlineService.GetCompTypeFromCompTypeIDOEMRequest request)
        {
            return base.Channel.GetCompTypeFromCompTypeIDOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetCompTypeFromCompTypeIDOEMResponse> GetCompTypeFromCompTypeIDOEMAsync(HyDrawOnlineService.GetCompTypeFromCompTypeIDOEMRequest request)
        {
            return base.Channel.GetCompTypeFromCompTypeIDOEMAsync(request);
        }

        public HyDrawOnlineService.GetModelDataNewOEMResponse GetModelDataNewOEM(HyDrawOnlineService.GetModelDataNewOEMRequest request)
        {
            return base.Channel.GetModelDataNewOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetModelDataNewOEMResponse> GetModelDataNewOEMAsync(HyDrawOnlineService.GetModelDataNewOEMRequest request)
        {
            return base.Channel.GetModelDataNewOEMAsync(request);
        }

        public HyDrawOnlineService.GetModelDataLinkedToSymbolOEMResponse GetModelDataLinkedToSymbolOEM(HyDrawOnlineService.GetModelDataLinkedToSymbolOEMRequest request)
        {
            return base.Channel.GetModelDataLinkedToSymbolOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetModelDataLinkedToSymbolOEMResponse> GetModelDataLinkedToSymbolOEMAsync(HyDrawOnlineService.GetModelDataLinkedToSymbolOEMRequest request)
        {
            return base.Channel.GetModelDataLinkedToSymbolOEMAsync(request);
        }

        public HyDrawOnlineService.GetLinkDocsNewOEMResponse GetLinkDocsNewOEM(HyDrawOnlineService.GetLinkDocsNewOEMRequest request)
        {
            return base.Channel.GetLinkDocsNewOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetLinkDocsNewOEMResponse> GetLinkDocsNewOEMAsync(HyDrawOnlineService.GetLinkDocsNewOEMRequest request)
        {
            return base.Channel.GetLinkDocsNewOEMAsync(request);
        }

        public HyDrawOnlineService.FetchGIFImagesOEMResponse FetchGIFImagesOEM(HyDrawOnlineService.FetchGIFImagesOEMRequest request)
        {
            return base.Channel.FetchGIFImagesOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.FetchGIFImagesOEMResponse> FetchGIFImagesOEMAsync(HyDrawOnlineService.FetchGIFImagesOEMRequest request)
        {
            return base.Channel.FetchGIFImagesOEMAsync(request);
        }

        public HyDrawOnlineService.FetchDWGFileOEMResponse FetchDWGFileOEM(HyDrawOnlineService.FetchDWGFileOEMRequest request)
        {
            return base.Channel.FetchDWGFileOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.FetchDWGFileOEMResponse> FetchDWGFileOEMAsync(HyDrawOnlineService.FetchDWGFileOEMRequest request)
        {
            return base.Channel.FetchDWGFileOEMAsync(request);
        }

        public HyDrawOnlineService.GetCompTypeIDFromCompTypeOEMResponse GetCompTypeIDFromCompTypeOEM(HyDrawOnlineService.GetCompTypeIDFromCompTypeOEMRequest request)
        {
            return base.Channel.GetCompTypeIDFromCompTypeOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetCompTypeIDFromCompTypeOEMResponse> GetCompTypeIDFromCompTypeOEMAsync(HyDrawOnlineService.GetCompTypeIDFromCompTypeOEMRequest request)
        {
            return base.Channel.GetCompTypeIDFromCompTypeOEMAsync(request);
        }

        public HyDrawOnlineService.GetPropertyTypeAndInternalNameOEMResponse GetPropertyTypeAndInternalNameOEM(HyDrawOnlineService.GetPropertyTypeAndInternalNameOEMRequest request)
        {
            return base.Channel.GetPropertyTypeAndInternalNameOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetPropertyTypeAndInternalNameOEMResponse> GetPropertyTypeAndInternalNameOEMAsync(HyDrawOnlineService.GetPropertyTypeAndInternalNameOEMRequest request)
        {
            return base.Channel.GetPropertyTypeAndInternalNameOEMAsync(request);
        }

        public HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolOEMResponse FetchGIFImagesForLinlkedSymbolOEM(HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolOEMRequest request)
        {
            return base.Channel.FetchGIFImagesForLinlkedSymbolOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolOEMResponse> FetchGIFImagesForLinlkedSymbolOEMAsync(HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolOEMRequest request)
        {
            return base.Channel.FetchGIFImagesForLinlkedSymbolOEMAsync(request);
        }

        public HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelCodeOEMResponse FetchGIFImagesForLinlkedSymbolbyModelCodeOEM(HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelCodeOEMRequest request)
        {
            return base.Channel.FetchGIFImagesForLinlkedSymbolbyModelCodeOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelCodeOEMResponse> FetchGIFImagesForLinlkedSymbolbyModelCodeOEMAsync(HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelCodeOEMRequest request)
        {
            return base.Channel.FetchGIFImagesForLinlkedSymbolbyModelCodeOEMAsync(request);
        }

        public HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMResponse FetchGIFImagesForLinlkedSymbolbyModelFamilyOEM(HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMRequest request)
        {
            return base.Channel.FetchGIFImagesForLinlkedSymbolbyModelFamilyOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMResponse> FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMAsync(HyDrawOnlineService.FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMRequest request)
        {
            return base.Channel.FetchGIFImagesForLinlkedSymbolbyModelFamilyOEMAsync(request);
        }

        public HyDrawOnlineService.GetModelDataAndLinkedDocsOEMResponse GetModelDataAndLinkedDocsOEM(HyDrawOnlineService.GetModelDataAndLinkedDocsOEMRequest request)
        {
            return base.Channel.GetModelDataAndLinkedDocsOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetModelDataAndLinkedDocsOEMResponse> GetModelDataAndLinkedDocsOEMAsync(HyDrawOnlineService.GetModelDataAndLinkedDocsOEMRequest request)
        {
            return base.Channel.GetModelDataAndLinkedDocsOEMAsync(request);
        }

        public HyDrawOnlineService.GetLinkedSymbolData2022OEMResponse GetLinkedSymbolData2022OEM(HyDrawOnlineService.GetLinkedSymbolData2022OEMRequest request)
        {
            return base.Channel.GetLinkedSymbolData2022OEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetLinkedSymbolData2022OEMResponse> GetLinkedSymbolData2022OEMAsync(HyDrawOnlineService.GetLinkedSymbolData2022OEMRequest request)
        {
            return base.Channel.GetLinkedSymbolData2022OEMAsync(request);
        }

        public HyDrawOnlineService.GetMenuDataWithPartialNameResponse GetMenuDataWithPartialName(HyDrawOnlineService.GetMenuDataWithPartialNameRequest request)
        {
            return base.Channel.GetMenuDataWithPartialName(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetMenuDataWithPartialNameResponse> GetMenuDataWithPartialNameAsync(HyDrawOnlineService.GetMenuDataWithPartialNameRequest request)
        {
            return base.Channel.GetMenuDataWithPartialNameAsync(request);
        }

        public HyDrawOnlineService.GetPagedataWithComptypeOEMResponse GetPagedataWithComptypeOEM(HyDrawOnlineService.GetPagedataWithComptypeOEMRequest request)
        {
            return base.Channel.GetPagedataWithComptypeOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetPagedataWithComptypeOEMResponse> GetPagedataWithComptypeOEMAsync(HyDrawOnlineService.GetPagedataWithComptypeOEMRequest request)
        {
            return base.Channel.GetPagedataWithComptypeOEMAsync(request);
        }

        public HyDrawOnlineService.GetMasterTableByComponentTypeOEMResponse GetMasterTableByComponentTypeOEM(HyDrawOnlineService.GetMasterTableByComponentTypeOEMRequest request)
        {
            return base.Channel.GetMasterTableByComponentTypeOEM(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetMasterTableByComponentTypeOEMResponse> GetMasterTableByComponentTypeOEMAsync(HyDrawOnlineService.GetMasterTableByComponentTypeOEMRequest request)
        {
            return base.Channel.GetMasterTableByComponentTypeOEMAsync(request);
        }

        public HyDrawOnlineService.GetOEMListResponse GetOEMList(HyDrawOnlineService.GetOEMListRequest request)
        {
            return base.Channel.GetOEMList(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetOEMListResponse> GetOEMListAsync(HyDrawOnlineService.GetOEMListRequest request)
        {
            return base.Channel.GetOEMListAsync(request);
        }

        public HyDrawOnlineService.GetOEMListByCavitynameResponse GetOEMListByCavityname(HyDrawOnlineService.GetOEMListByCavitynameRequest request)
        {
            return base.Channel.GetOEMListByCavityname(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetOEMListByCavitynameResponse> GetOEMListByCavitynameAsync(HyDrawOnlineService.GetOEMListByCavitynameRequest request)
        {
            return base.Channel.GetOEMListByCavitynameAsync(request);
        }

        public HyDrawOnlineService.GetValveTypeByCavityNameResponse GetValveTypeByCavityName(HyDrawOnlineService.GetValveTypeByCavityNameRequest request)
        {
            return base.Channel.GetValveTypeByCavityName(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetValveTypeByCavityNameResponse> GetValveTypeByCavityNameAsync(HyDrawOnlineService.GetValveTypeByCavityNameRequest request)
        {
            return base.Channel.GetValveTypeByCavityNameAsync(request);
        }

        public HyDrawOnlineService.GetModelFamilyByCavityResponse GetModelFamilyByCavity(HyDrawOnlineService.GetModelFamilyByCavityRequest request)
        {
            return base.Channel.GetModelFamilyByCavity(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetModelFamilyByCavityResponse> GetModelFamilyByCavityAsync(HyDrawOnlineService.GetModelFamilyByCavityRequest request)
        {
            return base.Channel.GetModelFamilyByCavityAsync(request);
        }

        public HyDrawOnlineService.GetModelCodeByModelFamilyResponse GetModelCodeByModelFamily(HyDrawOnlineService.GetModelCodeByModelFamilyRequest request)
        {
            return base.Channel.GetModelCodeByModelFamily(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetModelCodeByModelFamilyResponse> GetModelCodeByModelFamilyAsync(HyDrawOnlineService.GetModelCodeByModelFamilyRequest request)
        {
            return base.Channel.GetModelCodeByModelFamilyAsync(request);
        }

        public HyDrawOnlineService.GetCADFilesURLResponse GetCADFilesURL(HyDrawOnlineService.GetCADFilesURLRequest request)
        {
            return base.Channel.GetCADFilesURL(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetCADFilesURLResponse> GetCADFilesURLAsync(HyDrawOnlineService.GetCADFilesURLRequest request)
        {
            return base.Channel.GetCADFilesURLAsync(request);
        }

        public HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeResponse GetLinkedAccessoryFromCompModelCode(HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeRequest request)
        {
            return base.Channel.GetLinkedAccessoryFromCompModelCode(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeResponse> GetLinkedAccessoryFromCompModelCodeAsync(HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeRequest request)
        {
            return base.Channel.GetLinkedAccessoryFromCompModelCodeAsync(request);
        }

        public HyDrawOnlineService.GetAccessoriesResponse GetAccessories(HyDrawOnlineService.GetAccessoriesRequest request)
        {
            return base.Channel.GetAccessories(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetAccessoriesResponse> GetAccessoriesAsync(HyDrawOnlineService.GetAccessoriesRequest request)
        {
            return base.Channel.GetAccessoriesAsync(request);
        }

        public HyDrawOnlineService.GetLinkedAccessoryDataResponse GetLinkedAccessoryData(HyDrawOnlineService.GetLinkedAccessoryDataRequest request)
        {
            return base.Channel.GetLinkedAccessoryData(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetLinkedAccessoryDataResponse> GetLinkedAccessoryDataAsync(HyDrawOnlineService.GetLinkedAccessoryDataRequest request)
        {
            return base.Channel.GetLinkedAccessoryDataAsync(request);
        }

        public HyDrawOnlineService.GetCompdataAsAccessoryResponse GetCompdataAsAccessory(HyDrawOnlineService.GetCompdataAsAccessoryRequest request)
        {
            return base.Channel.GetCompdataAsAccessory(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetCompdataAsAccessoryResponse> GetCompdataAsAccessoryAsync(HyDrawOnlineService.GetCompdataAsAccessoryRequest request)
        {
            return base.Channel.GetCompdataAsAccessoryAsync(request);
        }

        public HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeOEMNameResponse GetLinkedAccessoryFromCompModelCodeOEMName(HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeOEMNameRequest request)
        {
            return base.Channel.GetLinkedAccessoryFromCompModelCodeOEMName(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeOEMNameResponse> GetLinkedAccessoryFromCompModelCodeOEMNameAsync(HyDrawOnlineService.GetLinkedAccessoryFromCompModelCodeOEMNameRequest request)
        {
            return base.Channel.GetLinkedAccessoryFromCompModelCodeOEMNameAsync(request);
        }

        public HyDrawOnlineService.GetLinkedAccessoryDataFromModelCodeResponse GetLinkedAccessoryDataFromModelCode(HyDrawOnlineService.GetLinkedAccessoryDataFromModelCodeRequest request)
        {
            return base.Channel.GetLinkedAccessoryDataFromModelCode(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetLinkedAccessoryDataFromModelCodeResponse> GetLinkedAccessoryDataFromModelCodeAsync(HyDrawOnlineService.GetLinkedAccessoryDataFromModelCodeRequest request)
        {
            return base.Channel.GetLinkedAccessoryDataFromModelCodeAsync(request);
        }

        public HyDrawOnlineService.GetAccessoriesByOEMNameResponse GetAccessoriesByOEMName(HyDrawOnlineService.GetAccessoriesByOEMNameRequest request)
        {
            return base.Channel.GetAccessoriesByOEMName(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetAccessoriesByOEMNameResponse> GetAccessoriesByOEMNameAsync(HyDrawOnlineService.GetAccessoriesByOEMNameRequest request)
        {
            return base.Channel.GetAccessoriesByOEMNameAsync(request);
        }

        public HyDrawOnlineService.GetCompdataAsAccessoryDataWithOEMNameResponse GetCompdataAsAccessoryDataWithOEMName(HyDrawOnlineService.GetCompdataAsAccessoryDataWithOEMNameRequest request)
        {
            return base.Channel.GetCompdataAsAccessoryDataWithOEMName(request);
        }

        public System.Threading.Tasks.Task<HyDrawOnlineService.GetCompdataAsAccessoryDataWithOEMNameResponse> GetCompdataAsAccessoryDataWithOEMNameAsync(HyDrawOnlineService.GetCompdataAsAccessoryDataWithOEMNameRequest request)
        {
            return base.Channel.GetCompdataAsAccessoryDataWithOEMNameAsync(request);
        }

        public virtual System.Threading.Tasks.Task OpenAsync()
        {
            return System.Threading.Tasks.Task.Factory.FromAsync(((System.ServiceModel.ICommunicationObject)(this)).BeginOpen(null, null), new System.Action<System.IAsyncResult>(((System.ServiceModel.ICommunicationObject)(this)).EndOpen));
        }

        private static System.ServiceModel.Channels.Binding GetBindingForEndpoint(EndpointConfiguration endpointConfiguration)
        {
            if ((endpointConfiguration == EndpointConfiguration.OEMDATA))
            {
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

        private static System.ServiceModel.EndpointAddress GetEndpointAddress(EndpointConfiguration endpointConfiguration)
        {
            if ((endpointConfiguration == EndpointConfiguration.OEMDATA))
            {
                return new System.ServiceModel.EndpointAddress("https://qa.catalog-service.example/HydrawOnline/Service.svc");
            }
            throw new System.InvalidOperationException(string.Format("Could not find endpoint with name \'{0}\'.", endpointConfiguration));
        }

        private static System.ServiceModel.Channels.Binding GetDefaultBinding()
        {
            return OEMDataServiceClient.GetBindingForEndpoint(EndpointConfiguration.OEMDATA);
        }

        private static System.ServiceModel.EndpointAddress GetDefaultEndpointAddress()
        {
            return OEMDataServiceClient.GetEndpointAddress(EndpointConfiguration.OEMDATA);
        }

        public enum EndpointConfiguration
        {

            OEMDATA,
        }
    }
}
