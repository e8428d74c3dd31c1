// The model of appsettings.json that JalnoVikOnlineServiceClientConfigurator reads: the service address
// and the wsHttpBinding settings of the client (names as in the file).
using System.Collections.Generic;

namespace GarleFen
{
    public class Root
    {
        /// <summary>
        /// Null when the JSON lacks the section, like every class-typed property here, so code
        /// walking down to client.endpoint.address meets a null at the first missing level.
        /// </summary>
        public WCFServiceSettings WCFServiceSettings { get; set; }
    }

    public class WCFServiceSettings
    {
        public ClientSettings client { get; set; }
        public BindingsSettings bindings { get; set; }
    }

    public class ClientSettings
    {
        public EndpointSettings endpoint { get; set; }
    }

    public class EndpointSettings
    {
        public string address { get; set; }
    }

    public class BindingsSettings
    {
        /// <summary>
        /// A list, so the file may hold more than one binding entry under this key.
        /// </summary>
        public List<WsHttpBindingSettings> wsHttpBinding { get; set; }
    }

    public class WsHttpBindingSettings
    {
        /// <summary>
        /// The four timeouts stay as text; nothing in the model checks their format.
        /// </summary>
        public string closeTimeout { get; set; }
        public string openTimeout { get; set; }
        public string receiveTimeout { get; set; }
        public string sendTimeout { get; set; }
        public bool bypassProxyOnLocal { get; set; }
        public bool useDefaultWebProxy { get; set; }
        public bool allowCookies { get; set; }
        /// <summary>
        /// Sizes are long, so a value such as 2147483648, one past the int maximum, still fits.
        /// </summary>
        public long maxBufferPoolSize { get; set; }
        public long maxReceivedMessageSize { get; set; }
        public SecuritySettings security { get; set; }
    }

    public class SecuritySettings
    {
        public string mode { get; set; }
        public CredentialSettings transport { get; set; }
        public CredentialSettings message { get; set; }
    }

    public class CredentialSettings
    {
        public string clientCredentialType { get; set; }
    }
}
