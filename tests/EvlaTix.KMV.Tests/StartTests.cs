using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.ServiceModel;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.Forms;
using KmcServer;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The stand-in server on 127.0.0.1 with a copy of its sample data, and the viewer's data folders in a temporary folder</summary>
    public sealed class ServerFixture : IDisposable
    {
        public readonly string Root = Path.Combine(Path.GetTempPath(), "kmv-" + Guid.NewGuid().ToString("N"));
        public readonly string Address;
        readonly ServiceHost Host;

        public ServerFixture()
        {
            var data = Path.Combine(Root, "server");
            Directory.CreateDirectory(data);
            var sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData");
            foreach (var f in Directory.GetFiles(sample, "*", SearchOption.AllDirectories))
            {
                var to = Path.Combine(data, f.Substring(sample.Length + 1));
                Directory.CreateDirectory(Path.GetDirectoryName(to));
                File.Copy(f, to);
            }
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Address = "http://127.0.0.1:" + port;
            Host = KmcServer.Program.Open(Address, new DataStore(data));
            Program.SetPaths(Root);
        }

        /// <summary>Runs the start with the right login (the plug-ins loaded again)</summary>
        public void Start()
        {
            Assert.True(Program.Start(() => { Program.Login("admin", "admin123", Address); return true; }));
        }

        public void Dispose()
        {
            Program.Service.Dispose();
            Host.Close();
        }
    }

    /// <summary>A plug-in of the tests' own assembly (the start loads it from the exe's folder) that reads its share files</summary>
    public class SharePlugin : ViewerPluginBase.ViewerPluginBase
    {
        public const string Guid = "5b0d6c1e-share-test";
        public static DataShareConfigBase Opened;

        public override string Name => nameof(SharePlugin);
        public override bool Init() => true;
        public override bool Term() => true;

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            if (configGuid != Guid) return null;
            var config = new TestShareConfig();
            return config.Read(filePath) ? config : null;
        }

        public override void OpenFronShareConfig(DataShareConfigBase config) => Opened = config;
    }

    public class TestShareConfig : DataShareConfigBase
    {
        protected override bool ReadInner(IniBase ini)
        {
            McIds = ini.GetValue("McIds", new System.Collections.Generic.List<string>());
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("McIds", McIds);
            return true;
        }
    }

    public class StartTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public StartTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void Start_refuses_a_wrong_password_then_logs_in_loads_the_plugin_and_keeps_the_login_id()
        {
            var ex = Assert.ThrowsAny<Exception>(() => Program.Start(() => { Program.Login("admin", "wrong", Fx.Address); return true; }));
            Assert.Contains(MainService.WrongPasswordMessage, ex.Message);
            Assert.False(Program.Service.IsConnected);

            Fx.Start();
            Assert.True(Program.Service.IsConnected);
            // The plug-ins get the login id in the first session too
            Assert.Equal("admin", new ViewerForPlugin().LoginId);
            var ids = new MenuForm().GetMenuItems().Select(x => x.MenuId).ToList();
            Assert.Contains("EdgeDeviceStatusPlugin", ids);
            Assert.Contains("Config", ids);

            // The settings written at the end give the next start its login id
            Program.Term();
            var next = new Config();
            Assert.True(next.Read());
            Assert.Equal("admin", next.App.LastLoginId);
        }

        [Fact]
        public void ReadAndOpenFromShareConfig_opens_the_file_with_the_plugin_that_reads_it()
        {
            Fx.Start();
            var path = Path.Combine(Fx.Root, "share" + DataShareConfigBase.Extension);
            new TestShareConfig { McIds = { "mc-001", "mc-002" } }.Write(path);

            Program.PluginMng.ReadAndOpenFromShareConfig(SharePlugin.Guid, path);
            Assert.Equal(new[] { "mc-001", "mc-002" }, SharePlugin.Opened.McIds);

            // A file no plug-in reads is not supported
            Assert.ThrowsAny<Exception>(() => Program.PluginMng.ReadAndOpenFromShareConfig("no-such-guid", path));
        }
    }

    public class FileAssociationStartTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public FileAssociationStartTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void The_start_registers_the_share_file_extension_through_the_file_association_helper()
        {
            var registry = Path.Combine(Fx.Root, "registry");
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", registry);
            try { Fx.Start(); }
            finally { Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", null); }
            // The helper runs on its own; its keys are files of Mono's registry
            var komv = Path.Combine(registry, "ClassesRoot", ".komv", "values.xml");
            for (var i = 0; i < 300 && !File.Exists(komv); i++) System.Threading.Thread.Sleep(100);
            Assert.Contains("KMV.0", File.ReadAllText(komv));
        }
    }

    /// <summary>The viewer's own folder, bin/Viewer, into which every project of the viewer copies its package assemblies</summary>
    public class ViewerFolderTests
    {
        [Fact]
        public void Each_assembly_the_viewer_folder_holds_finds_there_a_version_at_least_as_new_as_it_asks_for()
        {
            var root = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(root, "All.sln"))) root = Path.GetDirectoryName(root.TrimEnd('/'));
            var folder = Path.Combine(root, "bin", "Viewer");
            var assemblies = Directory.GetFiles(folder, "*.dll").Concat(Directory.GetFiles(folder, "*.exe"))
                .Select(f => { try { return Assembly.ReflectionOnlyLoadFrom(f); } catch (BadImageFormatException) { return null; } })
                .Where(x => x != null).ToList();
            var held = assemblies.ToDictionary(x => x.GetName().Name, x => x.GetName().Version);
            var older = from a in assemblies
                        from r in a.GetReferencedAssemblies()
                        where held.ContainsKey(r.Name) && held[r.Name] < r.Version
                        select $"{a.GetName().Name} asks for {r.Name} {r.Version}, the folder holds {held[r.Name]}";
            Assert.Empty(older);
        }
    }
}
