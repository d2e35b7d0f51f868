/*
 * Provides an abstract INI-style key/value store that turns typed values into strings and back.
 * Subclasses supply only raw string reads and writes for the current Section. This base adds
 * nested sections, dotted sub-key prefixes, type conversion, merging of two stores and file-path
 * helpers. Typed GetValue and SetValue prefix the key with SubKey, convert the value through
 * delegates built from its static type, and call the abstract string accessors under a lock on the
 * instance. Section and SubKey are mutable shared state, so reads and writes use whatever scope
 * the Do* helpers have set at that moment.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Drawing;
using System.Text;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Device;

namespace Ralvero.Common.Data {
	public abstract class IniBase : IDisposable {
		/// <summary>
		/// Chooses the implementation by platform: IniOnMemory when Utils.IsLinux is true,
		/// otherwise Ini. Both receive the same path, which the constructor resolves.
		/// </summary>
		public static IniBase NewStdIni(string path) {
			if (Utils.IsLinux) {
				return new IniOnMemory(path);
			} else {
				return new Ini(path);
			}
		}

		/// <summary>
		/// Holds the path as resolved by the constructor, so a relative, non-empty path is already
		/// absolute here.
		/// </summary>
		protected string mPath;
		/// <summary>
		/// Names the section the subclass accessors work on; DoChild swaps it for the duration of a
		/// callback.
		/// </summary>
		public string Section { get; set; } = "";
		/// <summary>
		/// Dotted prefix that GetFullKey puts in front of every key; an empty value means no
		/// prefix.
		/// </summary>
		public string SubKey { get; set; } = "";
		public abstract void Dispose();
		protected abstract void GetValue(string key, out string value, string defaultValue);
		protected abstract void SetValue(string key, string value);
		public abstract Dictionary<string, string> GetItems();
		public abstract List<string> GetSections();
		/// <summary>
		/// Holds the enclosing sections saved by DoChild, with the most recent parent on top;
		/// FullSection reads it.
		/// </summary>
		private Stack<string> ParentSections { get; }
		/// <summary>
		/// Static, so it is shared by every instance. Converters are checked in the order added,
		/// and the first whose VerifyType accepts a type takes precedence over every built-in rule,
		/// for both writing and reading.
		/// </summary>
		private static List<IniTypeConverter> Converters { get; } = new List<IniTypeConverter>();
		protected IniBase(string path) {
			this.mPath = path;
			this.ParentSections = new Stack<string>();
			// An empty path is left as is, so HasFilePath stays false. A relative path such as
			// "conf\\a.ini" is joined to the executable's directory.
			if (this.mPath != "" && Path.IsPathRooted(this.mPath) == false) {
				this.mPath = Path.Combine(Path.GetDirectoryName(Program.ExecutablePath), path);
			}
		}

		/// <summary>
		/// 拡張タイプ変換を追加します。
		/// </summary>
		public static void AddConverter(IniTypeConverter converter) {
			Converters.Add(converter);
		}

		/// <summary>
		/// Joins the parent sections, outermost first, with the current Section using backslashes.
		/// A Stack enumerates from its top, so the list is reversed. Example: Section "A", then
		/// DoChild("B"), then DoChild("C") inside it gives "A\\B\\C".
		/// </summary>
		public string FullSection {
			get {
				if (this.ParentSections.Count <= 0) {
					return this.Section;
				}
				var sections = new List<string>();
				foreach (var section in this.ParentSections) {
					sections.Add(section);
				}
				sections.Reverse();
				sections.Add(this.Section);
				return sections.JoinStr("\\");
			}
		}
		/// <summary>
		/// Example: SubKey "cam.1" and key "Gain" give "cam.1.Gain"; a null or empty SubKey leaves
		/// "Gain" unchanged.
		/// </summary>
		private string GetFullKey(string key) {
			if (string.IsNullOrEmpty(this.SubKey)) {
				return key;
			} else {
				return this.SubKey + "." + key;
			}
		}
        public T GetValue<T>(string key, T defaultValue) {
            T value;
            this.GetValue(key, out value, defaultValue);
            return value;
        }
		/// <summary>
		/// The default is converted to a string first because the subclass accessor works only with
		/// strings. Whatever string comes back, stored or default, is parsed again by StrToT, and
		/// exceptions from that parse reach the caller.
		/// </summary>
		public void GetValue<T>(string key, out T value, T defaultValue) {
			string defaultValueStr = TToStr(defaultValue);
			// A DateTime default is written in the millisecond form, while TToStr writes DateTime
			// without it; the DateTime parser accepts both forms.
			if (defaultValue is DateTime) {
				defaultValueStr = ((DateTime)(object)defaultValue).ToYYYYMMDD_HHMMSSFFF();
			}
			string fullKey = this.GetFullKey(key);
			string valueStr;
			// Only the string accessor call is inside the lock. The full key is built before it
			// from SubKey.
			lock (this) {
				this.GetValue(fullKey, out valueStr, defaultValueStr);
			}
			value = StrToT<T>(valueStr);
		}
		/// <summary>
		/// Adapts the Action overload to the Func overload by returning true.
		/// </summary>
		public void DoChild(string section, Action action) {
			this.DoChild(section, () => {
				action();
				return true;
			});
		}
		/// <summary>
		/// Pushes the current Section, switches to the child section and clears SubKey while the
		/// callback runs. The finally block restores both, even if the callback throws. Nested
		/// calls make FullSection show the whole path. Returns the callback's result.
		/// </summary>
		public bool DoChild(string section, Func<bool> action) {
			var lastSubKey = "";
			try {
				this.ParentSections.Push(this.Section);
				this.Section = section;
				lastSubKey = this.SubKey;
				this.SubKey = "";
				return action();
			} finally {
				if (this.ParentSections != null) {
					this.Section = this.ParentSections.Pop();
					this.SubKey = lastSubKey;
				}
			}
		}
		public void DoActionWithSubKey(string subKey, Action action) {
			this.DoActionWithSubKey(subKey, () => {
				action();
				return true;
			});
		}
		/// <summary>
		/// Replaces SubKey outright rather than appending to it, and restores the previous value
		/// afterwards, even if the callback throws.
		/// </summary>
		public bool DoActionWithSubKey(string subKey, Func<bool> action) {
			var lastSubKey = "";
			try {
				lastSubKey = this.SubKey;
				this.SubKey = subKey;
				return action();
			} finally {
				this.SubKey = lastSubKey;
			}
		}
		public void DoActionWithChildSubKey(string childSubKey, Action action) {
			this.DoActionWithChildSubKey(childSubKey, () => {
				action();
				return true;
			});
		}
		/// <summary>
		/// Appends to the current SubKey with a dot. Example: SubKey "a" and childSubKey "b" give
		/// "a.b", so key "x" is read as "a.b.x"; SubKey returns to "a" afterwards.
		/// </summary>
		public bool DoActionWithChildSubKey(string childSubKey, Func<bool> action) {
			var lastSubKey = "";
			try {
				lastSubKey = this.SubKey;
				this.SubKey = string.IsNullOrEmpty(lastSubKey) ? childSubKey : (lastSubKey + "." + childSubKey);
				return action();
			} finally {
				this.SubKey = lastSubKey;
			}
		}
		/// <summary>
		/// Mirrors GetValue: the key is prefixed, the value is converted according to T, and the
		/// write runs under the instance lock.
		/// </summary>
		public void SetValue<T>(string key, T value) {
			var fullKey = this.GetFullKey(key);
			var str = TToStr(value);
			lock (this) {
				this.SetValue(fullKey, str);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)]
		[Obsolete("Milliseconds will be deleted!!!")]
		public void SetValue(string key, DateTime value) {
			this.SetValue<DateTime>(key, value);
		}
		/// <summary>
		/// Stores the already formatted string, so the chosen precision is kept.
		/// GetValue&lt;DateTime&gt; parses both forms.
		/// </summary>
		public void SetValue(string key, DateTime value, bool withMillisecond) {
			if (withMillisecond) {
				this.SetValue<string>(key, value.ToYYYYMMDD_HHMMSSFFF());
			}else {
				this.SetValue<string>(key, value.ToYYYYMMDD_HHMMSS());
			}
		}
		/// <summary>
		/// Copies every key of every section of ini into this instance and overwrites existing
		/// keys, because Join is called with ini1Priority false.
		/// </summary>
		public void SetValue(IniBase ini) {
			Join(this, ini, false);
		}
		public string FilePath {
			get { return this.mPath; }
		}
		/// <summary>
		/// A new delegate is looked up on each call, so converters added later take effect on the
		/// next call.
		/// </summary>
		public static string TToStr<T>(T value) {
			var conv = GetTToStrFunc(typeof(T));
			return conv(value);
		}
		public static T StrToT<T>(string str) {
			var conv = GetStrToTFunc(typeof(T));
			return (T)conv(str);
		}
		/// <summary>
		/// Builds a writer for the static type, not for the runtime type of the value. Rules are
		/// checked in order: registered converters, Nullable, primitives, drawing and file types,
		/// collections, then TypeDescriptor as the last resort.
		/// </summary>
		private static Func<object, string> GetTToStrFunc(Type tType) {
			foreach (var conv in Converters) {
				if (conv.VerifyType(tType)) {
					return (value) => conv.TToStr(value);
				}
			}
			// A null value writes an empty string; otherwise the underlying type's rule is used,
			// so an int? holding 5 writes "5".
			if (tType.IsGenericType
				&& tType.GetGenericTypeDefinition() == typeof(Nullable<>)) //nullable type
			{
				return (value) => {
					return value != null ? GetTToStrFunc(Nullable.GetUnderlyingType(tType)).Invoke(value) : "";
				};
			} else if(tType == typeof(int)) {
				return (value) => value.ToString();
			} else if(tType == typeof(double)) {
				// Special values are written as fixed words that the parser looks for. The
				// extremes use G17 so that the text holds enough digits to parse back to the same
				// value.
				return (value) => {
					var d = (double)value;
					if (double.IsNaN(d)) {
						return "NaN";
					}
					if (double.IsNegativeInfinity(d)) {
						return "-Infinity";
					}
					if (double.IsPositiveInfinity(d)) {
						return "Infinity";
					}
					if (d == double.MinValue || d == double.MaxValue) {
						return d.ToString("G17");
					}
					return d.ToString();
				};
			} else if(tType == typeof(float)) {
				// Same scheme as double, with G9 giving enough digits for float extremes.
				return (value) => {
					var f = (float)value;
					if (float.IsNaN(f)) {
						return "NaN";
					}
					if (float.IsNegativeInfinity(f)) {
						return "-Infinity";
					}
					if (float.IsPositiveInfinity(f)) {
						return "Infinity";
					}
					if (f == float.MinValue || f == float.MaxValue) {
						return f.ToString("G9");
					}
					return f.ToString();
				};
			} else if (tType == typeof(byte)) {
				return (value) => value.ToString();
			} else if(tType == typeof(short)) {
				return (value) => value.ToString();
			} else if(tType == typeof(bool)) {
				// Writes "1" or "0"; the bool parser treats "1" and "true" in any case as true.
				return (value) => Convert.ToBoolean(value) ? "1" : "0";
			} else if(tType == typeof(DateTime)) {
				return (value) => ((DateTime)value).ToYYYYMMDD_HHMMSS();
			} else if(tType == typeof(DateTimeOffset)) {
				return (value) => {
					var d = (DateTimeOffset)value;
					// Appends the offset after a space using %K, which matches the read formats
					// ending in " %K".
					return d.ToYYYYMMDD_HHMMSSFFF() + " " + d.ToString("%K");
				};
			} else if(tType == typeof(string)) {
				return Convert.ToString;
			} else if(tType == typeof(PointF)) {
				return (value) => {
					// Uses the invariant culture with ", " between parts, so (1.5, 2) becomes
					// "1.5, 2" whatever the current culture.
					var p = (PointF)Convert.ChangeType(value, typeof(PointF));
					return "" + p.X.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + p.Y.ToString(System.Globalization.CultureInfo.InvariantCulture);
				};
			} else if(tType == typeof(RectangleF)) {
				return (value) => {
					var rect = (RectangleF)Convert.ChangeType(value, typeof(RectangleF));
					var inv = System.Globalization.CultureInfo.InvariantCulture;
					return "" + rect.X.ToString(inv) + ", " + rect.Y.ToString(inv) + ", " + rect.Width.ToString(inv) + ", " + rect.Height.ToString(inv);
				};
			} else if(tType.IsEnum == true) {
				var underlyingType = Enum.GetUnderlyingType(tType);
				// Writes the numeric value of the enum rather than its name; Enum.Parse accepts
				// numeric text when reading.
				return (value) => Convert.ToString(Convert.ChangeType(value, underlyingType));
			} else if(tType.IsGenericType //List<byte>
				 && tType.GetGenericTypeDefinition() == typeof(List<>)) {
				// A null or empty list writes "". List<byte> becomes bare concatenated hex with no
				// braces. Other lists become "{a|b|c}", with every "|" inside an element replaced
				// by "{VerticalLine}" so the separators stay unambiguous. Example: List<int> {1,
				// 2} gives "{1|2}".
				return (value) => {
					IList list = value as IList;
					if (list == null) {
						return "";
					}
					if (list.Count <= 0) {
						return "";
					}
					var sb = new StringBuilder();

					if (tType == typeof(List<byte>)) {
						var bList = (List<byte>)list;
						for (int i = 0; i < bList.Count; i++) {
							sb.Append(bList[i].ToHexStr());
						}
						return sb.ToString();
					}

					var convFunc = GetTToStrFunc(tType.GetGenericArguments()[0]);
					Func<object, string> strConvFunc = (x) => convFunc(x).Replace("|", "{VerticalLine}");

					sb.Append('{');
					sb.Append(strConvFunc(list[0]));
					for (int i = 1; i < list.Count; i++) {
						sb.Append('|');
						sb.Append(strConvFunc(list[i]));
					}
					sb.Append('}');
					return sb.ToString();
				};
			} else if(tType == typeof(Bitmap)) {
				// Converts the bitmap to bytes with BitmapMixIn.ToByteList, then writes them
				// through the List<byte> hex rule.
				return (value) => TToStr(BitmapMixIn.ToByteList(value as Bitmap));
			} else if(tType == typeof(Image)) {
				// A value that is not a Bitmap writes the empty list, that is "". A Bitmap is
				// copied into a new Bitmap, which is disposed once it has been written.
				return (value) => {
					if(value is Bitmap == false) {
						return TToStr(new List<byte>());
					}
					using(var bmp = new Bitmap((Image)value)) {
						return TToStr(bmp);
					}
				};
			} else if(tType == typeof(FileInfo)) {
				// Writes the full path, or "" for null; DirectoryInfo below works the same way.
				return (value) => (value as FileInfo)?.FullName ?? "";
			} else if(tType == typeof(DirectoryInfo)) {
				return (value) => (value as DirectoryInfo)?.FullName ?? "";
			} else if(tType.Name == "IplImage") {
				// Throws while the delegate is being built, so any read or write of this type
				// fails at once unless a registered converter claimed it first.
				throw new Exception("IplImage not support. Execute [GalneLix.Initialize()]");
			} else if(tType.IsGenericType //Range<>
				 && tType.GetGenericTypeDefinition() == typeof(Range<>)) {
				// Writes "min, max", plus ", step" when Step is not null. dynamic resolves the
				// members at run time. Example: a Range<int> of 1, 10 and step 2 gives "1, 10, 2".
				return (value) => {
					var convFunc = GetTToStrFunc(tType.GetGenericArguments()[0]);
					dynamic range = value;
					dynamic str = convFunc(range.Min) + ", " + convFunc(range.Max);
					if (range.Step != null) {
						str += ", " + convFunc(range.Step);
					}
					return str;
				};
			} else if(tType.IsArray == true) {
				// Arrays use the same shape as lists, and byte[] becomes bare hex.
				return (value) => {
					IList list = value as IList;
					if (list == null) {
						return "";
					}
					if (list.Count <= 0) {
						return "";
					}
					var sb = new StringBuilder();

					if (tType == typeof(byte[])) {
						var bList = (byte[])list;
						for (int i = 0; i < bList.Length; i++) {
							sb.Append(bList[i].ToHexStr());
						}
						return sb.ToString();
					}

					var convFunc = GetTToStrFunc(tType.GetElementType());
					Func<object, string> strConvFunc = (x) => convFunc(x).Replace("|", "{VerticalLine}");

					sb.Append('{');
					sb.Append(strConvFunc(list[0]));
					for (int i = 1; i < list.Count; i++) {
						sb.Append('|');
						sb.Append(strConvFunc(list[i]));
					}
					sb.Append('}');
					return sb.ToString();
				};
			} else if(tType.IsGenericType == true //Dictionary<,>
				&& tType.GetGenericTypeDefinition() == typeof(Dictionary<,>)) {
				// Writes pairs as "{k1|v1|k2|v2}". The leading "{" alone has length 1, so a
				// separator goes in front of every pair except the first. Example: a dictionary
				// with a→1 and b→2 gives "{a|1|b|2}".
				return (value) => {
					IDictionary dic = value as IDictionary;
					if (dic == null) {
						return "";
					}
					if (dic.Count <= 0) {
						return "";
					}
					var sb = new StringBuilder();

					var keyConvFunc = GetTToStrFunc(tType.GetGenericArguments()[0]);
					Func<object, string> keyStrConvFunc = (x) => keyConvFunc(x).Replace("|", "{VerticalLine}");
					var valueConvFunc = GetTToStrFunc(tType.GetGenericArguments()[1]);
					Func<object, string> valueStrConvFunc = (x) => valueConvFunc(x).Replace("|", "{VerticalLine}");

					sb.Append('{');
					foreach (var key in dic.Keys) {
						if (sb.Length >= 2) {
							sb.Append('|');
						}
						sb.Append(keyStrConvFunc(key));
						sb.Append('|');
						sb.Append(valueStrConvFunc(dic[key]));
					}
					sb.Append('}');
					return sb.ToString();
				};
			} else if(tType == typeof(Bool3)) {
				// Bool3 and IStringConvertable values are written with ToString and read back with
				// Bool3.Parse or FromString.
				return (value) => value.ToString();
			} else if(tType.GetInterfaces().Contains(typeof(IStringConvertable))) {
				return (value) => value.ToString();
			} else if(tType.IsSubclassOf(typeof(ConfigBase))) {
				// Writes the hex of ToConfigBytes, or "" when the value or its bytes are null.
				return (value) => ((value as ConfigBase)?.ToConfigBytes()?.ToHexStr()) ?? "";
			} else if(tType.IsGenericType == true //HashSet<>
				&& tType.GetGenericTypeDefinition() == typeof(HashSet<>)) {
				// Null or empty sets write ""; otherwise the format and separator logic are the
				// same as for the dictionary.
				return (value) => {
					var col = value as System.Collections.IEnumerable;
					if (col.IsNullOrEmpty() == true) {
						return "";
					}
					var sb = new StringBuilder();

					var convFunc = GetTToStrFunc(tType.GetGenericArguments()[0]);
					Func<object, string> strConvFunc = (x) => convFunc(x).Replace("|", "{VerticalLine}");

					sb.Append('{');
					foreach (var item in col) {
						if (sb.Length >= 2) {
							sb.Append('|');
						}
						sb.Append(strConvFunc(item));
					}
					sb.Append('}');
					return sb.ToString();
				};
			} else {
				return (value) => TypeDescriptor.GetConverter(tType).ConvertToString(value);
			}
		}
		/// <summary>
		/// Builds a reader for the static type, checking rules in nearly the same order as the
		/// writer. It returns object, and StrToT casts the result to T.
		/// </summary>
		private static Func<string, object> GetStrToTFunc(Type tType) {
			foreach (var conv in Converters) {
				if (conv.VerifyType(tType)) {
					return (value) => conv.StrToT(value);
				}
			}
			if(tType.IsGenericType
				&& tType.GetGenericTypeDefinition() == typeof(Nullable<>)) //nullable type
			{
				// Null or empty text gives null; any other text goes to the underlying type's
				// reader.
				return (str) => {
					if (str.IsNullOrEmpty() == true) { return null; }
					return GetStrToTFunc(Nullable.GetUnderlyingType(tType)).Invoke(str);
				};
			} else if(tType == typeof(int)) {
				// Text containing a dot is first parsed as a double and rounded to zero decimals
				// with DoubleMixIn.Round before int.Parse. Null text reaches int.Parse, which
				// throws.
				return (str) => {
					if (str?.Contains(".") == true) {
						str = DoubleMixIn.Round(str.ToDbl(), 0).ToString();
					}
					return int.Parse(str);
				};
			} else if(tType == typeof(double)) {
				// "-Infinity" is tested before "Infinity" because the latter is a substring of the
				// former. Commas become dots, so "1,5" reads as 1.5. The invariant culture is
				// tried first and the current culture second.
				return (str) => {
					if (str.Contains("NaN")) { return double.NaN; }
					if (str.Contains("-Infinity")) { return double.NegativeInfinity; }
					if (str.Contains("Infinity")) { return double.PositiveInfinity; }
					str = str.Replace(",", ".");
					try {
						return double.Parse(str, System.Globalization.CultureInfo.InvariantCulture);
					} catch {
						return double.Parse(str);
					}
				};
			} else if(tType == typeof(float)) {
				return (str) => {
					if (str.Contains("NaN")) { return float.NaN; }
					if (str.Contains("-Infinity")) { return float.NegativeInfinity; }
					if (str.Contains("Infinity")) { return float.PositiveInfinity; }
					str = str.Replace(",", ".");
					try {
						return float.Parse(str, System.Globalization.CultureInfo.InvariantCulture);
					} catch {
						return float.Parse(str);
					}
				};
			} else if(tType == typeof(decimal)) {
				// Uses the same comma-to-dot step, with the decimal TypeDescriptor converter under
				// the invariant culture first.
				return (str) => {
					var conver = TypeDescriptor.GetConverter(tType);
					str = str.Replace(",", ".");
					try {
						return conver.ConvertFromString(null, System.Globalization.CultureInfo.InvariantCulture, str);
					} catch {
						return conver.ConvertFromString(null, str);
					}
				};
			} else if(tType == typeof(byte)) {
				return (str) => byte.Parse(str);
			} else if(tType == typeof(short)) {
				return (str) => short.Parse(str);
			} else if(tType == typeof(bool)) {
				// True only for "1" or, ignoring case and surrounding spaces, "true". Any other
				// text, such as "0" or "yes", gives false.
				return (str) => Convert.ChangeType(str.Trim() == "1" || str.ToUpper().Trim() == true.ToString().ToUpper(), tType);
			} else if(tType == typeof(DateTime)) {
				// Tries the exact formats without and then with milliseconds, first under
				// CultureInfoMixIn.Japan and then under the current culture (null provider),
				// because "/" and ":" in a format are culture separators. Then it tries general
				// conversion with both. If all of these fail it returns default(DateTime) instead
				// of throwing.
				return (str) => {
					if (DateTime.TryParseExact(str, "yyyy/MM/dd HH:mm:ss", Ralvero.Common.Data.CultureInfoMixIn.Japan, System.Globalization.DateTimeStyles.None, out var initialD)) {
						return initialD;
					}
					if (DateTime.TryParseExact(str, "yyyy/MM/dd HH:mm:ss.fff", Ralvero.Common.Data.CultureInfoMixIn.Japan, System.Globalization.DateTimeStyles.None, out var withFffInitialDAsFallbackD)) {
						return withFffInitialDAsFallbackD;
					}
					if (DateTime.TryParseExact(str, "yyyy/MM/dd HH:mm:ss", null, System.Globalization.DateTimeStyles.None, out var withoutCultureFallbackD)) {
						return withoutCultureFallbackD;
					}
					if (DateTime.TryParseExact(str, "yyyy/MM/dd HH:mm:ss.fff", null, System.Globalization.DateTimeStyles.None, out var withFffWithoutCultureFallbackD)) {
						return withFffWithoutCultureFallbackD;
					}
					// Each value is taken only when Skin.ExceptionResult returns true for the
					// assignment.
					if (Skin.ExceptionResult(() => {
						withoutCultureFallbackD = (DateTime)Convert.ChangeType(str, tType, Ralvero.Common.Data.CultureInfoMixIn.Japan);
					}) == true) {
						return withoutCultureFallbackD;
					}
					if (Skin.ExceptionResult(() => {
						withoutCultureFallbackD = (DateTime)Convert.ChangeType(str, tType);
					}) == true) {
						return withoutCultureFallbackD;
					}
					return default(DateTime);
				};
			} else if(tType == typeof(DateTimeOffset)) {
				// Same order of attempts as DateTime, with a trailing offset in every exact
				// format.
				return (str) => {
					if (DateTimeOffset.TryParseExact(str, "yyyy/MM/dd HH:mm:ss %K", Ralvero.Common.Data.CultureInfoMixIn.Japan, System.Globalization.DateTimeStyles.None, out var initialD)) {
						return initialD;
					}
					if (DateTimeOffset.TryParseExact(str, "yyyy/MM/dd HH:mm:ss.fff %K", Ralvero.Common.Data.CultureInfoMixIn.Japan, System.Globalization.DateTimeStyles.None, out var withFffInitialDAsFallbackD)) {
						return withFffInitialDAsFallbackD;
					}
					if (DateTimeOffset.TryParseExact(str, "yyyy/MM/dd HH:mm:ss %K", null, System.Globalization.DateTimeStyles.None, out var withoutCultureFallbackD)) {
						return withoutCultureFallbackD;
					}
					if (DateTimeOffset.TryParseExact(str, "yyyy/MM/dd HH:mm:ss.fff %K", null, System.Globalization.DateTimeStyles.None, out var withFffWithoutCultureFallbackD)) {
						return withFffWithoutCultureFallbackD;
					}
					if (Skin.ExceptionResult(() => {
						withoutCultureFallbackD = DateTimeOffset.Parse(str, Ralvero.Common.Data.CultureInfoMixIn.Japan);
					}) == true) {
						return withoutCultureFallbackD;
					}
					if (Skin.ExceptionResult(() => {
						withoutCultureFallbackD = DateTimeOffset.Parse(str);
					}) == true) {
						return withoutCultureFallbackD;
					}
					return default(DateTimeOffset);
				};
			} else if(tType == typeof(string)) {
				return (str) => Convert.ChangeType(str, tType);
			} else if(tType == typeof(PointF)) {
				// The comma-separated parts are parsed with the invariant culture.
				return (str) => Convert.ChangeType(new PointF() { X = float.Parse(str.Split(',')[0], System.Globalization.CultureInfo.InvariantCulture), Y = float.Parse(str.Split(',')[1], System.Globalization.CultureInfo.InvariantCulture) }, tType);
			} else if(tType == typeof(RectangleF)) {
				// Needs four comma-separated parts parsed with the invariant culture; fewer parts
				// throw IndexOutOfRangeException.
				return (str) => Convert.ChangeType(new RectangleF() { X = float.Parse(str.Split(',')[0], System.Globalization.CultureInfo.InvariantCulture), Y = float.Parse(str.Split(',')[1], System.Globalization.CultureInfo.InvariantCulture), Width = float.Parse(str.Split(',')[2], System.Globalization.CultureInfo.InvariantCulture), Height = float.Parse(str.Split(',')[3], System.Globalization.CultureInfo.InvariantCulture) }, tType);
			} else if(tType.IsEnum == true) {
				// Accepts a member name or numeric text, case-sensitively.
				return (str) => Enum.Parse(tType, str);
			} else if (tType.IsArray == true //byte[]
				 && tType == typeof(byte[])) {
				// Placed before the general array rule so that byte[] is read as List<byte> hex
				// and then copied to an array.
				return (str) => ((List<byte>)GetStrToTFunc(typeof(List<byte>)).Invoke(str)).ToArray();
			} else if(tType.IsGenericType //List<>
				 && tType.GetGenericTypeDefinition() == typeof(List<>)) {
				// For List<byte>, text without a leading "{" is read as hex pairs, so "0AFF" gives
				// 10 and 255. Other lists need the surrounding braces, or an empty list is
				// returned. "{}" still yields one element converted from an empty string, because
				// Split returns one empty part.
				return (str) => {
					if (str.StartsWith("{") == false
						 && tType == typeof(List<byte>)) {
						var list = new List<byte>(str.Length / 2);
						for (int i = 0; i < str.Length; i += 2) {
							string hexStr = str.Substring(i, 2);
							list.Add(Convert.ToByte(hexStr, 16));
						}
						return list;
					}

					var items = (IList)Activator.CreateInstance(tType);
					if (str.StartsWith("{") == false) {
						return items;
					}
					if (str.EndsWith("}") == false) {
						return items;
					}
					str = str.Mid(1, str.Length - 2);

					var convFunc = GetStrToTFunc(tType.GetGenericArguments()[0]);
					Func<string, object> strConvFunc = (x) => convFunc(x.Replace("{VerticalLine}", "|"));
					var strs = str.Split('|');
					for (int i = 0; i < strs.Length; i++) {
						items.Add(strConvFunc(strs[i]));
					}
					return items;
				};
			} else if(tType == typeof(Bitmap) || tType == typeof(Image)) {
				// Empty bytes give null. The image is decoded into a temporary Bitmap and copied,
				// so the returned Bitmap does not depend on the disposed stream.
				return (str) => {
					var bList = StrToT<List<Byte>>(str);
					if (bList.Count <= 0) {
						return null;
					}
					using (var ms = new MemoryStream(bList.ToArray()))
					using (var tmp = new Bitmap(ms)) {
						return new Bitmap(tmp);
					}
				};
			} else if(tType == typeof(FileInfo)) {
				return (str) => str.ToFile();
			} else if(tType == typeof(DirectoryInfo)) {
				return (str) => str.ToDir();
			} else if(tType.Name == "IplImage") {
				throw new Exception("IplImage not support. Execute [GalneLix.Initialize()]");
			} else if(tType.IsGenericType
				 && tType.GetGenericTypeDefinition() == typeof(Range<>)) {
				// Splits on commas; the first part is Min, the second Max, and an optional third
				// part sets Step.
				return (value) => {
					var convFunc = GetStrToTFunc(tType.GetGenericArguments()[0]);
					dynamic range = Activator.CreateInstance(tType);
					var vals = value.Split(',');
					range.Min = convFunc(vals[0]);
					range.Max = convFunc(vals[1]);
					if (vals.Length >= 3) {
						range.Step = convFunc(vals[2]);
					}
					return range;
				};
			} else if(tType == typeof(Color)) {
				// Uses the Color TypeDescriptor converter; when the text contains a comma, the
				// result is rebuilt with Color.FromArgb from its own components.
				return (str) => {
					var c = (Color)TypeDescriptor.GetConverter(tType).ConvertFromString(str);
					if (str.Contains(",")) {
						c = Color.FromArgb(c.A, c.R, c.G, c.B);
					}
					return c;
				};
			} else if(tType.IsArray //array
				 && tType != typeof(byte[])) { //byte[]はList<byte>として変換するため除く
				// Requires braces or returns an empty array; otherwise it allocates an array sized
				// to the number of "|" parts and fills it in order.
				return (str) => {
					if (str.StartsWith("{") == false
						 && tType == typeof(byte[])) {
						var list = new List<byte>(str.Length / 2);
						for (int i = 0; i < str.Length; i += 2) {
							string hexStr = str.Substring(i, 2);
							list.Add(Convert.ToByte(hexStr, 16));
						}
						return list;
					}

					var array = Array.CreateInstance(tType.GetElementType(), 0);
					if (str.StartsWith("{") == false) {
						return array;
					}
					if (str.EndsWith("}") == false) {
						return array;
					}
					str = str.Mid(1, str.Length - 2);

					var convFunc = GetStrToTFunc(tType.GetElementType());
					Func<string, object> strConvFunc = (x) => convFunc(x.Replace("{VerticalLine}", "|"));
					var strs = str.Split('|');
					array = Array.CreateInstance(tType.GetElementType(), strs.Length);
					for (int i = 0; i < strs.Length; i++) {
						array.SetValue(strConvFunc(strs[i]), i);
					}
					return array;
				};
			} else if(tType.IsGenericType == true //Dictionary<,>
				&& tType.GetGenericTypeDefinition() == typeof(Dictionary<,>)) {
				// Parts alternate key, value. An odd count throws on the missing value, and a
				// repeated key makes Add throw.
				return (str) => {
					var dic = (IDictionary)Activator.CreateInstance(tType);
					if (str.StartsWith("{") == false) {
						return dic;
					}
					if (str.EndsWith("}") == false) {
						return dic;
					}
					str = str.Mid(1, str.Length - 2);

					var keyConvFunc = GetStrToTFunc(tType.GetGenericArguments()[0]);
					Func<string, object> keyStrConvFunc = (x) => keyConvFunc(x.Replace("{VerticalLine}", "|"));
					var valueConvFunc = GetStrToTFunc(tType.GetGenericArguments()[1]);
					Func<string, object> valueStrConvFunc = (x) => valueConvFunc(x.Replace("{VerticalLine}", "|"));
					var strs = str.Split('|');
					for (int i = 0; i < strs.Length; i += 2) {
						dic.Add(keyStrConvFunc(strs[i]), valueStrConvFunc(strs[i + 1]));
					}
					return dic;
				};
			} else if(tType == typeof(Bool3)) {
				return (str) => {
					return Bool3.Parse(str);
				};
			} else if(tType.GetInterfaces().Contains(typeof(IStringConvertable))) {
				// The type needs a public parameterless constructor for Activator.CreateInstance.
				return (value) => {
					IStringConvertable sc = (IStringConvertable)Activator.CreateInstance(tType);
					sc.FromString(value);
					return sc;
				};
			} else if(tType == typeof(bool?)) { //nullable boolean type
				return (str) => {
					if (str.Trim() == "1") {
						return true;
					} else if (str.Trim() == "0") {
						return false;
					} else {
						return TypeDescriptor.GetConverter(tType).ConvertFromString(str);
					}
				};
			} else if(tType.IsSubclassOf(typeof(ConfigBase))) {
				// Creates the instance with TypeMixIn.CreateInstance, then loads it from the hex
				// text through FromConfigBytes.
				return (str) => {
					var c = TypeMixIn.CreateInstance(tType);
					(c as ConfigBase)?.FromConfigBytes(str.HexStrToBytes());
					return c;
				};
			} else if(tType == typeof(object)) {
				// An object target is read back as the plain string.
				return (str) => Convert.ChangeType(str, typeof(string));
			} else if(tType.IsGenericType == true //HashSet<>
				&& tType.GetGenericTypeDefinition() == typeof(HashSet<>)) {
				// hashSet is dynamic, so the call to the generic AddHashSetItem binds T at run
				// time. Duplicate items are dropped by HashSet.Add.
				return (value) => {
					dynamic hashSet = Activator.CreateInstance(tType);
					if (value.StartsWith("{") == false) {
						return hashSet;
					}
					if (value.EndsWith("}") == false) {
						return hashSet;
					}
					value = value.Mid(1, value.Length - 2);

					var convFunc = GetStrToTFunc(tType.GetGenericArguments()[0]);
					Func<string, object> strConvFunc = (x) => convFunc(x.Replace("{VerticalLine}", "|"));
					var strs = value.Split('|');
					for (int i = 0; i < strs.Length; i++) {
						AddHashSetItem(hashSet, strConvFunc(strs[i]));
					}
					return hashSet;
				};
			} else {
				return (str) => TypeDescriptor.GetConverter(tType).ConvertFromString(str);
			}
		}
		private static void AddHashSetItem<T>(HashSet<T> hashSet, object obj)
			=> hashSet.Add((T)obj);
		/// <summary>
		/// Compares case-insensitively: each key from GetItems for the current Section is
		/// uppercased and checked against the full key, so SubKey applies. Each call enumerates all
		/// items.
		/// </summary>
		public bool ContainsKey(string key) {
			var list = new List<string>();
			foreach (var k in this.GetItems().Keys) {
				list.Add(k.ToUpper());
			}
			return list.Contains(this.GetFullKey(key).ToUpper());
		}
		/// <summary>
		/// For each section of ini2, sets Section on both stores and copies the raw strings with
		/// SetValue&lt;string&gt;, so values are not reconverted, though ini1's SubKey is still
		/// prefixed. With ini1Priority, keys ini1 already has are kept. Both stores end on the last
		/// section copied. An exception is passed to Err.Common.SetErr and gives false, and
		/// sections copied before it remain.
		/// </summary>
		static public bool Join(IniBase ini1, IniBase ini2, bool ini1Priority) {
			try {
				var sections = ini2.GetSections();
				foreach (var section in sections) {
					ini1.Section = section;
					ini2.Section = section;
					var keyValues = ini2.GetItems();
					foreach (var keyValue in keyValues) {
						var write = true;
						if(ini1Priority == true) {
							write = ini1.ContainsKey(keyValue.Key) == false;
						}
						if (write == true) {
							ini1.SetValue(keyValue.Key, keyValue.Value);
						}
					}
				}
				return true;
			} catch(Exception ex) {
				Err.Common.SetErr(ex);
				return false;
			}
		}

		/// <summary>
		/// Every file helper below checks this first, so a store with an empty path never touches
		/// the file system.
		/// </summary>
		public bool HasFilePath {
			get {
				return StringMixIn.IsNullOrEmpty(this.FilePath).Not();
			}
		}
		public string Directory {
			get {
				if(this.HasFilePath.Not()) {
					return "";
				}
				return Path.GetDirectoryName(this.FilePath);
			}
		}
		public bool ExistsDirectory {
			get {
				if(this.HasFilePath.Not()) {
					return false;
				}
				return System.IO.Directory.Exists(this.Directory);
			}
		}
		/// <summary>
		/// Does nothing without a path. System.IO.Directory.CreateDirectory also creates missing
		/// parent folders.
		/// </summary>
		public void CreateDirectory() {
			if(this.HasFilePath.Not()) {
				return;
			}
			System.IO.Directory.CreateDirectory(this.Directory);
		}
		public bool ExistsFile {
			get {
				if(this.HasFilePath.Not()) {
					return false;
				}
				return System.IO.File.Exists(this.FilePath);
			}
		}
		/// <summary>
		/// Does nothing when there is no path or the file is not there, so it can be called
		/// repeatedly.
		/// </summary>
		public void DeleteFile() {
			if(this.ExistsFile.Not()) {
				return;
			}
			System.IO.File.Delete(this.FilePath);
		}
	}
}
