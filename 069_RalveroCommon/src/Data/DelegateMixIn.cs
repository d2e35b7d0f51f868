/*
 * Builds a "Type.Method" label for a delegate's method, or "" for null. GetName uses
 * ImplementationName for both parts, while GetFullName uses the namespace-qualified type name and
 * the raw method name.
 */
using System;

namespace Ralvero.Common.Data {
	public static class DelegateMixIn {
		public static string GetName(this Delegate delegateObj) {
			if (delegateObj == null) return "";
			var m = delegateObj.Method;
			var name = m.ImplementationName();
			return $"{m.DeclaringType?.ImplementationName() ?? ""}.{name}";
		}

		public static string GetFullName(this Delegate delegateObj) {
			if (delegateObj == null) return "";
			var m = delegateObj.Method;
			var name = m.Name;
			return $"{m.DeclaringType?.FullName}.{name}";
		}
	}
}
