using System;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.McIndicators;
using Ralvero.Common;
using Ralvero.Common.Data;
using Xunit;

public class EnumAliasTests
{
    // Mono may print an aliased value under any of its names: each alias carries its member's
    // attributes, so the value reads back the same name whatever name it prints as.
    [Fact]
    public void AnAliasReadsBackItsMembersNameAndAddsNoValue()
    {
        var saved = ResString.Language;
        try
        {
            ResString.Language = "EN";
            Assert.Equal("Move", OperationType.move.Name());
            Assert.Equal("Robot Charge", OperationType.RobotCharge.Name());
            Assert.Equal(OperationType.NonOperation.Name(), OperationType.Idle.Name());

            Assert.Equal(3, IndicatorTargetTypeMixIn.GetAll().Count);
            foreach (var name in Enum.GetNames(typeof(IndicatorTargetType)))
            {
                var value = (Enum)Enum.Parse(typeof(IndicatorTargetType), name);
                Assert.Equal(KeyValueAttribute.GetDictionary(typeof(IndicatorTargetType).GetField(name))["Name"],
                    KeyValueAttribute.GetDictionary(value)["Name"]);
            }
            Assert.Equal(3, KeyValueAttribute.GetDictionary(IndicatorTargetType.SINDRILLING)["Name"]);
        }
        finally
        {
            ResString.Language = saved;
        }
    }
}
