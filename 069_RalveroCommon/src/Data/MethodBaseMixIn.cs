/*
 * Turns a runtime method name into the name of the method in source. It cuts lambda names of the
 * form <Name>... down to Name and drops get_ or set_ prefixes. For a state-machine MoveNext, it
 * takes the name from the declaring type's <Name> prefix.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;

namespace Ralvero.Common.Data
{
	public static class MethodBaseMixIn
	{
		/// <summary>
		/// Group 1 takes the text after the leading &lt;, up to the &gt;, so "&lt;Load&gt;b__3_0"
		/// gives "Load".
		/// </summary>
		private static readonly Regex MethodNameRegexForLambda = new Regex(@"^<([^<]*)>", RegexOptions.Compiled);
		/// <summary>
		/// Allows several leading &lt; characters, so a nested type name such as
		/// "&lt;&lt;Run&gt;b__0&gt;d" yields "Run".
		/// </summary>
		private static readonly Regex MethodNameRegexForAsync = new Regex(@"^<+([^<>]*)>", RegexOptions.Compiled);

		/// <summary>
		/// 引数のメソッドの実装メソッド名を戻り値として返す。<br />
		/// 実装メソッド自身の場合は、<see cref="MethodBase.Name"/>と同一。<br />
		/// ラムダ、プロパティ、async/await拡張コードから呼ばれた場合は、実装メソッド名を戻り値で返す。
		/// </summary>
		/// <param name="method">メソッド情報</param>
		/// <returns>戻り値はメソッド名</returns>
		/// <example><code>
		///   var methodInfo = <see cref="MethodInfo.GetCurrentMethod"/>();
		///   var methodName = methodInfo.ImplementationName();
		/// </code></example>
		public static string ImplementationName(this MethodBase method)
		{
			// メソッド名が"<xxxxx>"から始まるとラムダなので、実装側のメソッド名に変換して返す
			var result = method.Name;
			if (result.StartsWith("<"))
			{
				var match = MethodNameRegexForLambda.Match(result);
				if (match.Success)
				{
					result = match.Groups[1].Value;
				}
			}

			// プロパティの場合に、get_###, set_### の形になるので、###に変換して返す
			if (result.StartsWith("get_") || result.StartsWith("set_"))
			{
				// Removes the four-character prefix, so "get_Count" becomes "Count".
				result = result.Mid(4);
			}

			// ASYNC/AWAIT拡張コードの場合に、<メソッド名>d__$$名称となるので、メソッド名に変換して返す
			if (result == "MoveNext")
			{
				var classNameMatch = MethodNameRegexForAsync.Match(method.DeclaringType.Name);
				if (classNameMatch.Success)
				{
					result = classNameMatch.Groups[1].Value;
				}
			}

			return result;
		}
	}
}
