using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
  /// <summary>
  /// Base for one analog I/O board (with its digital bits). The derived classes talk to the
  /// device; this class keeps the channel names and the error text, and serializes the input
  /// calls that AioConcreteBase's refresh thread and its callers make at the same time.
  /// </summary>
  public abstract class AioBase
  {
    public string Name { get; set; }
    public string LastErrMsg
    {
      get { return _LastErrMsg; }
      set
      {
        AddLog(value, true);
        _LastErrMsg = value;
      }
    }
    string _LastErrMsg = "";

    public bool IsDebug { get; set; }

    private SortedList<int, string> InNames { get; } = new SortedList<int, string>();
    private SortedList<int, string> OutNames { get; } = new SortedList<int, string>();
    private object InLock { get; } = new object();

    protected AioBase()
    {
      Program.Init();
      Name = "AIO";
    }

    public void AddLog(string msg, bool err = false)
    {
      if (err)
      {
        Data.Err.Common.SetErr(Name, msg);
      }
      else
      {
        Log.Add(Name, msg);
      }
    }

    public void ThrowException()
    {
      throw new Exception(LastErrMsg);
    }

    public void SetInName(int ch, string name) { lock (InNames) { InNames[ch] = name; } }
    public void SetOutName(int ch, string name) { lock (OutNames) { OutNames[ch] = name; } }
    public string GetInName(int ch) { lock (InNames) { return InNames.ValueOrDefault(ch, ""); } }
    public string GetOutName(int ch) { lock (OutNames) { return OutNames.ValueOrDefault(ch, ""); } }

    /// <summary>The board's digital bits as a DIO device.</summary>
    public DioBase CreateDio()
    {
      return new DioForAio(this) { Name = Name };
    }

    //--------
    // access
    //--------

    public abstract bool Open(string deviceName);
    public abstract bool Close();
    public abstract bool IsOpen { get; }

    public abstract bool InputDiBit(short bit, out bool on, bool writeLog = true);
    public abstract bool OutputDoBit(short bit, bool on, bool writeLog = true);

    public abstract bool SetInChCount(int count);
    public abstract bool SetInRange(AioRangeType range);
    public abstract bool SetScanClock(float scanClock);
    public abstract bool StopIn();
    public abstract bool SetOutValue(int ch, float value, bool writeLog = true);
    public abstract bool SetOutRange(AioRangeType range);
    public abstract bool GetInBusy(out bool isBusy);

    /// <summary>Single-ended or differential input; a board without the choice refuses.</summary>
    public virtual bool SetInMethod(AioInMethod method)
    {
      LastErrMsg = "SetInMethod {0}: not supported by {1}".FormatStr(method, GetType().Name);
      return false;
    }

    /// <summary>Sampling clock of the AD converter [usec].</summary>
    public bool SetInSamplingClock(int interval)
    {
      lock (InLock) { return SetInSamplingClockInner(interval); }
    }

    public int InSamplingClock
    {
      get { lock (InLock) { return InSamplingClockInner; } }
    }

    public bool StartIn()
    {
      lock (InLock) { return StartInInner(); }
    }

    /// <summary>One value per channel, read now.</summary>
    public bool GetInValue(out List<float> values, bool writeLog = true)
    {
      lock (InLock) { return GetInValueInner(out values, writeLog); }
    }

    /// <summary>The sampled values since the last call, at most count per channel: [ch][index].</summary>
    public bool GetInValues(out List<List<float>> values, int count, bool writeLog = true)
    {
      lock (InLock) { return GetInValuesInner(out values, count, writeLog); }
    }

    /// <summary>How many sampled values wait to be read.</summary>
    public bool GetInValueCount(out int count)
    {
      lock (InLock) { return GetInValueCountInner(out count); }
    }

    protected abstract bool SetInSamplingClockInner(int interval);
    protected abstract int InSamplingClockInner { get; }
    protected abstract bool StartInInner();
    protected abstract bool GetInValueInner(out List<float> values, bool writeLog = true);
    protected abstract bool GetInValuesInner(out List<List<float>> values, int count, bool writeLog = true);
    protected abstract bool GetInValueCountInner(out int count);
  }
}
