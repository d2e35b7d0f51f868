using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common;
using Ralvero.Valvario.KMC;
using Xunit;

public class EnumCatalogueTests
{
    // ZeroCorrectionTypeMixIn names its members from the "LearningConfig" section of GalleVio's
    // CommonResString table (KeyValue "Name" 3..5), in the language ResString is set to.
    [Fact]
    public void KeyValueNameIsReadInEnglishAndJapanese()
    {
        var saved = ResString.Language;
        try
        {
            ResString.Language = "EN";
            Assert.Equal("None", ZeroCorrectionType.None.Name());
            Assert.Equal("Max", ZeroCorrectionType.Max.Name());
            ResString.Language = "JP";
            Assert.Equal("なし", ZeroCorrectionType.None.Name());
            Assert.Equal("最大値", ZeroCorrectionType.Max.Name());
        }
        finally
        {
            ResString.Language = saved;
        }
    }
}

public class WcfRoundTripTests
{
    static T RoundTrip<T>(T value)
    {
        var serializer = new DataContractSerializer(typeof(T));
        using (var stream = new MemoryStream())
        {
            serializer.WriteObject(stream, value);
            stream.Position = 0;
            return (T)serializer.ReadObject(stream);
        }
    }

    [Fact]
    public void SearchConditionAndResultSurviveDataContractSerializer()
    {
        var condition = new ProcessRecordSearchCondition
        {
            FromDate = new DateTime(2024, 3, 1),
            ToDate = new DateTime(2024, 3, 5),
            McIdFilterEnabled = true,
            SelectedMcIdList = new List<string> { "MC-1", "MC-2" },
            WorkPartsNoFilterEnabled = true,
            SelectedWorkPartsNoList = new List<string> { "P-10*" },
        };
        var sentCondition = RoundTrip(condition);
        Assert.Equal(new DateTime(2024, 3, 5), sentCondition.ToDate);
        Assert.Equal(new[] { "MC-1", "MC-2" }, sentCondition.SelectedMcIdList);
        Assert.True(sentCondition.Valid);

        var result = new SearchResult<AiAlarm>(new[]
        {
            new AiAlarm { McId = "MC-1", StartDate = new DateTime(2024, 3, 2, 8, 0, 0), WorkPartsNo = "P-100", MaxAbnormalValue = 1.25 },
        });
        var sentResult = RoundTrip(result);
        var alarm = Assert.Single(sentResult.ResultList);
        Assert.Equal("MC-1", alarm.McId);
        Assert.Equal("P-100", alarm.WorkPartsNo);
        Assert.Equal(new DateTime(2024, 3, 2, 8, 0, 0), alarm.StartDate);
        Assert.Equal(1.25, alarm.MaxAbnormalValue);
    }
}

public class NetshTests : IDisposable
{
    // A stand-in netsh.exe on PATH records the arguments it is started with and prints a WLAN
    // profile listing, so the command lines Netsh builds can be read back.
    readonly string dir = Path.Combine(Path.GetTempPath(), "netsh-" + Guid.NewGuid().ToString("N"));
    readonly string argsFile;
    readonly string oldPath = Environment.GetEnvironmentVariable("PATH");

    public NetshTests()
    {
        Directory.CreateDirectory(dir);
        argsFile = Path.Combine(dir, "args.txt");
        var script = Path.Combine(dir, "netsh.exe");
        File.WriteAllText(script,
            "#!/bin/sh\n" +
            $"printf '%s\\n' \"$*\" >> '{argsFile}'\n" +
            "printf 'Profiles on interface Wi-Fi:\\n\\nUser profiles\\n-------------\\n    All User Profile     : Office\\n    All User Profile     : Lab \"B\"\\n'\n");
        Process.Start("chmod", $"+x \"{script}\"").WaitForExit();
        Environment.SetEnvironmentVariable("PATH", dir + Path.PathSeparator + oldPath);
    }

    public void Dispose()
    {
        Environment.SetEnvironmentVariable("PATH", oldPath);
        Directory.Delete(dir, true);
    }

    [Fact]
    public void BuildsTheCommandLinesItRuns()
    {
        var profiles = Netsh.GetWLanProfiles("Wi-\"Fi");
        Assert.True(profiles.IsSuccess);
        Assert.Equal(new[] { "Office", "Lab \"B\"" }, profiles.Value);

        Assert.True(Netsh.SetNetworkEnable("Ethernet 2", false));

        Assert.Equal(new[]
        {
            "wlan show profiles interface=Wi-Fi",
            "int set int Ethernet 2 disable",
        }, File.ReadAllLines(argsFile));
    }
}
