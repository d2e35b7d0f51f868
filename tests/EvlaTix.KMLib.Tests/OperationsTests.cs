using System;
using System.IO;
using System.Linq;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.Work;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    /// <summary>A machine's daily operation log, written here into the file cache as the server keeps it</summary>
    [Collection("PluginHost")]
    public class OperationsTests : IDisposable
    {
        readonly string CacheDir = Path.Combine(Path.GetTempPath(), "kmlib-ops-" + Guid.NewGuid().ToString("N"));

        public OperationsTests()
        {
            var dir = Path.Combine(CacheDir, "Operations", "mc-001");
            Directory.CreateDirectory(dir);
            File.WriteAllLines(Path.Combine(dir, "20260304.csv"), new[]
            {
                "# path,begin,end,type,program,part,process",
                "0,2026/03/04 10:05:00,2026/03/04 10:10:00,Cut,O1000,P-77,OP10",
                "0,2026/03/04 10:00:00,2026/03/04 10:05:00,Cut,O1000,P-77,OP10",
                "0,2026/03/04 10:10:00,2026/03/04 10:12:00,Pause,O1000,P-77,OP10",
                "1,2026/03/04 10:00:00,2026/03/04 10:12:00,Stop,,,",
            });
            PluginHost.Cache = new FileCache(CacheDir);
        }

        public void Dispose()
        {
            PluginHost.Cache = null;
            Directory.Delete(CacheDir, true);
        }

        [Fact]
        public void A_cuts_operations_are_read_per_path_and_day_and_same_neighbours_join()
        {
            var cut = new CutResult(new MachineInfo { McId = "mc-001" }) { BeginDate = new DateTime(2026, 3, 4, 10, 0, 0), EndDate = new DateTime(2026, 3, 4, 10, 12, 0) };
            var ops = cut.GetOperations();

            Assert.Equal(2, ops.PathCount);
            var day = ops.FirstPath[new DateTime(2026, 3, 4)];
            Assert.Equal(new[] { 10, 10, 10 }, day.Select(x => x.BeginDate.Hour));
            Assert.Equal(new[] { 0, 5, 10 }, day.Select(x => x.BeginDate.Minute));
            Assert.Equal(OperationType.Pause, ops.GetOperation(new DateTime(2026, 3, 4, 10, 11, 0), 0).Type);
            Assert.Equal(OperationType.Stop, ops.GetOperation(new DateTime(2026, 3, 4, 10, 11, 0), 1).Type);
            Assert.Null(ops.GetOperation(new DateTime(2026, 3, 4, 11, 0, 0), 0));

            var joined = Operations.Join(day);
            Assert.Equal("Cut,Pause", string.Join(",", joined.Select(x => x.Type)));
            Assert.Equal(new DateTime(2026, 3, 4, 10, 10, 0), joined[0].EndDate);
            Assert.Equal(new DateTime(2026, 3, 4, 10, 5, 0), day[0].EndDate);
        }
    }
}
