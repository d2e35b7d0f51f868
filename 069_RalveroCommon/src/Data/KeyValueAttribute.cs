using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// Tags a member (most often an enum member) with a named value, e.g. [KeyValue("Name", "and")].
    /// A member may carry any number of them, one per key.
    /// </summary>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = true)]
    public sealed class KeyValueAttribute : Attribute
    {
        public string Key { get; }
        public object Value { get; }

        public KeyValueAttribute(string key, object value)
        {
            Key = key;
            Value = value;
        }

        /// <summary>The key/value pairs tagged on the member; a later tag of the same key wins</summary>
        public static Dictionary<string, object> GetDictionary(MemberInfo member)
        {
            var dic = new Dictionary<string, object>();
            if (member == null) return dic;
            foreach (var attr in member.GetCustomAttributes(typeof(KeyValueAttribute), true).Cast<KeyValueAttribute>())
                dic[attr.Key] = attr.Value;
            return dic;
        }

        /// <summary>The key/value pairs tagged on the enum member; empty for an undefined value</summary>
        public static Dictionary<string, object> GetDictionary(Enum value)
        {
            var name = Enum.GetName(value.GetType(), value);
            return GetDictionary(name == null ? null : value.GetType().GetField(name));
        }
    }

    /// <summary>An ordered list of key/value pairs in which a key may repeat</summary>
    public class KeyValueList<TKey, TValue> : List<KeyValuePair<TKey, TValue>>
    {
        public KeyValueList() { }

        public KeyValueList(IEnumerable<KeyValuePair<TKey, TValue>> items) : base(items) { }

        public void Add(TKey key, TValue value) => Add(new KeyValuePair<TKey, TValue>(key, value));

        /// <summary>Adds the key with the default value</summary>
        public void Add(TKey key) => Add(key, default(TValue));

        public bool ContainsKey(TKey key) => this.Any(x => EqualityComparer<TKey>.Default.Equals(x.Key, key));

        public bool ContainsValue(TValue value) => this.Any(x => EqualityComparer<TValue>.Default.Equals(x.Value, value));

        public IEnumerable<TKey> Keys => this.Select(x => x.Key);

        public IEnumerable<TValue> Values => this.Select(x => x.Value);

        public Dictionary<TKey, TValue> ToDictionary() => this.GroupBy(x => x.Key).ToDictionary(x => x.Key, x => x.Last().Value);
    }

    public static class KeyValueList
    {
        public static KeyValueList<TKey, TValue> New<TKey, TValue>(IEnumerable<KeyValuePair<TKey, TValue>> items) =>
            new KeyValueList<TKey, TValue>(items);
    }

    public static class Range
    {
        public static Range<T> New<T>(T min, T max) where T : struct, IComparable<T> => new Range<T>(min, max);
        public static Range<T> New<T>(T min, T max, T step) where T : struct, IComparable<T> => new Range<T>(min, max, step);
    }
}
