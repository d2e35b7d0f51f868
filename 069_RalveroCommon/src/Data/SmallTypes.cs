using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Threading;

namespace Ralvero.Common.Data
{
    /// <summary>A result flag with the value it goes with</summary>
    public class SuccessAnd<T>
    {
        public bool IsSuccess { get; }
        public T Value { get; }
        public bool IsFail => !IsSuccess;

        public SuccessAnd(bool isSuccess, T value)
        {
            IsSuccess = isSuccess;
            Value = value;
        }

        /// <summary>A failure without a value</summary>
        public SuccessAnd() : this(false, default(T))
        {
        }

        public static implicit operator SuccessAnd<T>((bool IsSuccess, T Value) result) => new SuccessAnd<T>(result.IsSuccess, result.Value);

        public void Deconstruct(out bool isSuccess, out T value)
        {
            isSuccess = IsSuccess;
            value = Value;
        }
    }

    public static class SuccessAnd
    {
        public static SuccessAnd<T> New<T>(bool isSuccess, T value) => new SuccessAnd<T>(isSuccess, value);

        /// <summary>Throws when the result failed; the value (an output or message) is the exception's text</summary>
        public static void IfFailThenException<T>(this SuccessAnd<T> result)
        {
            if (!result.IsSuccess) throw new Exception(result.Value?.ToString() ?? "");
        }
    }

    /// <summary>A value with a display name; shows as its name (e.g. in a list box)</summary>
    public class Nameable<T>
    {
        public string Name { get; set; }
        public T Value { get; set; }

        public Nameable(string name, T value)
        {
            Name = name;
            Value = value;
        }

        public override string ToString() => Name;
    }

    public static class Nameable
    {
        public static Nameable<T> New<T>(string name, T value) => new Nameable<T>(name, value);
    }

    /// <summary>The Shift JIS text encoding (code page 932)</summary>
    public static class SJis
    {
        public static Encoding Encoding { get; } = Encoding.GetEncoding(932);
    }

    /// <summary>A type that writes itself with ToString and reads itself back with FromString</summary>
    public interface IStringConvertable
    {
        void FromString(string str);
    }

