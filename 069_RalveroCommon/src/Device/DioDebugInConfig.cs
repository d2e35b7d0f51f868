/*
 * Keeps one debug input's mode, interval, sync number and delay, loading them from an IniBase with
 * defaults and saving them under the same keys. Validate runs each numeric value through its
 * range, and the Editable flags follow Mode.
 */
using System;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
  class DioDebugInConfig : ConfigBase
  {
    public DioDebugInMode Mode { get; set; }
    public double Interval { get; set; }
    public int SyncNo { get; set; }
    public double Delay { get; set; }

    protected override string DefaultFilePath
    {
      get { return ""; }
    }

    protected override bool ReadInner(IniBase ini)
    {
      // Missing keys fall back to Manual mode, an interval of 1, and zero for sync number and
      // delay.
      Mode = ini.GetValue<DioDebugInMode>("Mode", DioDebugInMode.Manual);
      Interval = ini.GetValue<double>("Interval", 1);
      SyncNo = ini.GetValue<int>("SyncNo", 0);
      Delay = ini.GetValue<double>("Delay", 0);
      return true;
    }

    protected override bool WriteInner(IniBase ini, bool all)
    {
      ini.SetValue<DioDebugInMode>("Mode", Mode);
      ini.SetValue<double>("Interval", Interval);
      ini.SetValue<int>("SyncNo", SyncNo);
      ini.SetValue<double>("Delay", Delay);
      return true;
    }

    /// <summary>
    /// Mode is left as read; only the three numeric settings go through their ranges.
    /// </summary>
    public override void Validate()
    {
      Interval = IntervalRange.ValidateValue(Interval);
      SyncNo = SyncNoRange.ValidateValue(SyncNo);
      Delay = DelayRange.ValidateValue(Delay);
    }

    public Range<double> IntervalRange
    {
      get { return Range.New(0.001, 10000.0, 0.001); }
    }

    public Range<int> SyncNoRange
    {
      get { return Range.New<int>(0, 63, 1); }
    }

    public Range<double> DelayRange
    {
      get { return Range.New(0.0, 10000.0, 0.001); }
    }

    /// <summary>
    /// Only Blink mode uses the interval, while the two sync modes use sync number and delay
    /// instead.
    /// </summary>
    public bool IntervalEditable
    {
      get { return Mode == DioDebugInMode.Blink; }
    }

    public bool SyncNoEditable
    {
      get { return Mode.EqualsAny(DioDebugInMode.OutSync, DioDebugInMode.InSync); }
    }

    public bool DelayEditable
    {
      get { return Mode.EqualsAny(DioDebugInMode.OutSync, DioDebugInMode.InSync); }
    }
  }
}
