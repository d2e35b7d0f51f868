/*
 * Combines several analog I/O boards, keyed by string, behind one channel list that a derived
 * class supplies through InitInner. Init builds the board map and channel list, passes channel
 * names and input channel counts to each board, and zeroes every output. Term stops auto refresh,
 * zeroes outputs and closes the boards. Reads take per-board sample lists, index them by channel
 * number, and run each input channel through the debug, conversion and debug-adjust hooks, caching
 * both the raw and the converted latest value. Failures are caught, reported through SetErr, and
 * turned into a false return.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public abstract class AioConcreteBase : INameAndValuesGetMethod
    {
        // ボードを格納する配列
        private Dictionary<string, AioBase> Aios;
        protected string Name { get; set; }
        /// <summary>
        /// Latest board-side value per channel key: a reading before ConvertInValue, or an output
        /// after ConvertOutValue.
        /// </summary>
        private AioValues<float> _RawValues { get; }
        /// <summary>
        /// Latest converted value per channel key, exposed through the indexer and Values.
        /// </summary>
        private AioValues<float> _Values { get; }
        /// <summary>
        /// Time of the last StartIn or successful GetInValues; GetInValues uses the gap since then
        /// to size simulated sample lists on debug boards.
        /// </summary>
        private DateTime LastGetValuesDate { get; set; }

        public bool Initialized { get; private set; }
        /// <summary>
        /// True between a successful StartIn and StopIn; GetInValue refuses to run while it is set.
        /// </summary>
        public bool IsScanning { get; private set; }

        // 入力値の自動更新
        private AsyncWork AutoInRefreshWork { get; }
        /// <summary>
        /// Pause passed to CancelableSleep between background single reads while AutoInRefresh is
        /// on.
        /// </summary>
        public int AutoInRefreshInterval { get; set; }

        public Exception LastException { get; private set; }

        /// <summary>
        /// Every channel across all boards, filled by InitInner and sorted by Key during Init.
        /// </summary>
        private List<AioCh> Chs;

        // コンストラクタ
        protected AioConcreteBase()
        {
            Name = "AIO";
            Aios = new Dictionary<string, AioBase>();
            _RawValues = new AioValues<float>();
            _Values = new AioValues<float>();
            LastGetValuesDate = default;
            Chs = new List<AioCh>();

            Initialized = false;
            IsScanning = false;
            AutoInRefreshWork = new AsyncWork();
            AutoInRefreshInterval = 100;
        }

        // 初期化
        public bool Init()
        {
            return Skin.Log(Name, "Init", () =>
            {
                try
                {
                    // Starts from a closed state, so a repeated Init releases previously opened
                    // boards first.
                    Term();

                    // 派生クラスのInitが返す値から全Aioを参照するDictionaryと
                    // 全Aioチャンネルを参照するListを作成する
                    InitInner(out Aios, out Chs);

                    // AioチャンネルのNameをAioに割り当てる
                    Chs.ForEach(delegate (AioCh ch)
                    {
                        // Each channel's AioKey must be a key of Aios; a missing one throws
                        // KeyNotFoundException, which the catch turns into Term plus a false
                        // return.
                        if (ch.CanWrite)
                        {
                            Aios[ch.AioKey].SetOutName(ch.No, ch.Name);
                        }
                        else
                        {
                            Aios[ch.AioKey].SetInName(ch.No, ch.Name);
                        }
                    });

                    // AioチャンネルのListをキー順に並び替える
                    Chs.Sort(delegate (AioCh x, AioCh y)
                    {
                        // Sorting by Key groups channels by board prefix, then IN before OUT, then
                        // by two-digit number, e.g. "A:IN00", "A:IN01", "A:OUT00"; every list
                        // later built from Chs keeps this order.
                        return x.Key.CompareTo(y.Key);
                    });

                    // 各AioのInCh(非出力)数を計算して更新する
                    foreach (string key in Aios.Keys)
                    {
                        List<AioCh> inChs = InChsOfAioKey(key);
                        // A board with no input channels still gets a count of 1.
                        int chCount = 1;
                        if (inChs.Count >= 1)
                        {
                            // The count is the highest input channel number plus one, not the
                            // number of channels, so gaps are covered: inputs 0, 2 and 5 give 6.
                            chCount = inChs.Max(delegate (AioCh ch) { return ch.No; }) + 1;
                        }

                        // Aioの初期化
                        if (!Aios[key].SetInChCount(chCount))
                        {
                            throw new Exception(Aios[key].LastErrMsg);
                        }
                    }

                    // すべてのチャンネルの出力値を初期化する
                    if (!ResetAll())
                    {
                        // Releases the boards; Initialized stays false because it is only set
                        // below.
                        Term();
                        return false;
                    }

                    Initialized = true;
                    IsScanning = false;
                    return true;
                }
                catch (Exception e)
                {
                    // Any exception, including a failed SetInChCount, leaves the object terminated
                    // with LastException set.
                    Term();
                    SetErr(Name, ResStr(2), e);
                    return false;
                }
            });
        }

        protected abstract void InitInner(out Dictionary<string, AioBase> aios, out List<AioCh> chs);

        public bool Term()
        {
            return Skin.Log(Name, "Term", () =>
            {
                try
                {
                    // Stops the background reader before the boards are closed, so it does not
                    // read a board that is closing.
                    AutoInRefresh = false;
                    // Outputs are driven to 0 before closing, and the result is not checked, so
                    // Close still runs on every board.
                    ResetAll();

                    foreach (AioBase aio in Aios.Values)
                    {
                        aio.Close();
                    }

                    // Only the board map is emptied; Chs keeps its channels.
                    Aios.Clear();

                    return true;
                }
                finally
                {
                    // The flags are cleared even when a Close throws.
                    Initialized = false;
                    IsScanning = false;
                }
            });
        }

        protected bool ResetAll()
        {
            Log.Add("Aio.ResetAll");
            // Stops at the first output that fails and leaves later outputs unwritten.
            foreach (AioCh ch in OutChs)
            {
                if (!SetOutValue(ch, 0))
                {
                    return false;
                }
            }
            return true;
        }

        public List<AioCh> InChs
        {
            // Builds a new list on each access, in Chs order.
            get { return Chs.Where(delegate (AioCh ch) { return !ch.CanWrite; }).ToList(); }
        }

        private List<AioCh> InChsOfAioKey(string aioKey)
        {
            // Used both to decide whether a board is read at all and to pick which positions of
            // its sample list to keep.
            return Chs.Where(delegate (AioCh ch) { return ch.AioKey == aioKey && !ch.CanWrite; }).ToList();
        }

        public List<AioCh> OutChs
        {
            get { return Chs.Where(delegate (AioCh ch) { return ch.CanWrite; }).ToList(); }
        }

        private void SetErr(string category, string msg, Exception ex)
        {
            LastException = ex;
            SetErr(category, msg);
        }

        protected abstract void SetErr(string category, string msg);

        // アナログ入力のサンプリング周期を設定する。
        protected bool SetInSamplingClock(int interval)
        {
            try
            {
                foreach (AioBase aio in Aios.Values)
                {
                    if (!aio.SetInSamplingClock(interval))
                    {
                        throw new Exception(aio.LastErrMsg);
                    }
                }
                return true;
            }
            catch (Exception e)
            {
                SetErr(Name, e.Message, e);
                return false;
            }
        }

        public bool StartIn()
        {
            try
            {
                foreach (KeyValuePair<string, AioBase> keyValuePair in Aios)
                {
                    // Boards with no input channels are skipped, here and in StopIn, GetInValue
                    // and GetInValues.
                    if (!InSupport(keyValuePair.Key))
                    {
                        continue;
                    }
                    if (!keyValuePair.Value.StartIn())
                    {
                        throw new Exception(keyValuePair.Value.LastErrMsg);
                    }
                }
                IsScanning = true;
                // Starts the interval that GetInValues measures for debug sample counts.
                LastGetValuesDate = DateTime.Now;
                return true;
            }
            catch (Exception e)
            {
                // Rolls back any boards already started before the failure.
                StopIn();
                SetErr(Name, e.Message, e);
                return false;
            }
        }

        public bool StopIn()
        {
            try
            {
                foreach (KeyValuePair<string, AioBase> keyValuePair in Aios)
                {
                    if (!InSupport(keyValuePair.Key))
                    {
                        continue;
                    }
                    if (!keyValuePair.Value.StopIn())
                    {
                        throw new Exception(keyValuePair.Value.LastErrMsg);
                    }
                }
                return true;
            }
            catch (Exception e)
            {
                SetErr(Name, e.Message, e);
                return false;
            }
            finally
            {
                // IsScanning is cleared even when a board fails to stop.
                IsScanning = false;
            }
        }

        private bool InSupport(string aioKey)
        {
            return InChsOfAioKey(aioKey).Any();
        }

        public bool GetInValue(out ReadOnlyAioValues<float> values)
        {
            AioValues < float > _values = new AioValues<float>();
            // values is assigned before the try, so the out parameter is set even when false is
            // returned.
            values = _values.AsReadOnly();
            try
            {
                // Single-sample reads are refused while a continuous scan started by StartIn is
                // running.
                if (IsScanning)
                {
                    throw Exceptions.Aio(ResStr(1));
                }

                // 各AioのChsの値を取得する
                foreach (string aioKey in Aios.Keys)
                {
                    if (!InSupport(aioKey))
                    {
                        continue;
                    }
                    List<float> values_one;
                    if (!Aios[aioKey].GetInValue(out values_one))
                    {
                        throw new Exception(Aios[aioKey].LastErrMsg);
                    }
                    foreach (AioCh ch in InChsOfAioKey(aioKey))
                    {
                        // The board's list is indexed by channel number, so it must hold at least
                        // ch.No + 1 entries; a shorter list throws and the call returns false.
                        _values[ch] = values_one[ch.No];
                    }
                }

                // ダミーの値を作成し、変換しまでを行う
                foreach (AioCh ch in InChs)
                {
                    if (!_values.ContainsKey(ch.Key))
                    {
                        continue;
                    }
                    if (!Aios[ch.AioKey].IsDebug)
                    {
                        continue;
                    }
                    // On a debug board the hardware reading is replaced by CreateDebugValue1
                    // before anything is cached.
                    _values[ch] = CreateDebugValue1(ch, false);
                }

                // raw
                foreach(AioCh ch in InChs)
                {
                    if (_values.ContainsKey(ch.Key))
                    {
                        // _RawValues keeps the value before conversion.
                        _RawValues[ch] = _values[ch];
                    }
                }

                // 変換する
                foreach (AioCh ch in InChs)
                {
                    if (!_values.ContainsKey(ch.Key))
                    {
                        continue;
                    }
                    // Called with isStream false, the same hook that GetInValues calls per sample
                    // with true.
                    _values[ch] = ConvertInValue(ch, _values[ch], false);
                }

                // ダミーの値に変更を書ける
                foreach (AioCh ch in InChs)
                {
                    if (!_values.ContainsKey(ch.Key))
                    {
                        continue;
                    }
                    if (!Aios[ch.AioKey].IsDebug)
                    {
                        continue;
                    }
                    // CreateDebugValue2 may adjust the converted value, only on debug boards.
                    _values[ch] = CreateDebugValue2(ch, _values[ch], false);
                }

                // value
                foreach (AioCh ch in InChs)
                {
                    if (_values.ContainsKey(ch.Key))
                    {
                        // Channels missing from _values keep their previous cached value.
                        _Values[ch] = _values[ch];
                    }
                }
                return true;
            }
            catch (Exception e)
            {
                SetErr(Name, e.Message, e);
                return false;
            }
        }

        public bool GetInValues(out ReadOnlyAioValues<List<float>> values, int count)
        {
            AioValues<List<float>> _values = new AioValues<List<float>>();
            values = _values.AsReadOnly();
            try
            {
                // One timestamp is taken so the debug sample count and the next interval both use
                // the same moment.
                DateTime getDateTime = DateTime.Now;

                // 各AioBaseから各チャンネルの値を取得する
                foreach (string aioKey in Aios.Keys)
                {
                    if (!InSupport(aioKey))
                    {
                        continue;
                    }
                    List<List<float>> valuesList;
                    if (!Aios[aioKey].GetInValues(out valuesList, count))
                    {
                        throw new Exception(Aios[aioKey].LastErrMsg);
                    }
                    foreach (AioCh ch in InChsOfAioKey(aioKey))
                    {
                        // As in GetInValue, valuesList must have an entry for every input channel
                        // number on the board.
                        _values[ch] = valuesList[ch.No];
                    }
                }

                // ダミーの値を作成し、変換しまでを行う
                foreach (AioCh ch in InChs)
                {
                    if (!_values.ContainsKey(ch.Key))
                    {
                        continue;
                    }
                    if (!Aios[ch.AioKey].IsDebug)
                    {
                        continue;
                    }
                    List<float> values_one = _values[ch];

                    // Elapsed milliseconds times 1000, divided by InSamplingClock and rounded;
                    // e.g. 100 ms since the last call with InSamplingClock 1000 gives 100 * 1000 /
                    // 1000 = 100 simulated samples.
                    int valueCount = ((getDateTime - LastGetValuesDate).TotalMilliseconds * 1000d / Aios[ch.AioKey].InSamplingClock).Round(0).ToInt();
                    valueCount = valueCount.ToOver(1);

                    // After Initialize(0, valueCount), the loop below overwrites each element with
                    // CreateDebugValue1, so the debug stream does not use board data.
                    values_one.Initialize(0, valueCount);

                    for (int i = 0; i < values_one.Count; i++)
                    {
                        values_one[i] = CreateDebugValue1(ch, true);
                    }
                }

                // Rawを格納する。
                foreach(AioCh ch in InChs)
                {
                    if(_values.ContainsKey(ch.Key))
                    {
                        List<float> values_one = _values[ch];
                        // Only the newest sample is cached; an empty list leaves the previous raw
                        // value in place.
                        if (values_one.Count > 0)
                        {
                            _RawValues[ch] = values_one.Last();
                        }
                    }
                }

                // 値を変換する
                foreach (AioCh ch in InChs)
                {
                    if (!_values.ContainsKey(ch.Key))
                    {
                        continue;
                    }
                    List<float> values_one = _values[ch];
                    for (int i = 0; i < values_one.Count; i++)
                    {
                        // Every sample in the list is converted, with isStream true.
                        values_one[i] = ConvertInValue(ch, values_one[i], true);
                    }
                }

                // 必要に応じてダミーの値を変更する
                foreach (AioCh ch in InChs)
                {
                    if (!_values.ContainsKey(ch.Key))
                    {
                        continue;
                    }
                    if (!Aios[ch.AioKey].IsDebug)
                    {
                        continue;
                    }
                    List<float> values_one = _values[ch];
                    for (int i = 0; i < values_one.Count; i++)
                    {
                        // Debug adjustment is applied sample by sample after conversion.
                        values_one[i] = CreateDebugValue2(ch, values_one[i], true);
                    }
                }

                // Valueを格納する。
                foreach(AioCh ch in InChs)
                {
                    if(_values.ContainsKey(ch.Key))
                    {
                        List<float> values_one = _values[ch];
                        if (values_one.Count > 0)
                        {
                            // As with raw, only the newest converted sample is cached.
                            _Values[ch] = values_one.Last();
                        }
                    }
                }

                // Updated only on success, so after a failure the next call's interval spans both
                // calls.
                LastGetValuesDate = getDateTime;

                return true;
            }
            catch (Exception e)
            {
                SetErr(Name, e.Message, e);
                return false;
            }
        }

        /// <summary>
        /// Simulated reading for debug boards; isStream tells a stream sample from a single read.
        /// Returns 0 by default.
        /// </summary>
        protected virtual float CreateDebugValue1(AioCh ch, bool isStream)
        {
            return 0;
        }
        /// <summary>
        /// Turns a raw reading into the cached value; identity by default.
        /// </summary>
        protected virtual float ConvertInValue(AioCh ch, float value, bool isStream)
        {
            return value;
        }
        /// <summary>
        /// Final adjustment of a converted value on debug boards; identity by default.
        /// </summary>
        protected virtual float CreateDebugValue2(AioCh ch, float value, bool isStream)
        {
            return value;
        }


        public float GetRaw(AioCh ch)
        {
            // A channel never read or written gives default (0), since AioValues returns default
            // for missing keys.
            return _RawValues[ch];
        }

        public ReadOnlyAioValues<float> Raws
        {
            get { return _RawValues.AsReadOnly(); }
        }

        public float this[AioCh ch]
        {
            get { return _Values[ch]; }
        }

        public ReadOnlyAioValues<float> Values
        {
            get { return _Values.AsReadOnly(); }
        }

        public virtual KeyValueList<string, string> GetNameAndValues()
        {
            KeyValueList<string, string> valueAndNames = new KeyValueList<string, string>();

            foreach (AioCh ch in Chs)
            {
                // NaN marks a channel with no cached value, so it prints as blank rather than 0.
                float value = float.NaN;
                float raw = float.NaN;

                if (_Values.ContainsKey(ch.Key))
                {
                    value = _Values[ch.Key];
                }
                if (_RawValues.ContainsKey(ch.Key))
                {
                    raw = _RawValues[ch.Key];
                }
                // Each entry maps "Key Name" to "value (raw)", with either part left blank when
                // absent.
                valueAndNames.Add(ch.Key + " " + ch.Name, string.Format("{0} ({1})", value.IsNaN() ? "" : value.ToString(), raw.IsNaN() ? "" : raw.ToString()));
            }

            return valueAndNames;
        }

        public DioBase CreateDio(string AioKey = "")
        {
            // Delegates to the board with that key; an unknown key throws KeyNotFoundException.
            return Aios[AioKey].CreateDio();
        }

        private static string ResStr(int no) { return Program.ResStr.Get("AioConcreteBase", no); }

        public bool AutoInRefresh
        {
            get { return AutoInRefreshWork.IsBusy; }
            set
            {
                // The lock makes each check-then-start or check-then-stop atomic against other
                // setters.
                lock (AutoInRefreshWork)
                {
                    if (value && !AutoInRefresh)
                    {
                        Log.Add("Aio.AutoInRefresh {0}".FormatStr(true));
                        AutoInRefreshWork.Start(new Action(DoAutoInRefreshWork));
                    }
                    if (!value && AutoInRefresh)
                    {
                        Log.Add("Aio.AutoInRefresh {0}".FormatStr(false));
                        // Stopping cancels the worker and waits through CancelAndWait with a limit
                        // of 1000.
                        AutoInRefreshWork.CancelAndWait(true, 1000d);
                    }
                }
            }
        }

        private void DoAutoInRefreshWork()
        {
            Thread.CurrentThread.SetName(Name);
            AutoInRefreshWork.CancelableWhile(new Action(delegate
            {
                // While not initialized the loop only sleeps.
                if (Initialized)
                {
                    ReadOnlyAioValues<float> values;
                    // The result is discarded; the call refreshes _Values and _RawValues, and
                    // failures go to SetErr.
                    GetInValue(out values);
                }
                AutoInRefreshWork.CancelableSleep(AutoInRefreshInterval);
            }));
        }

        public bool SetOutValue(AioCh ch, float value)
        {
            try
            {
                if (!ch.CanWrite)
                {
                    // Writing to an input channel is rejected and reported as an error.
                    throw Exceptions.Aio(ResStr(3));
                }
                // The caller's value is converted to the board value first.
                float raw = ConvertOutValue(ch, value);
                if (!Aios[ch.AioKey].SetOutValue(ch.No, raw))
                {
                    throw new Exception(Aios[ch.AioKey].LastErrMsg);
                }
                // Both caches change only after the board accepts the write, so a failed write
                // leaves them unchanged.
                _Values[ch] = value;
                _RawValues[ch] = raw;
                return true;
            }
            catch (Exception e)
            {
                SetErr(Name, e.Message, e);
                return false;
            }
        }

        /// <summary>
        /// Maps a requested output value to the value sent to the board; identity by default.
        /// </summary>
        protected virtual float ConvertOutValue(AioCh ch, float value)
        {
            return value;
        }
    }
}
