/*
 * Manages a set of DIO devices and their defined bits through a shared cache of bit values keyed
 * by DioBit.Key. Init gets the devices and bits from the derived class, turns all outputs off,
 * reads the inputs once, and then starts a background loop. Each pass of the loop refreshes the
 * inputs and calls DoRealTimeWork with the values from before that refresh. Outputs go through
 * WriteBit, which updates the same cache. Every read and write of the cache locks the _Values
 * dictionary.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;

namespace Ralvero.Common.Device
{
  public class ReadOnlyBitValues : ReadOnlyDictionary<string, bool>
  {
    public ReadOnlyBitValues(Dictionary<string, bool> values)
      : base(values)
    {

    }

    public bool this[string key]
    {
      // A key that is not present reads as false instead of throwing.
      get
      {
        if (ContainsKey(key).Not()) { return false; }
        return base[key];
      }
    }

    public bool this[DioBit bit]
    {
      get
      {
        return this[bit.Key];
      }
    }
  }

  public class DioBit
  {
    /// <summary>
    /// デバイス名
    /// </summary>
    public string DioKey { get; }
    /// <summary>
    /// Bitナンバ
    /// </summary>
    public int No { get; }
    /// <summary>
    /// 出力可能
    /// </summary>
    public bool CanWrite { get; }
    /// <summary>
    /// 名前
    /// </summary>
    public string Name { get; }
    /// <summary>
    /// 入/出力＋Bitナンバー
    /// </summary>
    public string Key { get; }

    public DioBit(int no, bool canWrite)
      : this(no, canWrite, "")
    { }

    public DioBit(int no, bool canWrite, string name)
      : this(no, canWrite, name, "")
    { }

    public DioBit(int no, bool canWrite, string name, string dioKey)
    {
      DioKey = dioKey;
      No = no;
      CanWrite = canWrite;
      Name = name;
      // For example, dioKey "A", no 3 and canWrite true give "A:OUT03". With no dioKey, no 7 as an
      // input gives "IN07".
      Key = "{0}{1}{2:00}".FormatStr((DioKey.IsNullOrEmpty() ? "" : DioKey + ":"), (CanWrite ? "OUT" : "IN"), No);
    }

    /// <summary>
    /// フルのキー
    /// </summary>
    public string FullName
    {
      get
      {
        return Key + ":" + Name;
      }
    }
  }

  public abstract class DioConcreteBase
    : INameAndValuesGetMethod
  {
    protected string Name { get; set; }
    Dictionary<string, DioBase> Dios;
    /// <summary>
    /// 実際に定義されているビットの情報
    /// </summary>
    List<DioBit> Bits;

    /// <summary>
    /// 派生クラス内で上記２つの初期化を受け持つ
    /// </summary>
    protected abstract void InitInner(out Dictionary<string, DioBase> dios, out List<DioBit> bits);
    /// <summary>
    /// Derived classes report errors here; Init uses it when setup throws.
    /// </summary>
    protected abstract void SetErr(string category, string msg);
    protected abstract void DoRealTimeWork(ReadOnlyBitValues prevValues);
    /// <summary>
    /// デバッグモードのとき、入力値を返す
    /// </summary>
    protected abstract bool GetDebugInValue(DioBit bit);

    protected abstract bool IsLoggingBit(DioBit bit);
    /// <summary>
    /// 値
    /// </summary>
    Dictionary<string, bool> _Values { get; set; }

    AsyncWork Work { get; set; }

    Framerate Framerate { get; } = new Framerate();

    protected DioConcreteBase()
    {
      Dios = new Dictionary<string, DioBase>();
      Name = "DIO";
      _Values = new Dictionary<string, bool>();
      Work = null;
      Bits = new List<DioBit>();
    }

    public bool Init()
    {
      return Skin.Log(Name, "Init", () =>
      {
        try
        {
          Term();
          // The derived class fills the devices and bits. Every bit's DioKey must be a key in
          // dios, or the name loop below throws and the catch tears everything down.
          InitInner(out Dios, out Bits);

          // friendly name
          Bits.ForEach((bit) =>
          {
            if (bit.CanWrite)
            {
              Dios[bit.DioKey].SetOutName(bit.No, bit.Name);
            }
            else
            {
              Dios[bit.DioKey].SetInName(bit.No, bit.Name);
            }
          });

          // Sorting by Key fixes the order used by OutBits, InBits and GetNameAndValues.
          Bits.Sort((x, y) =>
          {
            return x.Key.CompareTo(y.Key);
          });

          // Outputs are forced off and the inputs read before the loop starts, so the first
          // DoRealTimeWork call sees filled values.
          if (ResetAll().Not()) { return false; }
          RefreshIns();
          // start
          Work = new AsyncWork();
          Work.Start(DoWork);
          return true;
        }
        catch
        {
          Term();
          SetErr(Name, ResStr(1));
          return false;
        }
      });
    }

    public bool Term()
    {
      return Skin.Log(Name, "Term", () =>
      {
        if (Work != null)
        {
          Work.Cancel();
          // Waits at most 3000 ms for the loop to stop before the outputs are reset.
          Work.Wait(false, 3000);
          Work = null;
        }
        // Outputs are reset before the devices are closed, so the off writes still reach open
        // devices.
        ResetAll().Not();
        foreach (var dio in Dios.Values)
        {
          dio.Close();
        }
        Dios.Clear();
        return true;
      });
    }

    protected bool WriteBit(DioBit bit, bool on, bool refresh = false)
    {
      if (Dios.ContainsKey(bit.DioKey) == false) { return false; }
      if (ContainsBit(bit.Key).Not()) { return false; }
      if (bit.CanWrite.Not()) { return false; }
      // A write that matches the cached value is skipped unless refresh is set; ResetAll sets
      // refresh so every output is written.
      if (this[bit] == on && refresh == false) { return true; };
      Dios[bit.DioKey].OutputBit(bit.No.ToShort(), on, false);
      // The change flag is taken before the cache is updated, so a write is logged only when the
      // value actually changed and IsLoggingBit allows it.
      var isChange = (this[bit] == on).Not();
      this[bit] = on;
      if (isChange && IsLoggingBit(bit))
      {
        AddLog("{0}={1}".FormatStr(bit.FullName, on.ToOnOff()));
      }
      return true;
    }

    public bool this[DioBit bit]
    {
      get
      {
        lock (_Values)
        {
          if (_Values.ContainsKey(bit.Key).Not()) { return false; }
          return _Values[bit.Key];
        }
      }
      private set
      {
        lock (_Values)
        {
          _Values[bit.Key] = value;
        }
      }
    }

    protected bool ResetAll()
    {
      AddLog("ResetAll");
      // Stops at the first output that cannot be written and returns false.
      foreach (var bit in OutBits)
      {
        if (WriteBit(bit, false, true).Not()) { return false; }
      }
      return true;
    }

    IList<DioBit> OutBits
    {
      get
      {
        // A new filtered list is built on each access.
        return Bits.Where((x) =>
        {
          return x.CanWrite;
        }).ToList();
      }
    }

    IList<DioBit> InBits
    {
      get
      {
        return Bits.Where((x) =>
        {
          return x.CanWrite.Not();
        }).ToList();
      }
    }

    public bool ContainsBit(DioBit bit)
    {
      return Bits.Any((x) =>
      {
        // Uses reference equality, so a separately built DioBit with the same values does not
        // match.
        return x == bit;
      });
    }

    public bool ContainsBit(string bitKey)
    {
      return Bits.Any((x) =>
      {
        return x.Key == bitKey;
      });
    }

    protected void AddLog(string msg)
    {
      Log.Add(Name, msg);
    }

    protected ReadOnlyBitValues RefreshIns()
    {
      var readValues = new Dictionary<string, bool>();
      // Inputs on a device that is not in Dios are skipped. A failed InputBit leaves its key out
      // of readValues, so the cache keeps the old value.
      InBits.Where((x) =>
      {
        return Dios.ContainsKey(x.DioKey);
      }).ForEach((bit) =>
      {
        bool result;
        var dio = Dios[bit.DioKey];
        if (dio.InputBit(bit.No.ToShort(), out result, false))
        {
          if (dio.IsDebug)
          {
            // On a debug device the value from hardware is replaced by the derived class's debug
            // value.
            result = GetDebugInValue(bit);
          }
          readValues[bit.Key] = result;
        }
      });

      Dictionary<string, bool> prevValues;
      lock (_Values)
      {
        // The snapshot is taken under the same lock as the merge, so prevValues is exactly the
        // state just before this refresh. It also holds output bits.
        prevValues = new Dictionary<string, bool>(_Values);
        readValues.ForEach((keyAndValue) =>
        {
          _Values[keyAndValue.Key] = keyAndValue.Value;
        });
      }

      InBits.Where((bit) =>
      {
        // A change is logged only when both the old and new values exist and differ; a bit's first
        // read is never logged.
        return readValues.ContainsKey(bit.Key) && prevValues.ContainsKey(bit.Key) && (readValues[bit.Key] != prevValues[bit.Key]) && IsLoggingBit(bit);
      }).ForEach((bit) =>
      {
        AddLog("{0}={1}".FormatStr(bit.FullName, readValues[bit.Key].ToOnOff()));
      });

      return new ReadOnlyBitValues(prevValues);
    }

    void DoWork()
    {
      ThreadMixIn.SetName(Thread.CurrentThread, Name);
      while (Work.CancellationPending == false)
      {
        try
        {
          Framerate.Add();
          var prevValues = RefreshIns();
          DoRealTimeWork(prevValues);
        }
        catch (Exception ex)
        {
          // Exceptions are reported and the loop goes on after a 200 ms pause, so the loop only
          // ends when cancelled.
          Err.Common.SetErr(Name, ex);
          // 大量のエラーで暴走しないようにウエイトを入れておく
          200.MSec().Sleep();
        }
      }
    }

    public ReadOnlyBitValues Values
    {
      get
      {
        lock (_Values)
        {
          // Returns a copy, so later refreshes do not change a snapshot a caller holds.
          return new ReadOnlyBitValues(new Dictionary<string, bool>(_Values));
        }
      }
    }

    public virtual KeyValueList<string, string> GetNameAndValues()
    {
      lock (_Values)
      {
        var kv = new KeyValueList<string, string>();
        // FPS comes first, then each bit in Key order. A bit that has no cached value yet shows an
        // empty string.
        kv.Add("FPS", Framerate.ToString());

        foreach (var elm in Bits)
        {
          var value = "";
          if (_Values.ContainsKey(elm.Key))
          {
            value = _Values[elm.Key].To01Str();
          }
          kv.Add(elm.Key + " " + elm.Name, value);
        }
        return kv;
      }
    }

    static string ResStr(int no)
    {
      return Program.ResStr.Get("DioConcreteBase", no);
    }
  }
}
