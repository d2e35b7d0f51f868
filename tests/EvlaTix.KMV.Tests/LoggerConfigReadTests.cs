using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The viewer reads a machine's logger config from the stand-in (SampleData/logger_configs/mc-001.ini)</summary>
    public class LoggerConfigReadTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public LoggerConfigReadTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void The_viewer_reads_the_machines_logger_config_and_a_machine_without_one_gives_false()
        {
            Fx.Start();
            var viewer = (ViewerForPlugin)KMVL.Program.Viewer;

            var (success, config) = viewer.ReadLoggerConfig("mc-001");
            Assert.True(success);
            Assert.Equal("mc-001", config.Mc.McInfo.McId);
            Assert.Equal("BT40", config.Mc.McInfo.ShankType);
            Assert.Equal("127.0.0.1", config.Mc.IpAdr);
            Assert.Equal(new[] { "M6", "M33" }, config.Mc.AtcTypes);
            Assert.Equal(GalleVio.MachineMajorType.MachiningCenter, config.MajorType);

            var (none, defaults) = viewer.ReadLoggerConfig("mc-003");
            Assert.False(none);
            Assert.Equal("", defaults.Mc.McInfo.McId);
        }
    }
}
