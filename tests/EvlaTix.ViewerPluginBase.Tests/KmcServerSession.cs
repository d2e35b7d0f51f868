using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using KmcServer;
using Ralvero.Valvario.KMC;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The stand-in server on a free port of 127.0.0.1, answering from a copy of its sample data, and a client logged in as admin</summary>
    public sealed class KmcServerSession : IDisposable
    {
        public string DataDir { get; } = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        public WebService Service { get; } = new WebService();
        readonly System.ServiceModel.ServiceHost Host;

        public KmcServerSession()
        {
            Directory.CreateDirectory(DataDir);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData")))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)));
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(DataDir));
            Service.Init("admin", "admin123", address);
        }

        public void Dispose()
        {
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }
    }
}
