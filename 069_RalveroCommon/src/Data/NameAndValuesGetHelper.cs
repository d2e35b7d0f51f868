/*
 * Fetches name/value pairs from an object that supplies them through INameAndValuesGetMethod or
 * INameAndValuesGettable. A non-empty keyPrefix is bracketed and added to every key.
 */
namespace Ralvero.Common.Data
{
	public static class NameAndValuesGetHelper
	{
		internal static KeyValueList<string, string> GetNameAndValues(object target)
		{
			return GetNameAndValues(target, "");
		}

		internal static KeyValueList<string, string> GetNameAndValues(object target, string keyPrefix)
		{
			// The method interface is tried first, so an object that implements both uses
			// GetNameAndValues(); an object that implements neither gives null.
			var method = target as INameAndValuesGetMethod;
			if (method != null)
			{
				return GetNameAndValues(method, keyPrefix);
			}
			var prop = target as INameAndValuesGettable;
			if (prop != null)
			{
				return GetNameAndValues(prop, keyPrefix);
			}
			return null;
		}

		public static KeyValueList<string, string> GetNameAndValues(this INameAndValuesGettable target, string keyPrefix)
		{
			var values = target.NameAndValues;
			// When the list is null or the prefix is empty, the list from NameAndValues is
			// returned as it is, not copied.
			if (values != null && keyPrefix.IsNotEmpty())
			{
				values = new KeyValueList<string, string>(values.AddKeyPrefix(keyPrefix.AddBracket("[")));
			}
			return values;
		}

		public static KeyValueList<string, string> GetNameAndValues(this INameAndValuesGetMethod target, string keyPrefix)
		{
			var values = target.GetNameAndValues();
			if (values != null && keyPrefix.IsNotEmpty())
			{
				values = new KeyValueList<string, string>(values.AddKeyPrefix(keyPrefix.AddBracket("[")));
			}
			return values;
		}

	}
}
