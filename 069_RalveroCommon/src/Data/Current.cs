/*
 * Exposes the current thread and process as static properties. It also exposes the calling method,
 * type and assembly, found by reading the stack or through GetCallingAssembly.
 */
using System;
using System.Diagnostics;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Threading;

namespace Ralvero.Common.Data {
    public static class Current {

        public static Thread Thread { get {
                return Thread.CurrentThread;
            }
        }
        public static Process Process { get {
                return Process.GetCurrentProcess();
            }
        }
        /// <summary>
        /// NoInlining keeps each getter in its own stack frame, so StackFrame(1) is the code that
        /// read the property. If the getter were inlined, frame 1 would be one level further up.
        /// </summary>
        public static MethodBase Method { [MethodImpl(MethodImplOptions.NoInlining)] get {
                return new StackFrame(1).GetMethod();
            }
        }
        public static string MethodName { [MethodImpl(MethodImplOptions.NoInlining)] get {
                return new StackFrame(1).GetMethod().ImplementationName();
            }
        }
        public static Type Type { [MethodImpl(MethodImplOptions.NoInlining)] get {                
                return new StackFrame(1).GetMethod().ReflectedType;
            }
        }
        public static string TypeName { [MethodImpl(MethodImplOptions.NoInlining)] get {
                return new StackFrame(1).GetMethod().ReflectedType.ImplementationName();
            }
        }
        /// <summary>
        /// GetCallingAssembly also depends on this getter staying a real frame, so it returns the
        /// assembly of the code that read the property.
        /// </summary>
        public static Assembly Assembly { [MethodImpl(MethodImplOptions.NoInlining)] get {
                return Assembly.GetCallingAssembly();
            }
        }
        public static string AssemblyName { [MethodImpl(MethodImplOptions.NoInlining)] get {
                return Assembly.GetCallingAssembly().GetName().Name;
            }
        }
        /// <summary>
        /// Reads the frame once so the type and the method come from the same caller, joined as
        /// Type.Method.
        /// </summary>
        public static string TypeAndMethodName { [MethodImpl(MethodImplOptions.NoInlining)] get {
                var mb = new StackFrame(1).GetMethod();


                return mb.ReflectedType.ImplementationName() + "." + mb.ImplementationName();
            }
        }
    }
}
