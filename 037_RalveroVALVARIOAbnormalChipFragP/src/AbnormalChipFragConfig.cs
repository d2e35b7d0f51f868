using System;
using Ralvero.Common.Data;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  /// <summary>
  /// An abnormal chip-fragmentation setting's own part (kept in the row's ChipFlagConfigByte): the process it was
  /// made from, the macro program written for it and the conditions of the program and of the detection.
  /// </summary>
  public class AbnormalChipFragConfig : ConfigBase
  {
    public DateTime ProcessStartTime { get; set; }
    public string OutMacroPrgName { get; set; } = "";
    public TimeSpan OutMacroPrgTime { get; set; }
    public int OutMacroLineCount { get; set; }
    public PrgCondition PrgCondition { get; set; } = new PrgCondition();
    public AbnormalChipFragDetectCondition DetectCondition { get; set; } = new AbnormalChipFragDetectCondition();

    private IniFlow<AbnormalChipFragConfig> Flow
    {
      get
      {
        var f = new IniFlow<AbnormalChipFragConfig>(this);
        f.Add(x => x.ProcessStartTime, default(DateTime));
        f.Add(x => x.OutMacroPrgName, "");
        f.Add(x => x.OutMacroPrgTime, TimeSpan.Zero);
        f.Add(x => x.OutMacroLineCount, 0);
        f.AddChildConfig(PrgCondition, nameof(PrgCondition));
        f.AddChildConfig(DetectCondition, nameof(DetectCondition));
        return f;
      }
    }

    protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
    protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
  }

  /// <summary>
  /// The detection of abnormal chip fragmentation: the peaks of the spindle load's spectrum, in groups of
  /// PeakGroupNum, are watched from the load PeakCalcLoad on; a peak that moves more than AbnormalDeviation or a
  /// level over UpperThresh is abnormal.
  /// </summary>
  public class AbnormalChipFragDetectCondition : ConfigBase
  {
    public double UpperThresh { get; set; } = 100;
    public Range<double> UpperThreshRange => new Range<double>(0, 10000, 0.1);
    public int PeakGroupNum { get; set; } = 1;
    public Range<int> PeakGroupNumRange => new Range<int>(1, 9, 1);
    public double AbnormalDeviation { get; set; } = 10;
    public Range<double> AbnormalDeviationRange => new Range<double>(0, 1000, 0.1);
    public double PeakCalcLoad { get; set; } = 10;
    public Range<double> PeakCalcLoadRange => new Range<double>(0, 1000, 0.1);

    private IniFlow<AbnormalChipFragDetectCondition> Flow
    {
      get
      {
        var f = new IniFlow<AbnormalChipFragDetectCondition>(this);
        f.Add(x => x.UpperThresh, 100.0);
        f.Add(x => x.PeakGroupNum, 1);
        f.Add(x => x.AbnormalDeviation, 10.0);
        f.Add(x => x.PeakCalcLoad, 10.0);
        return f;
      }
    }

    protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
    protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
  }

  /// <summary>The setting's own part, kept in the row as base64 of its bytes</summary>
  public static class AbnormalChipFragPrgInfoMixIn
  {
    public static AbnormalChipFragConfig GetAbnormalChipFragConfig(this AbnormalChipFragPrgInfo info)
    {
      var config = new AbnormalChipFragConfig();
      if (!string.IsNullOrEmpty(info.ChipFlagConfigByte))
        config.FromConfigBytes(Convert.FromBase64String(info.ChipFlagConfigByte));
      return config;
    }

    public static void SetAbnormalChipFragConfig(this AbnormalChipFragPrgInfo info, AbnormalChipFragConfig config) =>
      info.ChipFlagConfigByte = Convert.ToBase64String(config.ToConfigBytes());
  }
}
