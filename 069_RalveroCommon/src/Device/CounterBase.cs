/*
 * Defines the abstract counter device API and the signal-level choice used when a channel is set
 * up. Concrete classes supply open/close, channel setup, start/stop, read and preset for one
 * channel at a time. The base class adds list overloads that apply the per-channel methods in
 * turn, a single-channel read built on the list read, and error-message logging.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
  public enum CntSigType
  {
    TTL = 0,                         // TTLレベル[短距離仕様はこちら]
    LineReceiver = 1,                // ラインレシーバレベル
    Isolate = 2                      // アイソレートレベル
  }

  public abstract class CounterBase
  {
    public abstract bool Open(string deviceName);
    public abstract bool Close();
    public abstract bool IsOpen { get; }
    public abstract bool InitCh(int ch, CntPhase phase, int mul, bool downCounter, CntSigType sigType = CntSigType.LineReceiver, int digitalFilterNo = 0);
    public abstract bool Start(int ch);
    public abstract bool Stop(int ch);
    public abstract bool GetValue(IList<int> chs, out List<UInt32> values, bool writeLog = true);
    public abstract bool Reset(int ch, UInt32 value = 0);

    public bool IsDebug
    {
      get;
      set;
    }

    string _LastErrMsg = "";
    public string LastErrMsg
    {
      get { return _LastErrMsg; }
      // Every assignment is logged as an error before it is stored, so derived classes record a
      // failure just by setting this.
      protected set
      {
        AddLog(value, true);
        _LastErrMsg = value;
      }
    }

    public void AddLog(string msg, bool err = false)
    {
      Ralvero.Common.Data.Log.Add("[CNT] {0}".FormatStr(msg), err);
    }

    protected void ThrowException()
    {
      throw new Exception(LastErrMsg);
    }

    public bool InitCh(IList<int> chs, CntPhase phase, int mul, bool downCounter, CntSigType sigType = CntSigType.LineReceiver, int digitalFilterNo = 0)
    {
      // All() stops at the first channel that fails and returns false, and channels set up before
      // it stay set up. An empty list returns true without touching the device.
      return chs.All((ch) => { return InitCh(ch, phase, mul, downCounter, sigType, digitalFilterNo); });
    }

    public bool Start(IList<int> chs)
    {
      return chs.All((ch) => { return Start(ch); });
    }

    public bool Stop(IList<int> chs)
    {
      return chs.All((ch) => { return Stop(ch); });
    }

    /// <summary>
    /// Wraps the channel in a one-element list and takes the first result; value stays 0 when the
    /// read fails.
    /// </summary>
    public bool GetValue(int ch, out UInt32 value, bool writeLog = true)
    {
      value = 0;
      List<UInt32> values;
      if (GetValue(new List<int> { ch }, out values, writeLog).Not()) { return false; }
      value = values[0];
      return true;
    }

    public bool Reset(IList<int> chs, UInt32 value = 0)
    {
      return chs.All((ch) => { return Reset(ch, value); });
    }
  }
}
