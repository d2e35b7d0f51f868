/*
 * Abstract base for a digital I/O device. It keeps a display name per input and output channel,
 * routes log text either to the error store or to the normal log, and exposes an interrupt event
 * that derived classes raise. Derived classes supply open/close, bit input, output and echo-back,
 * and interrupt setup.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;

namespace Ralvero.Common.Device
{
  public abstract class DioBase
  {
    public string Name { get; set; }
    public string LastErrMsg
    {
      get { return _LastErrMsg; }
      set
      {
        // Every assignment, including a public one, is reported as an error under Name before
        // being stored.
        AddLog(value, true);
        _LastErrMsg = value;
      }
    }
    string _LastErrMsg = "";

    private SortedList<int, string> InNames { get; } = new SortedList<int, string>();
    private SortedList<int, string> OutNames { get; } = new SortedList<int, string>();

    public bool IsDebug { get; set; }

    protected DioBase()
    {
      Program.Init();
      Name = "DIO";

      // Subscribing an empty handler means NotifyInterrupt is not null when OnNotifyInterrupt
      // invokes it, even before any real subscriber is added.
      NotifyInterrupt += (a, b) => { };
    }

    public void AddLog(string msg, bool err = false)
    {
      if (err)
      {
        // Errors go to the common error store instead of the log, so an error message is not also
        // written with Log.Add.
        Err.Common.SetErr(Name, msg);
        return;
      }
      else
      {
        Log.Add(Name, msg);
        return;
      }
    }

    public void ThrowException()
    {
      throw new Exception(LastErrMsg);
    }

    protected void OnNotifyInterrupt(Int16 bit, DioInterruptMode mode)
    {
      NotifyInterrupt(bit, mode);
    }

    //--------------
    // friendly name
    //--------------

    public void SetInName(int ch, string name)
    {
      // Each name list is locked on itself, so names can be set and read from different threads;
      // setting a channel again replaces its name.
      lock (InNames)
      {
        InNames[ch] = name;
      }
    }

    public void SetOutName(int ch, string name)
    {
      lock (OutNames)
      {
        OutNames[ch] = name;
      }
    }

    public string GetInName(int ch)
    {
      lock (InNames)
      {
        // A channel with no name set gives an empty string.
        return InNames.ValueOrDefault(ch, "");
      }
    }

    public string GetOutName(int ch)
    {
      lock (OutNames)
      {
        return OutNames.ValueOrDefault(ch, "");
      }
    }

    //--------
    // access
    //--------

    public abstract bool Open(string deviceName);
    public abstract bool Close();

    public abstract bool InputBit(Int16 bit, out bool on, bool writeLog = true);
    public abstract bool OutputBit(Int16 bit, bool on, bool writeLog = true);
    public abstract bool EchoBackBit(Int16 bit, out bool on, bool writeLog = true);

    public abstract bool IsOpen { get; }

    //--------
    // events
    //--------

    public event NotifyInterruptProc NotifyInterrupt;

    public abstract bool SetInterrupt(Int16 bit, DioInterruptMode mode);
  }
}
