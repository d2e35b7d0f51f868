/*
 * Tagged parameters that hold either a literal value or a Key that refers to a value produced by
 * another task. IATag<T> turns itself into a string ("KEY=..." or the literal) and parses itself
 * back. IATagConverter uses these methods to convert tags to and from strings for property
 * editing. Subclasses fix T and override the parsing for bools, colors and enums. Implicit
 * operators let a literal be assigned wherever a tag is expected.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Globalization;
using System.Linq;
using System.Windows.Forms.Design;

namespace Ralvero.Common.IA
{
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class IATag<T>
	{
		public virtual T Value { get; set; }

		private string _Key;

		public IATag()
		{
this.Key = "";
		}

		public IATag(T value)
		{
this.Key = "";
			this.Value = value;
		}

		public string Key
		{
			get => _Key;
			// Keys are trimmed on every set, so surrounding whitespace never reaches key lookup.
			// Assigning null throws, and both constructors start from an empty key.
			set => _Key = value.Trim();
		}

		[Browsable(false)]
		public string TaskKey => IAResult.KeyToTaskKey(this.Key);
		[Browsable(false)]
		public List<string> TaskKeys => IAResult.KeyToTaskKeys(this.Key);
		[Browsable(false)]
		public string ItemKey { get { string taskKey, itemKey; IAResult.SplitKey(this.Key, out taskKey, out itemKey); return itemKey; } }
		[Browsable(false)]
		public bool KeyIsEmpty => Key.IsNullOrWhiteSpace();
		[Browsable(false)]
		public bool IsMultiKey
		{
			get
			{
// An empty key is a literal, which is never multi-valued. Otherwise the tag is multi-valued when
// any parsed key part is.
if (KeyIsEmpty) return false;
List<IAResultKey> keys;
string propName;
				IAResult.SplitKey(Key, out keys, out propName);
return keys.Any(x => x.IsMultiValue);
			}
		}

public override string ToString()
		{
// A literal is written as its value text. A key is written with a prefix, so key "abc" becomes
// "KEY=abc".
if (Key.IsNullOrWhiteSpace()) return TToStr(Value);
return "KEY=" + Key;
		}

public void FromString(string str)
		{
// The key is taken from str.Mid(4), the prefix being four characters long. Value is reset so a
// stale literal cannot survive alongside a key.
if (str.StartsWith("KEY="))
			{
this.Key = str.Mid(4);
this.Value = default(T);
			}
else
			{
this.Key = "";
this.Value = StrToT(str);
			}
		}

public static implicit operator IATag<T>(T value) => new IATag<T>(value);

protected virtual string TToStr(T value) => value.ToString();
		/// <summary>
		/// Default parsing uses Convert.ChangeType, which throws when the text does not fit T.
		/// </summary>
		protected virtual T StrToT(string str) => (T)Convert.ChangeType(str, typeof(T));

	}

	/// <summary>
	/// Converts tags to and from strings by building a new T and calling FromString. A non-string
	/// source yields a default tag, and converting to any type other than string yields "".
	/// </summary>
	class IATagConverter<T, TValue> : ExpandableObjectConverter
		where T : IATag<TValue>, new()
	{
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
if (sourceType == typeof(string)) return true;

return base.CanConvertFrom(context, sourceType);
		}

		public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
		{
if (destinationType == typeof(string)) return true;

return base.CanConvertTo(context, destinationType);
		}

		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
		{
var obj = new T();
if (value is string)
			{
				obj.FromString(value as string);
			}
return obj;
		}

		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
		{
if (destinationType == typeof(string)) return value.ToString();
return "";
		}
	}

	[TypeConverter(typeof(IATagConverter<IAIntTag, int>))]
	public class IAIntTag : IATag<int>
	{
public IAIntTag() { }

public IAIntTag(int value) : base(value) { }

public static implicit operator IAIntTag(int value) => new IAIntTag(value);
	}

	[TypeConverter(typeof(IATagConverter<IADoubleTag, double>))]
	public class IADoubleTag : IATag<double>
	{
public IADoubleTag() { }

public IADoubleTag(double value) : base(value) { }

public static implicit operator IADoubleTag(double value) => new IADoubleTag(value);
	}

	[TypeConverter(typeof(IATagConverter<IABoolTag, bool>))]
	public class IABoolTag : IATag<bool>
	{
public IABoolTag() { }

		public IABoolTag(bool value) : base(value) { }

		public static implicit operator IABoolTag(bool value) => new IABoolTag(value);

protected override bool StrToT(string str) => IniBase.StrToT<bool>(str);

		[Browsable(false)]
public bool AlwaysTrue => KeyIsEmpty && Value;
		[Browsable(false)]
public bool AlwaysFalse => KeyIsEmpty && !Value;
	}

	[TypeConverter(typeof(IATagConverter<IAStringTag, string>))]
	public class IAStringTag : IATag<string>
	{
public IAStringTag() { }

		public IAStringTag(string value) : base(value) { }

		public static implicit operator IAStringTag(string value) => new IAStringTag(value);

/// <summary>
/// Gives string values a file-name picker in the property grid.
/// </summary>
[Editor(typeof(FileNameEditor), typeof(UITypeEditor))]
public override string Value { get; set; }
	}

	[TypeConverter(typeof(IATagConverter<IAColorTag, Color>))]
	public class IAColorTag : IATag<Color>
	{
public IAColorTag() { }

		public IAColorTag(Color value) : base(value) { }

		/// <summary>
		/// The integer is read as a packed ARGB value through Color.FromArgb.
		/// </summary>
		public IAColorTag(int value) : base(Color.FromArgb(value)) { }
		
public static implicit operator IAColorTag(Color value) => new IAColorTag(value);

/// <summary>
/// Colors use the ini helper's conversions in both directions.
/// </summary>
protected override string TToStr(Color value) => IniBase.TToStr<Color>(value);
		protected override Color StrToT(string str) => IniBase.StrToT<Color>(str);
	}

	public abstract class IAEnumTag<TEnum> : IATag<TEnum>
	{
protected IAEnumTag()
		{ }
protected IAEnumTag(TEnum value) : base(value)
		{ }

/// <summary>
/// Enums are written as name plus number, so a member named X with value 2 becomes "X(2)". The cast
/// through object unboxes to int, which works only for enums whose underlying type is int.
/// </summary>
protected override string TToStr(TEnum value) => string.Format("{0}({1})", value, (int)((object)value));
		protected override TEnum StrToT(string str)
		{
// When parentheses are present, only the text matched inside them (the "2" in "X(2)") is parsed.
// Text without them is parsed whole.
if (str.Contains("("))
			{
return IniBase.StrToT<TEnum>(str.Match("\\((.*)\\)").Groups[1].Value);
			}
return IniBase.StrToT<TEnum>(str);
		}
	}

	[TypeConverter(typeof(IATagConverter<IAThresholdTypeTag, IAThresholdType>))]
	public class IAThresholdTypeTag : IAEnumTag<IAThresholdType>
	{
public IAThresholdTypeTag() { }

public IAThresholdTypeTag(IAThresholdType value) : base(value) { }
		
public static implicit operator IAThresholdTypeTag(IAThresholdType value) => new IAThresholdTypeTag(value);
	}

	[TypeConverter(typeof(IATagConverter<IAWay4Tag, Way4>))]
	public class IAWay4Tag : IAEnumTag<Way4>
	{
public IAWay4Tag() { }

public IAWay4Tag(Way4 value) : base(value) { }

public static implicit operator IAWay4Tag(Way4 value) => new IAWay4Tag(value);
	}
}
