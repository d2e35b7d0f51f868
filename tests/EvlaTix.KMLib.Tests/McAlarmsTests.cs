using System;
using System.IO;
using System.Linq;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    /// <summary>A machine's daily alarm log, written here into the file cache as the server keeps it</summary>
    [Collection("PluginHost")]
    public class McAlarmsTests : IDisposable
    {
        readonly string CacheDir = Path.Combine(Path.GetTempPath(), "kmlib-alarms-" + Guid.NewGuid().ToString("N"));

        public McAlarmsTests()
        {
            var dir = Path.Combine(CacheDir, "Alarms", "mc-001");
            Directory.CreateDirectory(dir);
            File.WriteAllLines(Path.Combine(dir, "20260304.csv"), new[]
            {
                "# path,begin,end,program,abnormal,alarms",
                "0,2026/03/04 10:05:00,2026/03/04 10:07:00,O1000,1,1010:OVER TRAVEL|2001:SERVO, AXIS X",
                "0,2026/03/04 10:00:00,2026/03/04 10:05:00,O1000,0,1010:OVER TRAVEL|2001:SERVO, AXIS X",
                "1,2026/03/04 11:00:00,2026/03/04 11:01:00,O2000,0,3000:DOOR OPEN",
            });
            PluginHost.Cache = new FileCache(CacheDir);
        }

        public void Dispose()
        {
            PluginHost.Cache = null;
            Directory.Delete(CacheDir, true);
        }

        [Fact]
        public void A_machines_alarms_are_read_per_path_and_day_found_by_time_and_same_neighbours_join()
        {
            var alarms = new McAlarms();
            alarms.Read("mc-001", new DateTime(2026, 3, 4), new DateTime(2026, 3, 5));

            var path0 = alarms.GetErrors(new DateTime(2026, 3, 4, 10, 6, 0), new DateTime(2026, 3, 4, 12, 0, 0), 0);
            Assert.Equal(new[] { "1010:OVER TRAVEL", "2001:SERVO, AXIS X" }, Assert.Single(path0).AlmMsgs);
            Assert.Equal(3, alarms.GetErrors(new DateTime(2026, 3, 4), new DateTime(2026, 3, 5)).Count);
            Assert.Equal("O2000", Assert.Single(alarms.GetPart(new DateTime(2026, 3, 4), 1)).PrgName);

            var joined = Assert.Single(McAlarms.Join(alarms.GetPart(new DateTime(2026, 3, 4), 0)));
            Assert.Equal((new DateTime(2026, 3, 4, 10, 0, 0), new DateTime(2026, 3, 4, 10, 7, 0), true), (joined.BeginDate, joined.EndDate, joined.AlmIsAbnormality));
            Assert.Equal(2, alarms.GetPart(new DateTime(2026, 3, 4), 0).Count);
        }
    }
}
