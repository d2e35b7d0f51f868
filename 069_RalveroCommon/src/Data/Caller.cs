/*
 * Reports which method, and of which type, sits two frames up the stack from each property getter:
 * the caller of the method that reads the property. Every getter builds a fresh StackFrame(2) and
 * passes the result through ImplementationName.
 */
using Ralvero.Common.Data;
using System.Reflection;
using System.Runtime.CompilerServices;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// 呼び出し元の型と処理メソッドの名称を取得できるクラスです。
    /// </summary>
    public static class Caller
    {
        /// <summary>
        /// 呼び出し元のメソッド情報を取得します。
        /// </summary>
        public static MethodBase Method
        {
            // NoInlining keeps each getter as its own frame 0, so the fixed skip of 2 still lands
            // on the caller of the method that reads the property.
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return new System.Diagnostics.StackFrame(2).GetMethod(); }
        }
        /// <summary>
        /// 呼び出し元のメソッド名を取得します。
        /// </summary>
        public static string MethodName
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return new System.Diagnostics.StackFrame(2).GetMethod().ImplementationName(); }
        }
        /// <summary>
        /// 呼び出し元の型名を取得します。
        /// </summary>
        public static string TypeName
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return new System.Diagnostics.StackFrame(2).GetMethod().ReflectedType.ImplementationName(); }
        }
        /// <summary>
        /// 呼び出し元の型名とメソッド名を取得します。
        /// </summary>
        public static string TypeAndMethodName
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                var mth = new System.Diagnostics.StackFrame(2).GetMethod();
                return mth.ReflectedType.ImplementationName() + "." + mth.ImplementationName();
            }
        }
    }
}
