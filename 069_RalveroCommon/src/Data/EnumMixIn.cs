/*
 * EnumInfo builds one EnumFieldInfo per value of an enum. Each record's key/value dictionary is
 * the value's own KeyValueAttribute entries, with gaps filled from type-level defaults.
 * Construction checks that all values hold the same keys with compatible types. String entries may
 * be stored as int resource IDs that ResString resolves. EnumMixIn adds parse, list and conversion
 * helpers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Ralvero.Common.Data {
	public class EnumInfo<TEnum> where TEnum : struct {
		private Dictionary<TEnum, EnumFieldInfo<TEnum>> Fields { get; }
		private EnumFieldInfo<TEnum>                    UndefinedField { get; }

		/// <summary>
		/// With a null ResString, any int entry read as a string dereferences null, so resource IDs
		/// need the other constructor.
		/// </summary>
		public EnumInfo() : this(null, "") {
		}

		public EnumInfo(ResString resString, string resStringSection) {
			var defaultValues = KeyValueAttribute.GetDictionary(typeof(TEnum).GetMemberInfo());

			this.Fields = new Dictionary<TEnum, EnumFieldInfo<TEnum>>();
			this.Fields.Initialize(EnumMixIn.GetAll<TEnum>(), x =>
				new EnumFieldInfo<TEnum>(x, resString, resStringSection, defaultValues));

			this.UndefinedField = new EnumFieldInfo<TEnum>(
				resString, resStringSection, defaultValues);

			// Each record is checked both ways against the first, so a key missing on any value,
			// or held with a clashing type, throws at construction. An enum with no values skips
			// the loop.
			foreach (var info in this.Fields.Values)
				this.Fields.First().Value.Check(info);
		}

		/// <summary>
		/// 全種別
		/// </summary>
		public List<TEnum> GetAll() =>
			this.Fields.Keys.ToList();

		/// <summary>
		/// A value with no declared member, such as a cast integer, gets UndefinedField: empty
		/// Name, default Value, defaults-only dictionary.
		/// </summary>
		public EnumFieldInfo<TEnum> this[TEnum item] =>
			this.Fields.ValueOrDefault(item, this.UndefinedField);

		/// <summary>
		/// Tries display names (possibly resource-resolved) before identifier names. With no match
		/// it returns the first dictionary key, or default(TEnum) if there is none.
		/// </summary>
		public TEnum FromName(string name) {
			foreach (var f in this.Fields)
				if (f.Value.GetName().NearlyEquals(name))
					return f.Key;

			foreach (var f in this.Fields)
				if (f.Value.Name.NearlyEquals(name))
					return f.Key;

			return this.Fields.Keys.FirstOrDefault();
		}
	}

	public class EnumFieldInfo<TEnum> {
		public  string                     Name { get; }
		public  TEnum                      Value { get; }
		private Dictionary<string, object> Dic { get; }
		private ResString                  ResString { get; }
		private string                     ResStringSection { get; }

		internal EnumFieldInfo(ResString resString, string resStringSection,
			Dictionary<string, object> defaultValues) :
				this(default(TEnum), "", new Dictionary<string, object>(), resString, resStringSection, defaultValues) {
		}

		internal EnumFieldInfo(TEnum value, ResString resString, string resStringSection,
			Dictionary<string, object> defaultValues) :
				this(value, value.ToString(), KeyValueAttribute.GetDictionary((Enum)(object)value), resString,
					     resStringSection, defaultValues) {
		}

		private EnumFieldInfo(TEnum value, string name, Dictionary<string, object> values,
			ResString resString, string resStringSection, Dictionary<string, object> defaultValues) {
			this.Name  = name;
			this.Value = value;
			this.Dic   = values.ToDictionary();

			this.ResString        = resString;
			this.ResStringSection = resStringSection;

			// The value's own entries win; defaults only fill keys it lacks.
			foreach (var kv in defaultValues)
				if (this.Dic.ContainsKey(kv.Key).Not()) this.Dic[kv.Key] = kv.Value;
		}

		/// <summary>
		/// An int entry requested as string is treated as a resource ID. Otherwise a missing key
		/// throws KeyNotFoundException, and a type mismatch throws InvalidCastException.
		/// </summary>
		public TValue GetValue<TValue>(string key) {
			var obj = this.Dic[key];
			if (typeof(TValue) == typeof(string) && obj is int) {
				var resID = (int)obj;
				return (TValue)((object)this.ResString.Get(this.ResStringSection, resID));
			}
			return (TValue)obj;
		}

		/// <summary>
		/// Every int entry is taken as a resource ID here, whatever key it is under.
		/// </summary>
		public string GetValue(string key, string language) {
			var obj = this.Dic[key];
			if (obj is int) {
				var resID = (int)obj;
				return this.ResString.Get(this.ResStringSection, resID, language);
			}
			return (string)obj;
		}

		public void SetValue<TValue>(string key, TValue value) {
			this.Dic[key] = value;
		}

		public void Check(EnumFieldInfo<TEnum> info) {
			Check(this, info);
			Check(info, this);
		}

		static void Check(EnumFieldInfo<TEnum> info1, EnumFieldInfo<TEnum> info2) {
			foreach (var kv in info1.Dic) {
				if (info2.Dic.ContainsKey(kv.Key).Not()) throw new Exception(
					$"{typeof(TEnum).Name} KeyValueAttribute Error Enum={info1.Value},{info2.Value} Key={kv.Key}");
				// Types may differ only when both are string or int, since an int stands in for a
				// string resource. For example, Name="Open" against Name=12 passes, but 1.5
				// against "x" throws.
				if (info2.Dic[kv.Key].GetType() != kv.Value.GetType() &&
				    (info2.Dic[kv.Key].GetType().EqualsAny(typeof(string), typeof(int)).Not() ||
				     kv.Value.GetType().EqualsAny(typeof(string), typeof(int)).Not()))
					throw new Exception(
						$"{typeof(TEnum).Name} KeyValueAttribute Error Enum={info1.Value},{info2.Value} Key={kv.Key}");
			}
		}

		public string GetName() {
			return this.Dic.ContainsKey("Name")
				? this.GetValue<string>("Name")
				: this.Name;
		}

		public string GetName(string language) {
			return this.Dic.ContainsKey("Name")
				? this.GetValue("Name", language)
				: this.Name;
		}
	}

	public static class EnumMixIn {
		/// <summary>
		/// 文字列から変換
		/// </summary>
		public static T Parse<T>(string value) =>
			(T)Enum.Parse(typeof(T), value, true);

		/// <summary>
		/// Case-insensitive. Enum.TryParse also accepts numeric text, so "99" succeeds even when no
		/// member has that value.
		/// </summary>
		public static T ParseOrDefault<T>(this string value, T defaultValue) where T : struct {
			return Enum.TryParse(value, true, out T retVal) ? retVal : defaultValue;
		}

		/// <summary>
		/// 全種別
		/// </summary>
		public static T ToEnum<T>(this string value) => Parse<T>(value);

		/// <summary>
		/// Enum.GetValues sorts by the values' unsigned magnitude, not by declaration order.
		/// </summary>
		public static List<T> GetAll<T>() =>
			((T[])Enum.GetValues(typeof(T))).ToList();

		/// <summary>
		/// int値に変換
		/// </summary>
		public static int ToInt(this Enum value) =>
			Convert.ToInt32(value);

		/// <summary>
		/// short値に変換
		/// </summary>
		public static short ToShort(this Enum value) =>
			Convert.ToInt16(value);

		/// <summary>
		/// 列挙の要素を表す System.Reflection.FieldInfo を返す
		/// </summary>
		public static FieldInfo FieldInfo(this Enum value) {
			var type = value.GetType();
			// Enum.GetName returns null for an undeclared value, which makes GetField throw
			// ArgumentNullException.
			return type.GetField(Enum.GetName(type, value));
		}
	}
}
