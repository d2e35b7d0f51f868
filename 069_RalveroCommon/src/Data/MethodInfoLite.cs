/*
 * Pairs a method name with a type to format "Type.Method" text. The Method extension fills the
 * name from the calling member through CallerMemberName and the type from the receiver's runtime
 * type.
 */
using System;
using System.Runtime.CompilerServices;

namespace Ralvero.Common.Data
{
    public static class MethodInfoLiteMixIn
    {
        public static MethodInfoLite Method<T>(this T ob, [CallerMemberName] string methodName = "")
        {
            return new MethodInfoLite(methodName, ob.GetType());
        }
    }

    public struct MethodInfoLite
    {
        public string Name { get; }

        public Type Type { get; }

        public MethodInfoLite()
        {
            Name = "";
            Type = null;
        }

        public MethodInfoLite(string name, Type declaringType)
        {
            Name = "";
            Type = null;

            Name = name ?? "";
            Type = declaringType;
        }

        /// <summary>
        /// A null Type gives an empty name, so TypeAndMethodName becomes ".Name".
        /// </summary>
        public string TypeName => Type?.ImplementationName() ?? "";

        public string TypeAndMethodName => TypeName + "." + Name;
    }
}
