/*
 * Drives a counter board through the CcntCs library, with the device id kept in a nullable field
 * so that null means closed. Each hardware call's return code goes through ChkRet, which turns a
 * non-zero code into the library's error text in LastErrMsg. When IsDebug is set, Open uses id 0
 * and every hardware call is skipped, so methods only log and return true. Open must come before
 * anything else, because every channel method first checks ChkOpen.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using CcntCs;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
  public class CounterForContecWDM : CounterBase
  {
    Ccnt _Cnt = new Ccnt();
    short? _ID = null;

    public override bool Open(string deviceName)
    {
      // Closing first releases any previously opened id before a new Init, so calling Open twice
      // does not leave the old id open.
      Close();
      AddLog("Init DeviceName={0}".FormatStr(deviceName));
      short id;
      if (IsDebug == false)
      {
        if (ChkRet(_Cnt.Init(deviceName, out id)) == false) { return false; }
      }
      else
      {
        id = 0;     // 仮想的にとりあえず
      }
      _ID = id;
      AddLog("ResetDevice");
      if (IsDebug == false && ChkRet(_Cnt.ResetDevice(_ID.Value)) == false) { return false; }
      return true;
    }

    public override bool Close()
    {
      if (_ID.HasValue != false)
      {
        AddLog("Exit");
        // If Exit fails, the method returns before clearing _ID, so the device still counts as
        // open.
        if (IsDebug == false && ChkRet(_Cnt.Exit(_ID.Value)) == false) { return false; }
        _ID = null;
      }
      return true;
    }

    private bool ChkRet(int ret)
    {
      // Zero is the only success code. For any other code, GetErrorString fills in the message,
      // and assigning LastErrMsg also logs it.
      if (ret.EqualsAny(0)) { return true; }
      string str;
      _Cnt.GetErrorString(ret, out str);
      LastErrMsg = str;
      return false;
    }

    private bool ChkOpen()
    {
      if (_ID.HasValue == false)
      {
        LastErrMsg = ResStr(1);
        return false;
      }
      return true;
    }

    public override bool IsOpen
    {
      get { return _ID.HasValue; }
    }

    /// <summary>
    /// Runs the setup steps in a fixed order: Z mode, signal level, operation mode, digital filter,
    /// count direction, and last a preset to 0. The first failing step ends the method and leaves
    /// the later steps undone.
    /// </summary>
    public override bool InitCh(int ch, CntPhase phase, int mul, bool downCounter, CntSigType sigType = CntSigType.LineReceiver, int digitalFilterNo = 0)
    {
      if (ChkOpen() == false) { return false; }
      AddLog("SetZMode Ch={0}".FormatStr(ch));
      if (IsDebug == false && ChkRet(_Cnt.SetZMode(_ID.Value, (short)ch, (short)1)) == false) { return false; }
      AddLog("SelectChannelSignal Ch={0}".FormatStr(ch));
      CcntConst psig;
      // Translates the signal-level enum into the library constant; a value outside the three enum
      // members fails with resource message 2.
      switch (sigType)
      {
        case CntSigType.TTL: psig = CcntConst.DEVICE_TYPE_PCI; break;
        case CntSigType.LineReceiver: psig = CcntConst.DEVICE_TYPE_PCMCIA; break;
        case CntSigType.Isolate: psig = CcntConst.DEVICE_TYPE_ISA; break;
        default:
          LastErrMsg = ResStr(2);
          return false;
      }
      if (IsDebug == false && ChkRet(_Cnt.SelectChannelSignal(_ID.Value, (short)ch, (short)psig)) == false) { return false; }
      AddLog("SetOperationMode Ch={0} phase={1} mul={2}".FormatStr(ch, phase, mul));
      CcntConst pcode;
      // Only multipliers 1, 2 and 4 are accepted. Any other value, such as 3, sets resource
      // message 3 and returns false before the mode is written.
      switch (mul)
      {
        case 1: pcode = CcntConst.DEVICE_TYPE_ISA; break;
        case 2: pcode = CcntConst.DEVICE_TYPE_PCI; break;
        case 4: pcode = CcntConst.DEVICE_TYPE_PCMCIA; break;
        default:
          LastErrMsg = ResStr(3);
          return false;
      }
      if (IsDebug == false && ChkRet(_Cnt.SetOperationMode(_ID.Value, (short)ch, (short)phase, (short)pcode, 0)) == false) { return false; }
      AddLog("SetDigitalFilter Ch={0} No={1}".FormatStr(ch, digitalFilterNo));
      if (IsDebug == false && ChkRet(_Cnt.SetDigitalFilter(_ID.Value, (short)ch, digitalFilterNo.ToShort())) == false) { return false; }
      AddLog("SetCountDirection Ch={0} down={1}".FormatStr(ch, downCounter));
      if (IsDebug == false)
      {
        // The library takes 0 for a down counter and 1 for an up counter.
        if (ChkRet(_Cnt.SetCountDirection(_ID.Value, (short)ch, (short)(downCounter ? 0 : 1))) == false) { return false; }
      }
      if (Reset(ch, 0) == false) { return false; }
      return true;
    }

    public override bool Start(int ch)
    {
      if (ChkOpen() == false) { return false; }
      AddLog("StartCount Ch={0}".FormatStr(ch));
      if (IsDebug == false && ChkRet(_Cnt.StartCount(_ID.Value, new short[] { (short)ch }, 1)) == false) { return false; }
      return true;
    }

    public override bool Stop(int ch)
    {
      if (ChkOpen() == false) { return false; }
      AddLog("StopCounter Ch={0}".FormatStr(ch));
      if (IsDebug == false && ChkRet(_Cnt.StopCount(_ID.Value, new short[] { (short)ch }, 1)) == false) { return false; }
      return true;
    }

    public override bool GetValue(IList<int> chs, out List<UInt32> values, bool writeLog = true)
    {
      values = null;

      if (ChkOpen() == false) { return false; }
      if (writeLog)
      {
        AddLog("ReadCount chs={0}".FormatStr(chs.JoinStr(",")));
      }
      var readValue = new UInt32[chs.Count];
      var readCh = new short[chs.Count];
      for (int i = 0; i < chs.Count; i++)
      {
        readCh[i] = (short)chs[i];
      }
      // In debug mode ReadCount is skipped, so the zero-filled array is returned. For example, chs
      // {0, 2} gives [0, 0].
      if (IsDebug == false && ChkRet(_Cnt.ReadCount(_ID.Value, readCh, (short)readCh.Length, out readValue)) == false) { return false; }
      // On success values has one entry per requested channel; on any failure it stays null.
      values = new List<uint>(readValue);
      return true;
    }

    public override bool Reset(int ch, UInt32 value = 0)
    {
      if (ChkOpen() == false) { return false; }
      AddLog("Preset Ch={0} value={1}".FormatStr(ch, (UInt32)value));
      // Writes the preset value as the channel's count; InitCh uses this with 0 as its last step.
      if (IsDebug == false && ChkRet(_Cnt.Preset(_ID.Value, new short[] { (short)ch }, 1, new UInt32[] { value })) == false) { return false; }
      return true;
    }

    static string ResStr(int no)
    {
      return ResString.GetStr("CounterForContecWDM", no);
    }
  }
}
