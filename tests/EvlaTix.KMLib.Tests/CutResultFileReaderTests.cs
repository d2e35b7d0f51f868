using System;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.Work;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    /// <summary>A cut's recording, written here into the file cache as the server keeps it</summary>
    [Collection("PluginHost")]
    public class CutResultFileReaderTests : IDisposable
    {
        readonly string CacheDir = Path.Combine(Path.GetTempPath(), "kmlib-cache-" + Guid.NewGuid().ToString("N"));
        static readonly DateTime Begin = new DateTime(2026, 3, 4, 10, 0, 0);

        public CutResultFileReaderTests()
        {
            var root = Path.Combine(CacheDir, "CutResults", "mc-001", "20260304", "20260304_100000");
            Directory.CreateDirectory(Path.Combine(root, "Prg"));
            File.WriteAllLines(Path.Combine(root, "General.ini"), new[]
            {
                "[General]",
                "BeginDate=2026/03/04 10:00:00",
                "EndDate=2026/03/04 10:00:01",
                "TrendInterval=200",
                "PathCount=2",
                "MainPrgName=O1000",
                "PartCode=P-77",
                "[Path0]",
                "SpanCount=2",
                "[Path0\\Span0]",
                "BeginDate=2026/03/04 10:00:00",
                "EndDate=2026/03/04 10:00:00.400",
                "BlockNo=10",
                "PrgName=O1000",
                "Vars=G1 X10.5 F200",
                "[Path0\\Span1]",
                "BeginDate=2026/03/04 10:00:00.400",
                "EndDate=2026/03/04 10:00:01",
                "BlockNo=3",
                "PrgName=O9001",
            });
            File.WriteAllLines(Path.Combine(root, "Path0.csv"), new[]
            {
                "CutForce,TotalMotorCurrent_-1_-1",
                "1.5,10", "2.5,11", "3.5,12", "4.5,13", "5.5,14", "6.5,15",
            });
            File.WriteAllLines(Path.Combine(root, "Prg", "0_O1000.txt"), new[] { "O1000", "N10 G1 X10.5 F200", "M98 P9001", "M30" });
            PluginHost.Cache = new FileCache(CacheDir);
        }

        public void Dispose()
        {
            PluginHost.Cache = null;
            Directory.Delete(CacheDir, true);
        }

        [Fact]
        public void ReadAll_reads_the_cut_its_trends_blocks_and_programs()
        {
            var result = new CutResult(new MachineInfo { McId = "mc-001" });
            using (var reader = new CutResultFileReader(Begin))
            {
                Assert.True(reader.ReadAll(result, result.Mc.McId, true));
            }
            Assert.Equal(Begin.AddSeconds(1), result.EndDate);
            Assert.Equal(2, result.PathResults.Count);
            Assert.Equal("O1000", result.MainPrgName);
            Assert.Equal("P-77", result.MainPgInfo.PartCode);

            var path = result.TargetPathResult;
            Assert.Equal(new[] { 10, 3 }, path.PrgSpans.Select(x => x.BlockNo));
            Assert.Equal(new[] { 'G', 'X', 'F' }, path.PrgSpans[0].Vars.Select(x => x.VariableChar));
            Assert.Equal(new[] { 1.5, 2.5, 3.5, 4.5, 5.5, 6.5 }, result.GetTrend(CutResultTrendType.CutForce));
            // The second block, from 0.4 s at 200 ms a sample: samples 2 to 5
            Assert.Equal(new[] { 12d, 13, 14, 15 }, result.GetTrend(CutResultTrendType.TotalMotorCurrent, path.PrgSpans[1]));
            Assert.Empty(result.GetTrend(CutResultTrendType.MachZ));

            Assert.Equal("M98 P9001", result.PrgCodes[0]["O1000"][2]);
            result.CheckPrgNonShare();
            Assert.Equal(new[] { "O9001" }, result.NonSharePrgNames);
        }

        [Fact]
        public void A_cut_not_recorded_or_a_path_it_lacks_fails_the_read()
        {
            using (var reader = new CutResultFileReader(Begin.AddMinutes(5)))
            {
                Assert.False(reader.ReadAll(new CutResult(new MachineInfo { McId = "mc-001" }), "mc-001"));
                Assert.Contains("mc-001", reader.LastErrMsg);
            }
            using (var reader = new CutResultFileReader(Begin))
            {
                var result = new CutResult(new MachineInfo { McId = "mc-001" }) { TargetPathNo = 2 };
                Assert.False(reader.ReadGeneralOnly(result, "mc-001", checkPath: true));
                Assert.True(reader.ReadGeneralOnly(result, "mc-001"));
            }
        }
    }
}
