// Stand-in for the online symbol data service (an outside server that cannot be had here). It hosts
// HyDrawDataService at the address and over the binding security mode that the program's appsettings.json
// names (WCFServiceSettings.client.endpoint.address, bindings.wsHttpBinding[0].security.mode), and answers
// from a server-side library folder.
//   mono OnlineService.exe <appsettings.json> <server library folder>
using System;
using System.IO;
using System.ServiceModel;
using System.Text.Json;
using System.Threading;

namespace OnlineService
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: OnlineService.exe <appsettings.json> <server library folder>");
                return 2;
            }
            JsonElement settings = JsonDocument.Parse(File.ReadAllText(args[0])).RootElement.GetProperty("WCFServiceSettings");
            string address = settings.GetProperty("client").GetProperty("endpoint").GetProperty("address").GetString();
            JsonElement security = settings.GetProperty("bindings").GetProperty("wsHttpBinding")[0].GetProperty("security");

            var binding = new WSHttpBinding((SecurityMode)Enum.Parse(typeof(SecurityMode), security.GetProperty("mode").GetString()));
            binding.MaxReceivedMessageSize = int.MaxValue;
            binding.ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max;

            var host = new ServiceHost(new HyDrawDataService(Path.GetFullPath(args[1])), new Uri(address));
            host.AddServiceEndpoint(typeof(IHyDrawDataService), binding, "");
            host.Open();
            Console.WriteLine("Online service stand-in listening at " + address + " for " + Path.GetFullPath(args[1]));
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
