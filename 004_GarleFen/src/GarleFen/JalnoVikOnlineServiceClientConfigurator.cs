/*
 * Builds a WCF client for the online data service from an appsettings.json beside the executing
 * assembly. The JSON is deserialized once into static state shared by every caller.
 * GetConfiguredClient triggers that read, builds a WSHttpBinding from the first configured binding
 * entry, and points the client at the configured endpoint address. It also replaces any
 * ClientCredentials behaviour on the endpoint with a fresh one. If the file is missing the user
 * sees a localized message and null comes back.
 */
using System;
using System.Configuration;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.Text.Json;


namespace GarleFen;

public class JalnoVikOnlineServiceClientConfigurator
{
    /// <summary>
    /// Set only after a successful deserialize, so a missing file leaves it false and the next
    /// GetConfiguredClient call retries the read.
    /// </summary>
    private static bool configurationFileRead;
    /// <summary>
    /// Holds the deserialized settings used by every client built afterwards.
    /// </summary>
    private static Root WcfConfiguration;
    private static void ReadConfigurationFile()
    {
        VestLocalization.ResManager resManager = new VestLocalization.ResManager();
        string path = "";
        var configFile = ConfigurationManager.OpenExeConfiguration(System.Reflection.Assembly.GetExecutingAssembly().Location);
        // Built with a backslash separator, e.g. an assembly in C:\App\bin gives
        // C:\App\bin\appsettings.json.
        path = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\\appsettings.json";
        if (!System.IO.File.Exists(path))
        {
            Microsoft.VisualBasic.Interaction.MsgBox(resManager.GetString("ConfigurationFileNotFound"), Microsoft.VisualBasic.MsgBoxStyle.ApplicationModal);
            return;
        }
        string jsonString = System.IO.File.ReadAllText(path);
        // Malformed JSON throws here, before the flag is set, so a later call reads the file
        // again.
        WcfConfiguration = JsonSerializer.Deserialize<Root>(jsonString);
        configurationFileRead = true;

    }

    public static HyDrawOnlineService.HyDrawDataServiceClient GetConfiguredClient()
    {
        if (!configurationFileRead)
        {
            ReadConfigurationFile();
        }
        // Catches a read that just failed, so callers must handle a null client.
        if (!configurationFileRead)
        {
            return null;
        }
        WSHttpBinding binding = GetConfiguredBinding();
        EndpointAddress endpointAddress = new EndpointAddress(WcfConfiguration.WCFServiceSettings.client.endpoint.address);
        HyDrawOnlineService.HyDrawDataServiceClient client = new HyDrawOnlineService.HyDrawDataServiceClient(binding, endpointAddress);

        // A default ClientCredentials that replaces whatever behaviour the client constructor
        // attached.
        ClientCredentials cc = new ClientCredentials();

        // remove current client credentials from endpoint behaviours
        for (int i = 0; i < client.ChannelFactory.Endpoint.EndpointBehaviors.Count; i++)
        {
            // RemoveAt shifts later items down, so i-- re-examines the same index. For behaviours
            // [A, CC, CC], removal at i=1 steps back so that index 1, now the second CC, is
            // checked too.
            if (client.ChannelFactory.Endpoint.EndpointBehaviors[i] is ClientCredentials)
            {
                client.ChannelFactory.Endpoint.EndpointBehaviors.RemoveAt(i);
                i--;
            }
        }

        // add our client credentials to endpoint behaviours
        client.ChannelFactory.Endpoint.EndpointBehaviors.Add(cc);

        return client;

    }
    private static WSHttpBinding GetConfiguredBinding()
    {
        // Only the first wsHttpBinding entry is used, and an empty list throws.
        var wsHttpConfig = WcfConfiguration.WCFServiceSettings.bindings.wsHttpBinding.FirstOrDefault();

        if (wsHttpConfig == null)
            throw new Exception("Binding configuration not found.");

        // TimeSpan.Parse expects text like "00:01:00" for one minute; malformed text throws
        // FormatException.
        var binding = new WSHttpBinding
        {
            // Assign values from JSON
            CloseTimeout = TimeSpan.Parse(wsHttpConfig.closeTimeout),
            OpenTimeout = TimeSpan.Parse(wsHttpConfig.openTimeout),
            ReceiveTimeout = TimeSpan.Parse(wsHttpConfig.receiveTimeout),
            SendTimeout = TimeSpan.Parse(wsHttpConfig.sendTimeout),
            BypassProxyOnLocal = wsHttpConfig.bypassProxyOnLocal,
            MaxBufferPoolSize = wsHttpConfig.maxBufferPoolSize,
            MaxReceivedMessageSize = wsHttpConfig.maxReceivedMessageSize,
            UseDefaultWebProxy = wsHttpConfig.useDefaultWebProxy,
            AllowCookies = wsHttpConfig.allowCookies
        };

        // Handle security settings from configuration
        binding.Security.Mode = (SecurityMode)Enum.Parse(typeof(SecurityMode), wsHttpConfig.security.mode);
        // Enum.Parse here is case-sensitive, so the mode and credential-type strings must match
        // member names exactly; unknown names throw ArgumentException.
        binding.Security.Transport.ClientCredentialType = (HttpClientCredentialType)Enum.Parse(
            typeof(HttpClientCredentialType), wsHttpConfig.security.transport.clientCredentialType
        );
        binding.Security.Transport.Realm = "";
        binding.Security.Message.ClientCredentialType = (MessageCredentialType)Enum.Parse(
            typeof(MessageCredentialType), wsHttpConfig.security.message.clientCredentialType
        );
        binding.Security.Message.AlgorithmSuite = System.ServiceModel.Security.SecurityAlgorithmSuite.Default;

        return binding;
    }


}
