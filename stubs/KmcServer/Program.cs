// Stand-in for the viewer's factory data server: hosts MainService (the operations of
// Ralvero.Valvario.KMC.MainServiceReference.IMainService that MainServiceContract lists) over basic HTTP at
// <address>/Ralvero.Valvario.KMS.MainService.svc, answering from the plain files of a data folder
// (users.csv, pcs.csv, machines.csv, process_records.csv, disabled_menus.csv, settings.ini, one file per kind of
// history record; SampleData ships beside it).
// Usage: KmcServer.exe <address, e.g. http://127.0.0.1:8731> [<data folder>]
using System;
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Description;
using System.Threading;

namespace KmcServer
{
    public static class Program
    {
        public const string ServicePath = "/Ralvero.Valvario.KMS.MainService.svc";

        public static int Main(string[] args)
        {
            if (args.Length < 1 || args.Length > 2)
            {
                Console.Error.WriteLine("usage: KmcServer.exe <address, e.g. http://127.0.0.1:8731> [<data folder>]");
                return 2;
            }
            var address = args[0].TrimEnd('/');
            var dataDir = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData");
            using (var host = Open(address, new DataStore(dataDir)))
            {
                Console.WriteLine("KmcServer listening on " + address + ServicePath + ", data in " + Path.GetFullPath(dataDir));
                Thread.Sleep(Timeout.Infinite);
            }
            return 0;
        }

        public static ServiceHost Open(string address, DataStore store)
        {
            var service = new MainService(store) { Address = address };
            var host = new ServiceHost(service);
            // Exact: the listener takes the address's own host (127.0.0.1), not every address of the machine
            var binding = new BasicHttpBinding { MaxReceivedMessageSize = int.MaxValue, MaxBufferSize = int.MaxValue, HostNameComparisonMode = HostNameComparisonMode.Exact };
            binding.ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max;
            host.AddServiceEndpoint(typeof(IMainServiceContract), binding, new Uri(address + ServicePath));
            var debug = host.Description.Behaviors.Find<ServiceDebugBehavior>();
            if (debug == null)
                host.Description.Behaviors.Add(debug = new ServiceDebugBehavior());
            debug.IncludeExceptionDetailInFaults = true;
            host.Open();
            var pages = WebPages.Start(address, store, service);
            host.Closed += (s, e) => pages.Close();
            return host;
        }
    }
}