    /// <summary>Lets property grids and settings convert an <see cref="IStringConvertable"/> type to and from text</summary>
    public class StringConvertableConverter<T> : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) =>
            sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);

        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType) =>
            destinationType == typeof(string) || base.CanConvertTo(context, destinationType);

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (!(value is string str)) return base.ConvertFrom(context, culture, value);
            var type = context?.PropertyDescriptor?.PropertyType ?? typeof(T);
            var obj = (IStringConvertable)Activator.CreateInstance(type);
            obj.FromString(str);
            return obj;
        }

        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType) =>
            destinationType == typeof(string) ? value?.ToString() ?? "" : base.ConvertTo(context, culture, value, destinationType);
    }

    /// <summary>An extra text conversion for ini values, added with IniBase.AddConverter</summary>
    public abstract class IniTypeConverter
    {
        public abstract bool VerifyType(Type type);
        public abstract string TToStr(object value);
        public abstract object StrToT(string str);
    }

    /// <summary>An object that lists its settings as name/value pairs by a method</summary>
    public interface INameAndValuesGetMethod
    {
        KeyValueList<string, string> GetNameAndValues();
    }

    /// <summary>An object that lists its settings as name/value pairs by a property</summary>
    public interface INameAndValuesGettable
    {
        KeyValueList<string, string> NameAndValues { get; }
    }

    /// <summary>What a Skin.Log job is handed: its category, message and running stopwatch</summary>
    public class SkinLogArgs
    {
        public string Category { get; }
        public string Msg { get; }
        public Stopwatch Stopwatch { get; }

        public SkinLogArgs(string category, string msg, Stopwatch stopwatch)
        {
            Category = category;
            Msg = msg;
            Stopwatch = stopwatch;
        }

        /// <summary>Adds a log line under the job's category</summary>
        public void AddLog(string msg, bool err = false) =>
            Data.Log.Add(Category, $"{Msg} {msg} Time={Stopwatch.ElapsedMilliseconds}msec", err);
    }

    /// <summary>What a wave generator gives once its cycles are over</summary>
    public enum CycleEndValueMode
    {
        OffValue,
        FirstPhase,
        LastPhase
    }

    /// <summary>Root mean square over the last Count values given to Calc</summary>
    public class Rms
    {
        private Queue<double> Values { get; } = new Queue<double>();
        private double SumSquare { get; set; }
        public int Count { get; }

        public Rms(int count)
        {
            Count = count;
        }

        public double Calc(double value)
        {
            Values.Enqueue(value);
            SumSquare += value * value;
            while (Values.Count > Math.Max(1, Count))
            {
                var old = Values.Dequeue();
                SumSquare -= old * old;
            }
            return Math.Sqrt(Math.Max(0, SumSquare) / Values.Count);
        }
    }

    /// <summary>A wave that plays a list of values over each cycle</summary>
    public abstract class ValuesWaveGenerator : WaveGenerator
    {
        public IList<double> Values { get; set; } = new List<double>();

        protected override double GetValueInner(double phase)
        {
            if (Values == null || Values.Count == 0) return BaseValue;
            var index = (int)Math.Floor(phase * Values.Count);
            return Values[Math.Max(0, Math.Min(Values.Count - 1, index))];
        }
    }

    /// <summary>An integer point in three dimensions (an index into a [,,] array)</summary>
    public struct Point3DI
    {
        public int X { get; set; }
        public int Y { get; set; }
        public int Z { get; set; }

        public Point3DI(int x, int y, int z)
        {
            X = x;
            Y = y;
            Z = z;
        }

        /// <summary>The coordinate of an axis: 0 X, 1 Y, 2 Z</summary>
        public int this[int axis] => axis == 0 ? X : axis == 1 ? Y : axis == 2 ? Z : throw new ArgumentOutOfRangeException(nameof(axis));

        public override string ToString() => $"{X},{Y},{Z}";
    }

    /// <summary>Measures the processor time one thread spends from its start</summary>
    public class ThreadProcessorStopwatch
    {
        private ThreadInfo Info { get; }
        private TimeSpan StartTime { get; }

        private ThreadProcessorStopwatch(ThreadInfo info)
        {
            Info = info;
            StartTime = info?.TotalProcessorTime ?? TimeSpan.Zero;
        }

        public static ThreadProcessorStopwatch StartNew() => StartNew(ThreadInfoManager.GetCurrentInfo());

        public static ThreadProcessorStopwatch StartNew(ThreadInfo info) => new ThreadProcessorStopwatch(info);

        public TimeSpan Elapsed => (Info?.TotalProcessorTime ?? TimeSpan.Zero) - StartTime;
    }

    /// <summary>
    /// One lock per string: jobs locking the same (validated) string run one at a time, others in
    /// parallel. Several strings are locked in sorted order so that two jobs cannot deadlock.
    /// </summary>
    public class StringLocker
    {
        private Dictionary<string, object> Locks { get; } = new Dictionary<string, object>();

        protected virtual string ValidateStr(string str) => str;

        private object GetLock(string str)
        {
            lock (Locks)
            {
                if (!Locks.TryGetValue(str, out var obj)) Locks[str] = obj = new object();
                return obj;
            }
        }

        public void Lock(string str, Action act) => Lock(str, () => { act(); return 0; });

        public TResult Lock<TResult>(string str, Func<TResult> func) => Lock(new[] { str }, func);

        public void Lock(IEnumerable<string> strs, Action act) => Lock(strs, () => { act(); return 0; });

        public TResult Lock<TResult>(IEnumerable<string> strs, Func<TResult> func)
        {
            var keys = strs.Select(ValidateStr).Distinct().OrderBy(x => x, StringComparer.Ordinal).ToList();
            var taken = new List<object>();
            try
            {
                foreach (var key in keys)
                {
                    var obj = GetLock(key);
                    Monitor.Enter(obj);
                    taken.Add(obj);
                }
                return func();
            }
            finally
            {
                for (var i = taken.Count - 1; i >= 0; i--) Monitor.Exit(taken[i]);
            }
        }
    }
}

namespace Ralvero.Common.Data
{
    /// <summary>A key caught by a keyboard hook; Handled keeps it from the other programs</summary>
    public class HookKeyEventArg : EventArgs
    {
        public System.Windows.Forms.Keys KeyCode { get; }
        public bool Handled { get; set; }

        public HookKeyEventArg(System.Windows.Forms.Keys keyCode)
        {
            KeyCode = keyCode;
        }
    }
}

namespace Ralvero.Common.Data
{
    /// <summary>A three-state flag: true, false or not set; written "True", "False" or "Null"</summary>
    public struct Bool3 : IEquatable<Bool3>
    {
        public bool? Value { get; }

