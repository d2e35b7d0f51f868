using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using EvlaTix.KMLib.Plugin;
using KmcServer;
using Moq;
using Ralvero.Common;
using Ralvero.Valvario.KMC;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The stand-in server on a free port of 127.0.0.1, answering from a copy of the sample data, and the
    /// viewer the plug-ins are handed (a mock, in English) logged in to it as admin
    /// </summary>
    sealed class StandInServer : IDisposable
    {
        public readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        public readonly WebService Service = new WebService();
        public readonly Mock<IViewer> Viewer = new Mock<IViewer>();
        public readonly string Address;
        readonly System.ServiceModel.ServiceHost Host;

        public StandInServer()
        {
            Directory.CreateDirectory(DataDir);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData")))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)));
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = Address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(DataDir));
            Service.Init("admin", "admin123", address);
            Viewer.Setup(x => x.Service).Returns(Service);
            KMVL.Program.Viewer = Viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
            // The fonts that the screens left are finalized here, while no screen is drawn: libgdiplus has aborted the
            // host deleting a font (a double free in fontconfig), as when the finalizer thread deletes one beside the screens
            GC.Collect();
            GC.WaitForPendingFinalizers();
        }
    }
}
