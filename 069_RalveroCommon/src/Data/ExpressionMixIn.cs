/*
 * Turns lambdas such as x => x.A.B, x => x.List[i] or x => x.Arr[2] into a display name, a getter
 * and a setter. Names are the member name, or a base name followed by the index values in
 * brackets, e.g. "List[3]" or "Items[3]". Getters walk member, call and array-index nodes with
 * reflection, and a lambda compiled on first use stands in when that walk fails. Setters first get
 * the owner object, which is the expression one level above the last step. They then assign
 * through a property setter or field, the matching set_ method of an indexer, or Array.SetValue.
 * Index arguments are evaluated once, when the name or setter is built. The overloads that take a
 * target capture it in the returned delegates.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;

namespace Ralvero.Common.Data {
	static class ExpressionMixIn {
		/// <summary>
		/// The target is bound into the returned delegates, so they always read and write that one
		/// object.
		/// </summary>
		public static void GetNameAndGetterSetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, TTarget target, out string name, out Action<TValue> setAction, out Func<TValue> getAction) {
			GetNameAndSetter(e, target, out name, out setAction);
			GetGetter(e, target, out getAction);
		}
		public static void GetNameAndGetterSetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name, out Action<TTarget, TValue> setAction, out Func<TTarget, TValue> getAction) {
			GetNameAndSetter(e, out name, out setAction);
			GetGetter(e, out getAction);
		}
		public static void GetNameAndGetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, TTarget target, out string name, out Func<TValue> getAction) {
			GetName(e, target, out name);
			GetGetter(e, target, out getAction);
		}
		public static void GetNameAndGetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name, out Func<TTarget, TValue> getAction) {
			GetName(e, out name);
			GetGetter(e, out getAction);
		}
		/// <summary>
		/// The target is not used, so the name depends only on the expression.
		/// </summary>
		public static void GetName<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, TTarget target, out string name) {
			GetName(e, out name);
		}
		public static void GetName<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name) {
			// Dispatches on the body's node type: member access, method call (indexer) or array
			// index; any other body throws. Each branch also throws if the parts do not fit, e.g.
			// a member that is neither a property nor a field.
			if (e.Body.NodeType == ExpressionType.MemberAccess) {
				MemberExpression member;
				GetNameForProperty<TTarget, TValue>(e, out name, out member);
			} else if (e.Body.NodeType == ExpressionType.Call) {
				MethodCallExpression method;
				List<object> args;
				GetNameForIndexer<TTarget, TValue>(e, out name, out method, out args);
			} else if (e.Body.NodeType == ExpressionType.ArrayIndex) {
				BinaryExpression method;
				int index;
				GetNameForArrayIndex<TTarget, TValue>(e, out name, out method, out index);
			} else {
				throw Exceptions.ArgumentInvalid($"NodeType = {e.Body.NodeType}");
			}
		}
		public static void GetNameAndSetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, TTarget target, out string name, out Action<TValue> setAction) {
			Action<TTarget, TValue> setAction2;
			GetNameAndSetter(e, out name, out setAction2);
			setAction = (value) => setAction2(target, value);
		}
		/// <summary>
		/// Name and setter come from the same parsed node, so the index values that appear in the
		/// name are the ones the setter writes to.
		/// </summary>
		public static void GetNameAndSetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name, out Action<TTarget, TValue> setAction) {
			if (e.Body.NodeType == ExpressionType.MemberAccess) {
				MemberExpression member;
				GetNameForProperty<TTarget, TValue>(e, out name, out member);
				setAction = GetSetterForProperty<TTarget, TValue>(e, name, member);
			} else if (e.Body.NodeType == ExpressionType.Call) {
				MethodCallExpression method;
				List<object> args;
				GetNameForIndexer<TTarget, TValue>(e, out name, out method, out args);
				setAction = GetSetterForIndexer<TTarget, TValue>(e, method, args);
			} else if (e.Body.NodeType == ExpressionType.ArrayIndex) {
				BinaryExpression method;
				int index;
				GetNameForArrayIndex<TTarget, TValue>(e, out name, out method, out index);
				setAction = GetSetterForArrayIndex<TTarget, TValue>(e, method, index);
			} else {
				throw Exceptions.ArgumentInvalid($"NodeType = {e.Body.NodeType}");
			}
		}
		/// <summary>
		/// For x =&gt; x.A.B the owner is x.A. The owner lambda is created now but compiled only on
		/// the first set, and only if the reflection walk could not build an owner getter.
		/// </summary>
		static Action<TTarget, TValue> GetSetterForProperty<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, string name, MemberExpression member) {
			Func<TTarget, object> getLastTarget;
			var lastTargetExpression = Expression.Lambda<Func<TTarget, object>>(member.Expression, e.Parameters);
			GetGetter(member.Expression, out getLastTarget);
			if (getLastTarget == null) {
				Func<TTarget, object> lastTargetFunc = null;
				getLastTarget = (target) => {
					if (lastTargetFunc == null) {
						lastTargetFunc = lastTargetExpression.Compile();
					}
					return lastTargetFunc(target);
				};
			}
			return (target, value) => {
				var lastTarget = getLastTarget(target);
				// The property is looked up by name on the owner's runtime type, so a member
				// redeclared in a derived type is found. When the lookup finds nothing, the member
				// from the expression is used.
				var prop = lastTarget.GetType().GetProperty(name,
					BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public) ?? member.Member as PropertyInfo;
				if (prop != null) {
					// GetSetMethod(true) also returns a non-public setter.
					prop.GetSetMethod(true).Invoke(lastTarget, [value]);
				} else {
					(lastTarget.GetType().GetField(name,
						BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public) ?? (FieldInfo)member.Member).SetValue(lastTarget, value);
				}
			};
		}
		/// <summary>
		/// The setter name comes from the getter name, e.g. get_Item becomes set_Item. Its
		/// parameter types are the getter's parameters plus the return type, e.g. (int, T), and it
		/// is invoked with the build-time args followed by the value.
		/// </summary>
		static Action<TTarget, TValue> GetSetterForIndexer<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, MethodCallExpression method, List<object> args) {
			Func<TTarget, object> getLastTarget = null;
			return (target, value) => {
				// The owner getter is cached on first call and applied to the target of each call.
				if (getLastTarget == null) {
					GetGetter(method.Object, out getLastTarget);
				}
				if (getLastTarget == null) {
					var lastTargetExpression = Expression.Lambda<Func<TTarget, object>>(method.Object, e.Parameters);
					getLastTarget = lastTargetExpression.Compile();
				}
				var lastTarget = getLastTarget(target);
				var setMethodName = method.Method.Name.Replace("get_", "set_");
				var setParamTypes = method.Method.GetParameters().Select(p => p.ParameterType).Concat(new[] { method.Method.ReturnType }).ToArray();
				lastTarget.GetType().GetMethod(setMethodName,
					BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public, null, setParamTypes, null).Invoke(lastTarget, [.. args, value]);
			};
		}
		/// <summary>
		/// The index was fixed when the setter was built, and the owner array is the left side of
		/// the node, e.g. x.Arr.
		/// </summary>
		static Action<TTarget, TValue> GetSetterForArrayIndex<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, BinaryExpression method, int index) {
			Func<TTarget, object> getLastTarget = null;
			return (target, value) => {
				if (getLastTarget == null) {
					GetGetter(method.Left, out getLastTarget);
				}
				if (getLastTarget == null) {
					var lastTargetExpression = Expression.Lambda<Func<TTarget, object>>(method.Left, e.Parameters);
					getLastTarget = lastTargetExpression.Compile();
				}
				var lastTarget = getLastTarget(target);
				(lastTarget as Array).SetValue(value, index);
			};
		}
		/// <summary>
		/// Only properties and fields are accepted; a member of any other kind throws.
		/// </summary>
		static void GetNameForProperty<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name, out MemberExpression member) {
			member = (MemberExpression)e.Body;
			var memberInfo = member.Member;
			if (memberInfo is not PropertyInfo && memberInfo is not FieldInfo) {
				throw Exceptions.ArgumentInvalid("MemberType = " + memberInfo.GetType().Name);
			}
			name = memberInfo.Name;
		}
		/// <summary>
		/// Each argument is evaluated now. For x =&gt; x.List[3] the owner is x.List, giving
		/// "List[3]"; for x =&gt; x[3] the owner is the parameter, giving "Items[3]".
		/// </summary>
		static void GetNameForIndexer<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name, out MethodCallExpression method, out List<object> args) {
			method = (MethodCallExpression)e.Body;
			args = [];
			foreach (var arg in method.Arguments) {
				args.Add(ExpressionToValue<TTarget>(arg));
			}
			name = ExpressionToIndexerName<TTarget>(method.Object, args);
		}
		/// <summary>
		/// The index value goes through its string form, e.g. constant 2 becomes "2" and then 2,
		/// and the name becomes "Arr[2]".
		/// </summary>
		static void GetNameForArrayIndex<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out string name, out BinaryExpression method, out int index) {
			method = (BinaryExpression)e.Body;
			var indexObject = ExpressionToValue<TTarget>(method.Right);
			if (!StringMixIn.IsInt(indexObject.ToString())) {
				throw Exceptions.ArgumentInvalid($"Index is not Int");
			}
			index = StringMixIn.ToInt(indexObject.ToString());
			name = ExpressionToIndexerName<TTarget>(method.Left, [index]);
		}
		/// <summary>
		/// A constant returns its value directly. Otherwise the reflection getter is tried with a
		/// default target, which reads captured variables, and as a last resort a parameterless
		/// lambda is compiled and run.
		/// </summary>
		static object ExpressionToValue<TTarget>(Expression e) {
			if (e is ConstantExpression constantValue) {
				return (constantValue).Value;
			}
			Func<TTarget, object> getter;
			GetGetter(e, out getter);
			if (getter != null) {
				return getter(default);
			}
			return Expression.Lambda(e).Compile().DynamicInvoke();
		}
		/// <summary>
		/// A member owner gives its name, and a parameter of type TTarget gives "Items". A
		/// parameter of another type throws, and any other owner expression also gives "Items".
		/// </summary>
		static string ExpressionToIndexerName<TTarget>(Expression e, IList<object> args) {
			string baseName;
			if (e is MemberExpression m) {
				baseName = m.Member.Name;
			} else if (e is ParameterExpression p) {
				if (p.Type.FullName == typeof(TTarget).FullName) {
					//Indexer
					baseName = "Items";
				} else {
					throw Exceptions.ArgumentInvalid($"MethodType = {p.GetType().Name}");
				}
			} else {
				//Indexer
				baseName = "Items";
			}
			// Values are joined with commas, e.g. args 1 and 2 give "Items[1,2]".
			return baseName + "[" + args.JoinStr(",") + "]";
		}

		public static void GetGetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, TTarget target, out Func<TValue> getAction) {
			getAction = null;
			Func<TTarget, TValue> getAction2;
			GetGetter<TTarget, TValue>(e, out getAction2);
			if (getAction2 != null) {
				getAction = () => getAction2(target);
			}
		}
		/// <summary>
		/// The reflection walk over the body is tried first. If it yields nothing, the whole lambda
		/// is compiled on the first call and the compiled delegate is reused.
		/// </summary>
		public static void GetGetter<TTarget, TValue>(this Expression<Func<TTarget, TValue>> e, out Func<TTarget, TValue> getAction) {
			GetGetter<TTarget, TValue>(e.Body, out getAction);
			if (getAction != null) {
				return;
			}
			Func<TTarget, TValue> getter = null;
			getAction = (target) => {
				if (getter == null) {
					getter = e.Compile();
				}
				return getter(target);
			};
		}
		static void GetGetter<TTarget, TValue>(this Expression e, TTarget target, out Func<TValue> getAction) {
			getAction = null;
			Func<TTarget, TValue> getAction2;
			GetGetter<TTarget, TValue>(e, out getAction2);
			if (getAction2 != null) {
				getAction = () => getAction2(target);
			}
		}
		/// <summary>
		/// Builds a reflection getter for the expression, or leaves it null when the node kind is
		/// unsupported or when building throws. Callers then fall back to compiling.
		/// </summary>
		static void GetGetter<TTarget, TValue>(this Expression e, out Func<TTarget, TValue> getAction) {
			getAction = null;
			try {
				// A null expression is the missing owner of a static member. The target is passed
				// along, and reflection ignores the instance for static members.
				if (e == null || e.NodeType == ExpressionType.Parameter) {
					getAction = target => (TValue)(object)target;
				} else if (e is ConstantExpression constant) {
					getAction = _ => (TValue)constant.Value;
				} else if (e is MemberExpression member) {
					Func<TTarget, object> parentGetter;
					GetGetter(member.Expression, out parentGetter);
					if (parentGetter != null) {
						if (member.Member is PropertyInfo prop) {
							var getMethod = prop.GetGetMethod(true);
							// Each call walks the chain again: for x => x.A.B, get_B is invoked on
							// the result of get_A invoked on x.
							getAction = target => (TValue)getMethod.Invoke(parentGetter(target), []);
						} else if (member.Member is FieldInfo field) {
							getAction = target => (TValue)field.GetValue(parentGetter(target));
						}
					}
				} else if (e is MethodCallExpression method) {
					Func<TTarget, object> parentGetter;
					// Method arguments are evaluated once, here, not on each call of the getter.
					GetGetter(method.Object, out parentGetter);
					if (parentGetter != null) {
						var args = new List<object>();
						foreach (var arg in method.Arguments) {
							args.Add(ExpressionToValue<TTarget>(arg));
						}
						getAction = target => (TValue)method.Method.Invoke(parentGetter(target), args.ToArray());
					}
				} else if (e.NodeType == ExpressionType.ArrayIndex) {
					if (e is BinaryExpression methodA) {
						Func<TTarget, object> parentGetter;
						GetGetter(methodA.Left, out parentGetter);
						if (parentGetter != null) {
							var indexObject = ExpressionToValue<TTarget>(methodA.Right);
							if (!StringMixIn.IsInt(indexObject.ToString())) {
								throw Exceptions.ArgumentInvalid($"Index is not Int");
							}
							var index = StringMixIn.ToInt(indexObject.ToString());
							// The index was read at build time, so later changes to a captured
							// index variable are not seen.
							getAction = target => (TValue)(parentGetter(target) as Array).GetValue(index);
						}
					}
				} else {
					getAction = null;
				}
			} catch(Exception ex) {
				getAction = null;
			}
		}
	}
	// End Of File
}
