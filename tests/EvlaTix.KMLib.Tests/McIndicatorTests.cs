using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.McIndicators;
using GalleVio;
using GalleVio.McIndicators;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class McIndicatorTests
    {
        [Fact]
        public void An_indicator_config_is_stored_in_its_row_and_read_back_from_it()
        {
            var mc = new MachineInfo { McId = "mc-001", Name = "MC-1", Company = "ACME", Factory = "F1", LineName = "L2" };
            var config = new McIndicatorManageConfig
            {
                McId = "mc-001",
                IndicatorName = "Spindle load",
                TargetType = IndicatorTargetType.ProcessData,
                TrendName = "Load[%]",
                ProcessInfo = new PipeProcessInfo { PartsNum = "P-77", ProcessName = "OP10", PrgName = "O1000" },
                CodePrgSpans = new List<PrgSpan> { new PrgSpan { PrgName = "O1000", BlockNo = 10 }, new PrgSpan { PrgName = "O1000", BlockNo = 20 } },
                AggregateTypes = new List<IndicatorAggregateType> { IndicatorAggregateType.Max },
            };
            config.NotifyConfig[IndicatorAggregateType.Max].NotifyEnabled = true;
            config.NotifyConfig[IndicatorAggregateType.Max].NotifyMaxValue = 80;
            config.ExcludeConfig.IsEnabled = true;
            config.ExcludeConfig.ExcludeType = McIndicatorExcludeType.Lower;
            config.ExcludeConfig.LowerLimit = 5;

            var info = config.ToIndicatorInfo(id => id == mc.McId ? mc : null);
            Assert.Equal(config.IndicatorId, info.Id);
            Assert.Equal(("ACME", "F1", "L2", "MC-1"), (info.Company, info.Factory, info.LineName, info.MachineryName));
            Assert.Equal(("P-77", "OP10", "O1000"), (info.PartsNum, info.ProcessName, info.MainPrgName));

            var read = info.GetConfig();
            Assert.True(read.Equals(config));
            Assert.Equal(IndicatorAggregateType.Max, Assert.Single(read.AggregateTypes));
            Assert.True(read.NotifyConfig[IndicatorAggregateType.Max].NotifyConfigIsValid());
            Assert.False(McIndicatorNotifyConfig.NotifyValueIsValid(read.NotifyConfig[IndicatorAggregateType.Max].NotifyMinValue));
            Assert.True(read.ExcludeConfig.ExcludeType.IsLower() && !read.ExcludeConfig.ExcludeType.IsUpper());
            Assert.Equal(("O1000", "10,20"), (read.TargetPrgName, read.TargetPrgRowNosStr));

            var copy = info.CloneWithNewId();
            copy.SetName("Spindle load (2)");
            Assert.NotEqual(info.Id, copy.Id);
            Assert.Equal((copy.Id, "Spindle load (2)"), (copy.GetConfig().IndicatorId, copy.GetConfig().IndicatorName));
            Assert.Equal("Spindle load", info.GetConfig().IndicatorName);
        }
    }
}
