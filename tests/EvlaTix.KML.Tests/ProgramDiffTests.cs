using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLL.PrgDiffFuncs;
using GalleVio.Enums;
using Xunit;

namespace EvlaTix.KML.Tests
{
    /// <summary>The program diff's job (DiffJobInfoCreator): the programs changed in a run against the NC's current ones</summary>
    public class ProgramDiffTests
    {
        private static CutResult Run(string partsNo, string process)
        {
            var result = new CutResult { BeginDate = new DateTime(2026, 12, 1, 8, 0, 0), EndDate = new DateTime(2026, 12, 1, 8, 30, 0) };
            result.MainPgInfo = new McPrgInfo { Name = "O0100", PartCode = partsNo, PartName = "Bracket", ProcessName = process };
            result.MainPgInfo.PrgCodeInfoExists[PrgCodeInfoType.PartsNumber] = true;
            result.MainPgInfo.PrgCodeInfoExists[PrgCodeInfoType.ProcessName] = true;
            return result;
        }

        private static McPrgCode Main(string partsNo, string process, DateTime date, params string[] lines)
        {
            var code = new McPrgCode(lines) { IsMainPrg = true, Date = date };
            code.MainPrgCodeInfos[PrgCodeInfoType.PartsNumber] = partsNo;
            code.MainPrgCodeInfos[PrgCodeInfoType.ProcessName] = process;
            return code;
        }

        [Fact]
        public void ChangedMainAndSubProgramsGiveTheirBlocksBeforeAndAfter()
        {
            var changed = new PathPrgCodes(new Dictionary<string, McPrgCode>
            {
                { "O0100", Main("P-100", "OP20", DateTime.Today, "O0100(P-100 OP20)", "G90 G0 X0 Y0", "M98 P200", "M30") },
                { "O0200", new McPrgCode(new[] { "O0200", "G1 Z-1. F100", "M99" }) },
            }) { MainUpdated = true };
            var current = new PathPrgCodes(new Dictionary<string, McPrgCode>
            {
                { "O0100", Main("P-100", "OP20", DateTime.Today, "O0100(P-100 OP20)", "G90 G0 X5 Y0", "M98 P200", "M30") },
                { "O0200", new McPrgCode(new[] { "O0200", "G1 Z-2. F80", "M99" }) },
            });

            var (ok, job) = DiffJobInfoCreator.Create(Run("P-100", "OP20"), changed, current, 2);

            Assert.True(ok);
            Assert.True(job.ValidInfo());
            Assert.Equal(3, job.PathNo);
            Assert.Equal("O0100", job.MainPrgName);
            Assert.Equal("P-100", job.ProcessInfo.WorkPartsNo);
            Assert.Equal("OP20", job.ProcessInfo.ProcessName);
            Assert.Equal(2, job.Children.Count);
            var main = job.Children[0];
            Assert.True(main.IsMainPrg);
            Assert.Equal("G90 G0 X0 Y0", main.BefoPgList[1]);
            Assert.Equal("G90 G0 X5 Y0", main.AftPgList[1]);
            var sub = job.Children[1];
            Assert.Equal("O0200", sub.Name);
            Assert.False(sub.IsMainPrg);
            Assert.Equal(new[] { "O0200", "G1 Z-1. F100", "M99" }, sub.BefoPgList);
            Assert.Equal(new[] { "O0200", "G1 Z-2. F80", "M99" }, sub.AftPgList);
        }

        [Fact]
        public void ChangedMainOfAnotherPartTakesThePreviousMatchingMainOrGivesNoJob()
        {
            var run = Run("P-300", "OP10");
            var changed = new PathPrgCodes(new Dictionary<string, McPrgCode>
            {
                { "O0100", Main("P-100", "OP20", DateTime.Today, "O0100", "G0 X0", "M30") },
            }) { MainUpdated = true };
            // Only one current main program of the run's part: the one before the latest is looked for, and there is none
            var current = new PathPrgCodes(new Dictionary<string, McPrgCode>
            {
                { "O0300", Main("P-300", "OP10", DateTime.Today, "O0300", "G0 X1", "M30") },
            });
            var (ok, job) = DiffJobInfoCreator.Create(run, changed, current, 0);
            Assert.False(ok);
            Assert.Null(job);

            // With an older main program of the part recorded too, that one is the program before the change
            current.Items.Add("O0301", Main("P-300", "OP10", DateTime.Today.AddDays(-1), "O0301", "G0 X2", "M30"));
            current.Items.Add("O0100", Main("P-100", "OP20", DateTime.Today, "O0100", "G0 X9", "M30"));
            (ok, job) = DiffJobInfoCreator.Create(run, changed, current, 0);
            Assert.True(ok);
            Assert.Equal(new[] { "O0301", "G0 X2", "M30" }, job.Children[0].BefoPgList);
            Assert.Equal(new[] { "O0100", "G0 X9", "M30" }, job.Children[0].AftPgList);
        }
    }
}
