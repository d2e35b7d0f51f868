/*
 * Binds the members of a target object to keys of an INI store and replays those bindings for
 * loading and saving. Registration methods turn each key, section change, nested config,
 * collection or sub-flow into a read function and a write function and queue them. Read and Write
 * then set the shared Target, Ini and mode flags and run the matching queue in order. While a run
 * is active, any Add call made from inside a queued function runs at once instead of being queued,
 * so keys can be chosen while the run is in progress.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;

namespace Ralvero.Common.Data;

public class IniFlow<TTarget>
{
    /// <summary>
    /// Replaced by each Read or Write call and kept afterwards, so the one-argument Read and the
    /// two-argument Write reuse whichever target was passed last.
    /// </summary>
    private TTarget Target { get; set; }
    /// <summary>
    /// Set only for the length of a Read or Write and reset to null in the finally block, so every
    /// registered lambda dereferences it only when run, never when added.
    /// </summary>
    public IniBase Ini { get; private set; }
    private List<Func<TTarget, bool>> ReadFuncs { get; } = new();
    private List<Func<TTarget, bool>> WriteFuncs { get; } = new();
    /// <summary>
    /// Passed on to nested configs and flows during writes; each Read resets it to true.
    /// </summary>
    public bool All { get; private set; } = true;

    /// <summary>
    /// These two flags are both false outside a run, so Add calls are queued; inside a run they
    /// make Add calls execute immediately for the active direction.
    /// </summary>
    private bool IsRead { get; set; }
    private bool IsWrite { get; set; }

    private bool BreakReq { get; set; }

    /// <summary>
    /// Leaves Target at default, so the parameterless Read and Write overloads need a target from
    /// an earlier call or work with the default.
    /// </summary>
    public IniFlow()
        : this(default)
    {
    }

    public IniFlow(TTarget target)
    {
        Target = target;
    }

    /// <summary>
    /// Plain actions are wrapped so they always report success and never stop the run.
    /// </summary>
    public void AddRead(Action readAction)
    {
        AddRead(_ => { readAction(); });
    }

    private void AddRead(Action<TTarget> readAction)
    {
        AddRead(target =>
        {
            readAction(target);

            return true;
        });
    }

    public void AddRead(Func<bool> readAction)
    {
        AddRead(_ => readAction());
    }

    /// <summary>
    /// During a read the function runs at once on the current target, and its result is discarded.
    /// During a write it is dropped. Only outside a run is it queued.
    /// </summary>
    private void AddRead(Func<TTarget, bool> readAction)
    {
        if (IsRead)
        {
            readAction(Target);
        }
        else if (IsWrite.Not())
        {
            ReadFuncs.Add(readAction);
        }
    }

    public void AddWrite(Action writeAction)
    {
        AddWrite(_ => { writeAction(); });
    }

    private void AddWrite(Action<TTarget> writeAction)
    {
        AddWrite(target =>
        {
            writeAction(target);

            return true;
        });
    }

    public void AddWrite(Func<bool> writeAction)
    {
        AddWrite(_ => writeAction());
    }

    /// <summary>
    /// Mirrors AddRead: runs at once during a write, is dropped during a read, and is queued only
    /// when no run is active.
    /// </summary>
    private void AddWrite(Func<TTarget, bool> writeAction)
    {
        if (IsWrite)
        {
            writeAction(Target);
        }
        else if (IsRead.Not())
        {
            WriteFuncs.Add(writeAction);
        }
    }

    /// <summary>
    /// Ini.Section is assigned when the run reaches this point, so it applies to the keys added
    /// after this call and stays in effect until a later section change.
    /// </summary>
    public void AddSection(string section)
    {
        Action action = () => { Ini.Section = section; };

        AddAction(action, action);
    }

    public void AddAction(Action readAction, Action writeAction)
    {
        AddRead(readAction);
        AddWrite(writeAction);
    }

    public void AddAction(Action action)
    {
        AddAction(action, action);
    }

    /// <summary>
    /// The default is supplied as a function and evaluated on every read, at the moment the key is
    /// read.
    /// </summary>
    public void AddSetGet<TValue>(Action<TValue> setAction, Func<TValue> getAction, string key, Func<TValue> GetDef)
    {
        AddSetGet((_, v) => { setAction(v); }, _ => getAction(), key, GetDef);
    }

    private void AddSetGet<TValue>(Action<TTarget, TValue> setAction, Func<TTarget, TValue> getAction, string key,
        Func<TValue> GetDef)
    {
        AddRead(target =>
        {
            // GetDef() is called before GetValue, so it is evaluated on every read, even when the
            // key is present.
            var value = Ini.GetValue(key, GetDef());

            setAction(target, value);

            return true;
        });

        AddWrite(target =>
        {
            var value = getAction(target);

            Ini.SetValue(key, value);

            return true;
        });
    }

    public void AddSetGet<TValue>(Action<TValue> setAction, Func<TValue> getAction, string key,
        TValue def)
    {
        AddSetGet(setAction, getAction, key, () => def);
    }

    /// <summary>
    /// withMillisecond only affects writing; reading uses the same GetValue call as other types.
    /// </summary>
    public void AddSetGet(Action<DateTime> setAction, Func<DateTime> getAction, string key, Func<DateTime> GetDef,
        bool withMillisecond)
    {
        AddSetGet((_, v) => { setAction(v); }, _ => getAction(), key, GetDef, withMillisecond);
    }

    private void AddSetGet(Action<TTarget, DateTime> setAction, Func<TTarget, DateTime> getAction, string key,
        Func<DateTime> GetDef,
        bool withMillisecond)
    {
        AddRead(target =>
        {
            var value = Ini.GetValue(key, GetDef());

            setAction(target, value);

            return true;
        });

        AddWrite(target =>
        {
            var value = getAction(target);

            Ini.SetValue(key, value, withMillisecond);

            return true;
        });
    }

    public void AddSetGet(Action<DateTime> setAction, Func<DateTime> getAction, string key,
        DateTime def, bool withMillisecond)
    {
        AddSetGet(setAction, getAction, key, () => def, withMillisecond);
    }

    /// <summary>
    /// Builds only the accessors the current mode needs: getter alone during a write, setter alone
    /// during a read, and both when called outside a run, because the queued functions must serve
    /// later reads and writes. The key is the name taken from the expression.
    /// </summary>
    private void GetSetterGetter<TValue>(Expression<Func<TTarget, TValue>> getExpression,
        out Action<TTarget, TValue> setAction, out Func<TTarget, TValue> getAction, out string key)
    {
        if (IsWrite && IsRead.Not())
        {
            setAction = null;

            getExpression.GetNameAndGetter(out key, out getAction);
        }
        else if (IsWrite.Not() && IsRead)
        {
            getExpression.GetNameAndSetter(out key, out setAction);

            getAction = null;
        }
        else
        {
            getExpression.GetNameAndGetterSetter(out key, out setAction, out getAction);
        }
    }

    /// <summary>
    /// Same selection as the overload above, but for callers that supply their own key, so in write
    /// mode a getter is built without a name.
    /// </summary>
    private void GetSetterGetter<TValue>(Expression<Func<TTarget, TValue>> getExpression,
        out Action<TTarget, TValue> setAction, out Func<TTarget, TValue> getAction)
    {
        if (IsWrite && IsRead.Not())
        {
            setAction = null;

            getExpression.GetGetter(out getAction);
        }
        else
        {
            string key;

            if (IsWrite.Not() && IsRead)
            {
                getExpression.GetNameAndSetter(out key, out setAction);

                getAction = null;
            }
            else
            {
                getExpression.GetNameAndGetterSetter(out key, out setAction, out getAction);
            }
        }
    }

    /// <summary>
    /// Calls outside a run queue both a read and a write binding. For example, with TTarget holding
    /// an int Port, Add(t =&gt; t.Port, () =&gt; 80) reads key Port with default 80 into Port, and
    /// writes Port's value back.
    /// </summary>
    public void Add<TValue>(Expression<Func<TTarget, TValue>> getAction, Func<TValue> GetDef)
    {
        GetSetterGetter(getAction, out var setter, out var getter, out var key);

        AddSetGet(setter, getter, key, GetDef);
    }

    /// <summary>Returns the flow itself, so that keys can be added in a chain.</summary>
    public IniFlow<TTarget> Add<TValue>(Expression<Func<TTarget, TValue>> getAction, TValue def)
    {
        Add(getAction, () => def);
        return this;
    }

    public void Add<TValue>(Expression<Func<TTarget, TValue>> getAction)
    {
        // The default for a missing key is default(TValue), for example 0 for int or null for
        // string.
        Add(getAction, () => default);
    }

    public void Add<TValue>(Expression<Func<TTarget, TValue>> getAction, string key, Func<TValue> GetDef)
    {
        GetSetterGetter(getAction, out var setter, out var getter);

        AddSetGet(setter, getter, key, GetDef);
    }

    public void Add<TValue>(Expression<Func<TTarget, TValue>> getAction, string key, TValue def)
    {
        Add<TValue>(getAction, key, () => def);
    }

    [Obsolete("Milliseconds will be deleted!!!")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Add(Expression<Func<TTarget, DateTime>> getAction, Func<DateTime> GetDef)
    {
        Add<DateTime>(getAction, GetDef);
    }

    [Obsolete("Milliseconds will be deleted!!!")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Add(Expression<Func<TTarget, DateTime>> getAction, DateTime def)
    {
        Add<DateTime>(getAction, def);
    }

    [Obsolete("Milliseconds will be deleted!!!")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Add(Expression<Func<TTarget, DateTime>> getAction)
    {
        Add<DateTime>(getAction);
    }

    [Obsolete("Milliseconds will be deleted!!!")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Add(Expression<Func<TTarget, DateTime>> getAction, string key, Func<DateTime> GetDef)
    {
        Add<DateTime>(getAction, key, GetDef);
    }

    [Obsolete("Milliseconds will be deleted!!!")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Add(Expression<Func<TTarget, DateTime>> getAction, string key, DateTime def)
    {
        Add<DateTime>(getAction, key, def);
    }

    public void Add(Expression<Func<TTarget, DateTime>> getAction, Func<DateTime> GetDef, bool withMillisecond)
    {
        GetSetterGetter(getAction, out var setter, out var getter, out var key);

        AddSetGet(setter, getter, key, GetDef, withMillisecond);
    }

    public void Add(Expression<Func<TTarget, DateTime>> getAction, DateTime def, bool withMillisecond)
    {
        Add(getAction, () => def, withMillisecond);
    }

    public void Add(Expression<Func<TTarget, DateTime>> getAction, bool withMillisecond)
    {
        Add(getAction, () => default, withMillisecond);
    }

    /// <summary>forceLoad: the value is read even where the file has no key (as the default); every read does so</summary>
    public void Add(Expression<Func<TTarget, DateTime>> getAction, bool withMillisecond = false, bool forceLoad = true)
    {
        Add(getAction, withMillisecond);
    }

    public void Add(Expression<Func<TTarget, DateTime>> getAction, string key, Func<DateTime> GetDef,
        bool withMillisecond)
    {
        GetSetterGetter(getAction, out var setter, out var getter);

        AddSetGet(setter, getter, key, GetDef, withMillisecond);
    }

    public void Add(Expression<Func<TTarget, DateTime>> getAction, string key, DateTime def, bool withMillisecond)
    {
        Add(getAction, key, () => def, withMillisecond);
    }

    public void AddConfig(ConfigBase config)
    {
        // A null config is treated as success in both directions, so the run continues.
        AddRead(() => config?.Read(Ini) ?? true);
        AddWrite(() => config?.Write(Ini, All) ?? true);
    }

    public void AddConfig(ConfigBase config, string childSubKey)
    {
        // The config reads and writes inside the given child sub key, which
        // DoActionWithChildSubKey sets for the duration of the inner call.
        AddRead(() => Ini.DoActionWithChildSubKey(childSubKey, () => config?.Read(Ini) ?? true));
        AddWrite(() => Ini.DoActionWithChildSubKey(childSubKey, () => config?.Write(Ini, All) ?? true));
    }

    /// <summary>Returns the flow itself, so that keys can be added in a chain.</summary>
    public IniFlow<TTarget> AddChildConfig(ConfigBase config, string section = "")
    {
        AddChildConfig(() => config, section);
        return this;
    }

    /// <summary>
    /// The getter runs on every read and write, so the config instance can be replaced between
    /// runs. A null result counts as success.
    /// </summary>
    public void AddChildConfig<TConfig>(Func<TConfig> getAction, string section = "")
        where TConfig : ConfigBase
    {
        AddRead(() =>
        {
            var config = getAction();

            if (config is null)
                return true;
            return config.ReadChild(Ini, section);
        });
        AddWrite(() =>
        {
            var config = getAction();

            if (config is null)
                return true;
            return config.WriteChild(Ini, All, section);
        });
    }

    public void AddChildConfigList<TConfig>(IList<TConfig> configList, string section)
        where TConfig : ConfigBase, new()
    {
        AddChildConfigList(() => configList, section);
    }

    public void AddChildConfigList<TConfig>(Func<IList<TConfig>> getAction, string section)
        where TConfig : ConfigBase, new()
    {
        AddRead(() =>
        {
            // Items live under numbered sections. For example, with section Items and Items.Count
            // = 2, the list is resized to two entries and read from Items.0 and Items.1. New
            // entries come from the TConfig factory.
            var count = Ini.GetValue(section + ".Count", 0);
            var list = getAction();

            // Resize runs before indexing, so list[i] exists for every i below count.
            list.Resize(count, () => new TConfig());

            foreach (var i in Enumerable.Range(0, count))
                list[i].ReadChild(Ini, $"{section}.{i}");
        });
        AddWrite(() =>
        {
            var list = getAction();

            // Count is written first, so a later read knows how many numbered sections to visit.
            Ini.SetValue(section + ".Count", list.Count);

            foreach (var i in Enumerable.Range(0, list.Count))
                list[i].WriteChild(Ini, All, $"{section}.{i}");
        });
    }

    public void AddConfigList<TConfig>(IList<TConfig> configList, string childSubKey)
        where TConfig : ConfigBase, new()
    {
        AddConfigList(() => configList, childSubKey);
    }

    /// <summary>
    /// Uses child sub keys instead of sections: Count and the items "0", "1", ... are nested under
    /// childSubKey, and each item reads and writes inside its own numbered sub key.
    /// </summary>
    public void AddConfigList<TConfig>(Func<IList<TConfig>> getAction, string childSubKey)
        where TConfig : ConfigBase, new()
    {
        AddRead(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var count = Ini.GetValue("Count", 0);
                var list = getAction();

                list.Resize(count, () => new TConfig());

                foreach (var i in Enumerable.Range(0, count))
                    Ini.DoActionWithChildSubKey(i.ToString(), () => { list[i].Read(Ini); });
            });
        });
        AddWrite(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var list = getAction();

                Ini.SetValue("Count", list.Count);

                foreach (var i in Enumerable.Range(0, list.Count))
                    Ini.DoActionWithChildSubKey(i.ToString(), () => { list[i].Write(Ini, All); });
            });
        });
    }

    public void AddQueue<TValue>(Queue<TValue> queue, string childSubKey)
    {
        AddQueue(() => queue, childSubKey);
    }

    public void AddQueue<TValue>(Func<Queue<TValue>> getAction, string childSubKey)
    {
        AddRead(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var count = Ini.GetValue("Count", 0);
                var queue = getAction();

                // The queue is cleared and refilled in key order "0" to Count-1, so its contents
                // after a read match only what was stored. A missing item key yields
                // default(TValue).
                queue.Clear();

                foreach (var _ in Enumerable.Range(0, count))
                    queue.Enqueue(Ini.GetValue(_.ToString(), default(TValue)));
            });
        });
        AddWrite(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var queue = getAction();

                Ini.SetValue("Count", queue.Count);

                // Each value is stored under its index from AndIndex, matching the numbered keys
                // the read side enqueues from.
                foreach (var (value, index) in queue.AndIndex())
                    Ini.SetValue(index.ToString(), value);
            });
        });
    }

    public void AddList<TValue>(IList<TValue> list, string childSubKey)
    {
        AddList(() => list, childSubKey);
    }

    public void AddList<TValue>(Func<IList<TValue>> getAction, string childSubKey)
    {
        AddRead(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var count = Ini.GetValue("Count", 0);
                var list = getAction();

                // Resize brings the list to exactly Count entries with default values, and each
                // slot is then overwritten from key "0", "1", ... in turn.
                list.Resize(count, () => default);

                foreach (var _ in Enumerable.Range(0, count))
                    list[_] = Ini.GetValue(_.ToString(), default(TValue));
            });
        });
        AddWrite(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var list = getAction();

                Ini.SetValue("Count", list.Count);

                foreach (var _ in Enumerable.Range(0, list.Count))
                    Ini.SetValue(_.ToString(), list[_]);
            });
        });
    }

    public void AddChildConfigDictionary<TKey, TConfig>(IDictionary<TKey, TConfig> configDictionary, string section)
        where TConfig : ConfigBase, new()
    {
        AddChildConfigDictionary(() => configDictionary, section);
    }

    public void AddChildConfigDictionary<TKey, TConfig>(Func<IDictionary<TKey, TConfig>> getAction, string section)
        where TConfig : ConfigBase, new()
    {
        AddRead(() =>
        {
            // The key list is stored as a single value under section.Keys. Each config lives in a
            // section named by the key converted with IniBase.TToStr. A missing Keys value yields
            // an empty list.
            var keys = Ini.GetValue(section + ".Keys", new List<TKey>());
            var dic = getAction();

            // Initialize is given the stored key list and a factory, so every listed key has a
            // TConfig instance before ReadChild is called on it.
            dic.Initialize(keys, _ => new TConfig());

            foreach (var key in keys)
                dic[key].ReadChild(Ini, section + "." + IniBase.TToStr(key));
        });
        AddWrite(() =>
        {
            var dic = getAction();

            Ini.SetValue(section + ".Keys", dic.Keys.ToList());

            foreach (var key in dic.Keys)
                dic[key].WriteChild(Ini, All, section + "." + IniBase.TToStr(key));
        });
    }

    public void AddConfigDictionary<TKey, TConfig>(IDictionary<TKey, TConfig> configDictionary, string childSubKey)
        where TConfig : ConfigBase, new()
    {
        AddConfigDictionary(() => configDictionary, childSubKey);
    }

    public void AddConfigDictionary<TKey, TConfig>(Func<IDictionary<TKey, TConfig>> getAction, string childSubKey)
        where TConfig : ConfigBase, new()
    {
        AddRead(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                // Like AddChildConfigDictionary, but Keys and each entry are nested child sub keys
                // under childSubKey instead of dotted section names.
                var keys = Ini.GetValue("Keys", new List<TKey>());
                var dic = getAction();

                dic.Initialize(keys, _ => new TConfig());

                foreach (var key in keys)
                    Ini.DoActionWithChildSubKey(IniBase.TToStr(key), () => { dic[key].Read(Ini); });
            });
        });
        AddWrite(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var dic = getAction();

                Ini.SetValue("Keys", dic.Keys.ToList());

                foreach (var key in dic.Keys)
                    Ini.DoActionWithChildSubKey(IniBase.TToStr(key), () => { dic[key].Write(Ini, All); });
            });
        });
    }

    public void AddDictionary<TKey, TValue>(IDictionary<TKey, TValue> dictionary, string childSubKey)
    {
        AddDictionary(() => dictionary, childSubKey);
    }

    public void AddDictionary<TKey, TValue>(Func<IDictionary<TKey, TValue>> getAction, string childSubKey)
    {
        AddRead(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var keys = Ini.GetValue("Keys", new List<TKey>());
                var dic = getAction();

                dic.Initialize(keys, _ => default);

                // Each value is read from a key named after TToStr(key). A missing value falls
                // back to default(TValue).
                foreach (var key in keys)
                    dic[key] = Ini.GetValue(IniBase.TToStr(key), default(TValue));
            });
        });
        AddWrite(() =>
        {
            Ini.DoActionWithChildSubKey(childSubKey, () =>
            {
                var dic = getAction();

                Ini.SetValue("Keys", dic.Keys.ToList());

                foreach (var key in dic.Keys)
                    Ini.SetValue(IniBase.TToStr(key), dic[key]);
            });
        });
    }

    public bool Read(IniBase ini)
    {
        return Read(ini, Target);
    }

    /// <summary>
    /// lock(this) serializes Read and Write on one instance, since both change the shared Target,
    /// Ini and mode flags.
    /// </summary>
    public bool Read(IniBase ini, TTarget target)
    {
        lock (this)
        {
            // 1-based position of the function being run, used only in the error log.
            var i = 1;

            try
            {
                Target = target;
                Ini = ini;
                All = true;
                IsRead = true;
                BreakReq = false;

                foreach (var readFunc in ReadFuncs)
                {
                    // A function that returns false stops the run at once, and the functions after
                    // it are skipped.
                    if (readFunc(Target).Not())
                        return false;

                    // Advancing after success means i names the failing function. For example, if
                    // the third of five functions throws, the log says the 3th out of 5.
                    i++;

                    // Set by a function added with Break(). It is checked after each function, so
                    // the run ends right after that point and still returns true.
                    if (BreakReq)
                        break;
                }

                return true;
            }
            catch (Exception e)
            {
                Err.Common.SetErr(e);

                Log.Add($"IniFlow<{typeof(TTarget).Name}>",
                    string.Format("exception occurred at the {0}th out of {1}.", i, ReadFuncs.Count),
                    true);

                // The exception is logged and then rethrown, so callers still see it after the
                // finally block clears the run state.
                throw;
            }
            finally
            {
                // Clearing the flag returns later Add calls to queueing mode.
                IsRead = false;
                Ini = null;
            }
        }
    }

    public bool Write(IniBase ini, bool all)
    {
        return Write(ini, all, Target);
    }

    public bool Write(IniBase ini, bool all, TTarget target)
    {
        lock (this)
        {
            var i = 1;

            try
            {
                Target = target;
                Ini = ini;
                // all is exposed through All for the rest of this run, so nested configs and flows
                // receive it.
                All = all;
                IsWrite = true;
                BreakReq = false;

                foreach (var writeFunc in WriteFuncs)
                {
                    if (writeFunc(Target).Not())
                        return false;

                    i++;

                    if (BreakReq)
                        break;
                }

                return true;
            }
            catch (Exception e)
            {
                Err.Common.SetErr(e);

                Log.Add($"IniFlow<{typeof(TTarget).Name}>",
                    string.Format("exception occurred at the {0}th out of {1}.", i, WriteFuncs.Count),
                    true);

                throw;
            }
            finally
            {
                IsWrite = false;
                Ini = null;
            }
        }
    }

    /// <summary>
    /// Registers a marker in both queues. For example, with A, then Break(), then B queued, a run
    /// executes A and the marker, then stops before B.
    /// </summary>
    public void Break()
    {
        AddAction(() => { BreakReq = true; });
    }

    public void AddActionWithSubKey(string subKey, Action action)
    {
        // DoActionWithSubKey applies subKey around the action, which runs with the same code for
        // read and write.
        AddAction(() => { Ini.DoActionWithSubKey(subKey, action); });
    }

    public void AddCrypto(Expression<Func<TTarget, string>> getAction, string def)
    {
        AddCrypto(getAction, null, def, "");
    }

    public void AddCrypto(Expression<Func<TTarget, string>> getAction, string key, string def)
    {
        AddCrypto(getAction, key, def, "");
    }

    /// <summary>
    /// Stored values are encrypted strings. On read, an empty value is passed through unchanged.
    /// Otherwise it is decrypted, and if decryption throws, the raw text is assigned, so
    /// unencrypted values still load. A null key falls back to the expression's member name.
    /// </summary>
    public void AddCrypto(Expression<Func<TTarget, string>> getAction, string key, string def, string cryptoKey)
    {
        GetSetterGetter(getAction, out var getSetter, out var getGetter, out var getKey);

        if (key is null)
            key = getKey;

        Action<TTarget, string> setSetter = (target, value) =>
        {
            if (value.IsNullOrEmpty())
                getSetter(target, value);
            else
                try
                {
                    getSetter(target, CryptoString.Decrypto(value, cryptoKey));
                }
                catch
                {
                    getSetter(target, value);
                }
        };
        Func<TTarget, string> setGetter = target =>
        {
            var value = getGetter(target);

            // Empty or null values are written as an empty string instead of being encrypted.
            return value.IsNullOrEmpty() ? "" : CryptoString.Encrypto(value, cryptoKey);
        };
        // The default is encrypted so that the read path, which always decrypts non-empty values,
        // turns it back into the plain default.
        Func<string> GetDef = () => !def.IsNullOrEmpty() ? CryptoString.Encrypto(def, cryptoKey) : "";

        AddSetGet(setSetter, setGetter, key, GetDef);
    }

    public void AddByDataContractSerializer<TValue>(Expression<Func<TTarget, TValue>> getAction, TValue def)
    {
        AddByDataContractSerializer(getAction, null, def);
    }

    public void AddByDataContractSerializer<TValue>(Expression<Func<TTarget, TValue>> getAction, string key, TValue def)
    {
        GetSetterGetter(getAction, out var getSetter, out var getGetter, out var getKey);

        if (key is null)
            key = getKey;

        // Values are stored as bytes produced by DataContractSerializer, and a new serializer is
        // created on each call.
        Func<TValue, byte[]> valueToBytes = value => new DataContractSerializer<TValue>().GetBytes(value);
        Action<TTarget, byte[]> setSetter = (target, bytes) =>
        {
            var value = new DataContractSerializer<TValue>().GetObject(bytes);

            getSetter(target, value);
        };
        Func<TTarget, byte[]> setGetter = target => valueToBytes(getGetter(target));
        // The default is serialized too, so a missing key goes through the same deserialization as
        // a stored value.
        Func<byte[]> GetDef = () => valueToBytes(def);

        AddSetGet(setSetter, setGetter, key, GetDef);
    }

    /// <summary>
    /// The nested flow runs against this flow's Ini and All, using its own stored target. It
    /// returns false when one of its functions fails, and that stops this flow.
    /// </summary>
    public void AddFlow<TTargetX>(IniFlow<TTargetX> flow)
    {
        AddRead(() => flow.Read(Ini));
        AddWrite(() => flow.Write(Ini, All));
    }
}
