using System;
using System.Linq;
using System.Reflection;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// Type
	/// </summary>
	public static class TypeMixIn
	{
		/// <summary>
		/// set_*のメソッドを作る
		/// </summary>
		/// <typeparam name="TDelegate">Actionの中の型</typeparam>
		/// <param name="type">型</param>
		/// <param name="name">プロパティ名</param>
		/// <param name="flags">BindingFlags</param>
		/// <returns></returns>
		public static TDelegate CreateSetPropertyDelegate<TDelegate>(this Type type, string name, BindingFlags flags)
		{
			// GetProperty returns null for an unknown name, which leads to a
			// NullReferenceException. With NonPublic in flags, non-public setters are allowed.
			var m = type.GetProperty(name, flags).GetSetMethod(flags.HasFlag(BindingFlags.NonPublic));
			// The result is an open-instance delegate for instance properties, so TDelegate must
			// take the target object as its first parameter.
			return (TDelegate)(object)Delegate.CreateDelegate(typeof(TDelegate), m);
		}

		/// <summary>
		/// get_*のメソッドを作る
		/// </summary>
		/// <typeparam name="TDelegate">Actionの中の型</typeparam>
		/// <param name="type">型</param>
		/// <param name="name">プロパティ名</param>
		/// <param name="flags">BindingFlags</param>
		/// <returns></returns>
		public static TDelegate CreateGetPropertyDelegate<TDelegate>(this Type type, string name, BindingFlags flags)
		{
			var m = type.GetProperty(name, flags).GetGetMethod(flags.HasFlag(BindingFlags.NonPublic));
			return (TDelegate)(object)Delegate.CreateDelegate(typeof(TDelegate), m);
		}

		/// <summary>
		/// メソッドを作る。
		/// ※引数の型は、メソッド定義の型に合わせること。
		/// </summary>
		/// <typeparam name="TDelegate">Actionの中の型</typeparam>
		/// <param name="type">型</param>
		/// <param name="name">メソッド名</param>
		/// <param name="flags">BindingFlags</param>
		/// <returns></returns>
		public static TDelegate CreateMethodDelegate<TDelegate>(this Type type, string name, BindingFlags flags)
		{
			// Throws AmbiguousMatchException when the method is overloaded.
			var m = type.GetMethod(name, flags);
			return (TDelegate)(object)Delegate.CreateDelegate(typeof(TDelegate), m);
		}

		/// <summary>
		/// fieldを取得するメソッドを作る
		/// </summary>
		/// <typeparam name="TObj">対象型</typeparam>
		/// <typeparam name="TValue">値型</typeparam>
		/// <param name="type">型</param>
		/// <param name="name">フィールド名</param>
		/// <param name="flags">BindingFlags</param>
		/// <returns></returns>
		public static Func<TObj, TValue> CreateGetFieldDelegate<TObj, TValue>(this Type type, string name, BindingFlags flags)
		{
			var f = type.GetField(name, flags);
			// Each call goes through reflection. The cast throws when the field type does not
			// match TValue.
			return obj => (TValue)f.GetValue(obj);
		}

		/// <summary>
		/// MemberInfoを返す。
		/// </summary>
		internal static MemberInfo GetMemberInfo(this Type type)
		{
			return type;
		}

		/// <summary>
		/// アセンブリ名を返す
		/// </summary>
		public static string GetAssemblyName(this Type type)
		{
			return type.Assembly.GetName().Name;
		}

		/// <summary>
		/// 実装クラスの名前を返す
		/// </summary>
		/// <param name="type">型</param>
		/// <returns>実装クラスの名前</returns>
		public static string ImplementationName(this Type type)
		{
			// Walks outward from compiler-generated names (starting with "<") to the nearest
			// declaring type that has a normal name.
			string ret;
			do
			{
				ret = type.Name;
				if (!ret.StartsWith("<"))
				{
					break;
				}

				type = type.DeclaringType;
			}
			while (type != null);
			// Removes the generic arity suffix. For example, "Table`1" becomes "Table".
			ret = ret.Split('`').FirstOrDefault() ?? "";
			return ret;
		}

		/// <summary>
		/// インスタンスを生成する
		/// </summary>
		public static object CreateInstance(this Type type)
		{
			// Requires a public parameterless constructor.
			return Activator.CreateInstance(type);
		}
	}
}
