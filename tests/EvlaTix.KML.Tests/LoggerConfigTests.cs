using System.IO;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib;
using GalleVio;
using Xunit;

namespace EvlaTix.KML.Tests
{
    /// <summary>The logger's config (KML.Config) written to its ini file and read back</summary>
    public class LoggerConfigTests
    {
        [Fact]
        public void ConfigWrittenToItsFileReadsBack()
        {
            var config = new Config { MajorType = MachineMajorType.MachiningCenter, DetailLog = true };
            config.Mc.IpAdr = "127.0.0.1";
            config.Mc.Port = 8193;
            config.Mc.McInfo.McId = "MC-0001";
            config.Mc.McInfo.Name = "Vertical 1";
            config.Mc.McInfo.MajorType = MachineMajorType.MachiningCenter;
            config.Mc.AddAtcTypeAndNo(ApcAtcModalType.M, 16);
            config.Mc.AxisCharas[0].Charas.Add(new TorqueChara { MainAxisRev = 1000, Torque = 100 });
            config.Mc.AxisCharas[0].Charas.Add(new TorqueChara { MainAxisRev = 10000, Torque = 10 });
            config.Mc.PmcAddresses[3].Name = "Coolant";
            config.Mc.PmcAddresses[3].AddressNo = "R100";
            config.Mc.PmcAddresses[3].Unit = McAdressUnit.Byte;
            config.Meas.EventHub.McIdList.Add("MC-0001");
            config.Meas.CutForceInvalid.MainAxisRevDiff = 50;
            var path = Path.Combine(Path.GetTempPath(), "h082-logger-" + System.Guid.NewGuid().ToString("N") + ".ini");
            try
            {
                Assert.True(config.Write(path));
                var read = new Config();
                Assert.True(read.Read(path));

                Assert.True(read.DetailLog);
                Assert.Equal("127.0.0.1", read.Mc.IpAdr);
                Assert.Equal(8193, read.Mc.Port);
                Assert.Equal("MC-0001", read.McInfo.McId);
                Assert.Equal("Vertical 1", read.McInfo.Name);
                Assert.Equal(new[] { "M6", "M33", "M16" }, read.Mc.AtcTypes);
                Assert.Equal((ApcAtcModalType.M, 16.0), read.Mc.GetAtcTypeAndNo(2));
                // The filled PMC row moves to the front of the ten rows when written
                Assert.Equal("Coolant", read.Mc.PmcAddresses[0].Name);
                Assert.Equal(10, read.Mc.PmcAddresses.Count);
                Assert.Equal(new[] { "MC-0001" }, read.Meas.EventHub.McIdList);
                Assert.Equal(50, read.Meas.CutForceInvalid.MainAxisRevDiff);
                // The torque curve's slot 0 is read back from the legacy CharaN keys: 1000 rpm 100 Nm, 10000 rpm 10 Nm,
                // so 3162 rpm (half way on the log scale) gives 31.6 Nm
                Assert.Equal(2, read.Mc.AxisCharas[0].Charas.Count);
                Assert.Equal(31.6, read.Mc.TorqueFromMainAxisRev(3162, 0), 1);
            }
            finally
            {
                File.Delete(path);
            }
        }
    }
}