        public Bool3(bool? value)
        {
            Value = value;
        }

        public static Bool3 True => new Bool3(true);
        public static Bool3 False => new Bool3(false);
        public static Bool3 Null => new Bool3(null);

        public bool IsTrue => Value == true;
        public bool IsFalse => Value == false;
        public bool IsNull => Value == null;

        /// <summary>"True"/"1" and "False"/"0" (any case); anything else is Null</summary>
        public static Bool3 Parse(string str)
        {
            var s = (str ?? "").Trim();
            if (s == "1" || s.Equals("True", StringComparison.OrdinalIgnoreCase)) return True;
            if (s == "0" || s.Equals("False", StringComparison.OrdinalIgnoreCase)) return False;
            return Null;
        }

        public override string ToString() => Value == null ? "Null" : Value.Value.ToString();
        public bool Equals(Bool3 other) => Value == other.Value;
        public override bool Equals(object obj) => obj is Bool3 other && Equals(other);
        public override int GetHashCode() => Value.GetHashCode();
        public static implicit operator Bool3(bool? value) => new Bool3(value);
        public static implicit operator bool?(Bool3 value) => value.Value;
    }

    /// <summary>Extensions of Bitmap</summary>
    public static class BitmapMixIn
    {
        /// <summary>The image as PNG file bytes (ByteMixIn.ToBitmap reads them back); empty for null</summary>
        public static List<byte> ToByteList(this System.Drawing.Bitmap bmp)
        {
            if (bmp == null) return new List<byte>();
            using (var ms = new System.IO.MemoryStream())
            {
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                return ms.ToArray().ToList();
            }
        }
    }
}

namespace Ralvero.Common.Data
{
    /// <summary>A list of fixed length: callers may replace its items, not add or remove any</summary>
    public class FixedList<T> : System.Collections.ObjectModel.ReadOnlyCollection<T>
    {
        public FixedList(IList<T> list) : base(list) { }

        /// <summary>An item; setting replaces it (the count stays fixed)</summary>
        public new T this[int index] { get => Items[index]; set => Items[index] = value; }
    }

    /// <summary>A dictionary that callers may read but not change</summary>
    public class FixedDictionary<TKey, TValue> : System.Collections.ObjectModel.ReadOnlyDictionary<TKey, TValue>
    {
        public FixedDictionary(IDictionary<TKey, TValue> dictionary) : base(dictionary) { }

        /// <summary>The value of a key; setting replaces the value of a key held (a key not held throws)</summary>
        public new TValue this[TKey key]
        {
            get => base[key];
            set
            {
                if (!ContainsKey(key)) throw new KeyNotFoundException(key?.ToString());
                Dictionary[key] = value;
            }
        }
    }

    public static class FixedMixIn
    {
        public static FixedList<T> AsFixed<T>(this IList<T> list) => new FixedList<T>(list);
        public static FixedDictionary<TKey, TValue> AsFixed<TKey, TValue>(this IDictionary<TKey, TValue> dictionary) => new FixedDictionary<TKey, TValue>(dictionary);
    }

    /// <summary>
    /// Loose values a window or job keeps between runs (a splitter's place, a choice made), under
    /// the owner's type name and a key, saved with the config that holds this one.
    /// </summary>
    public class AppValuesConfig : ConfigBase
    {
        private Dictionary<string, string> Values { get; } = new Dictionary<string, string>();

        private static string KeyOf(object owner, string key) => (owner is Type type ? type : owner?.GetType())?.Name + "." + key;

        public T Get<T>(object owner, string key, T defaultValue)
        {
            lock (Values)
                return Values.TryGetValue(KeyOf(owner, key), out var str) ? defaultValue.ExceptionIgnore(() => IniBase.StrToT<T>(str)) : defaultValue;
        }

        public void Set<T>(object owner, string key, T value)
        {
            lock (Values) Values[KeyOf(owner, key)] = IniBase.TToStr(value);
        }

        protected override bool ReadInner(IniBase ini)
        {
            var prefix = string.IsNullOrEmpty(ini.SubKey) ? "" : ini.SubKey + ".";
            lock (Values)
            {
                Values.Clear();
                foreach (var item in ini.GetItems().Where(x => x.Key.StartsWith(prefix)))
                    Values[item.Key.Substring(prefix.Length)] = item.Value;
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            lock (Values)
                foreach (var item in Values) ini.SetValue(item.Key, item.Value);
            return true;
        }
    }
}
