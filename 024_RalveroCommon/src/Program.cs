using System;
using System.IO;
using System.Reflection;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;

namespace Ralvero.Common
{
    /// <summary>Closs of program</summary>
    internal static class Program
    {
        /// <summary>Dll full name</summary>
        public static string DllPath => Assembly.GetExecutingAssembly().Location;

        [DoesNotReturn] internal static void ThrowException() => Data.Err.Common.ThrowException();
        [DoesNotReturn] internal static void ThrowException(string msg) => Data.Err.Common.ThrowException(msg);
        [DoesNotReturn] internal static void ThrowException(Exception ex, string msg = "") => Data.Err.Common.ThrowException(ex, msg);
        [DoesNotReturn] internal static void ThrowException(string category, string msg) => Data.Err.Common.ThrowException(category, msg);

        /// <summary>Exe Folder</summary>
        public static string? ExePath => Path.GetDirectoryName(Application.ExecutablePath);

        /// <summary>The library's own string table (CommonResStringShared)</summary>
        internal static ResString ResStr { get; } = new ResString(CommonResStringShared.ResourceManager);

        /// <summary>Called first by the library's classes; makes sure the string table is set up</summary>
        internal static void Init() => _ = ResStr;

#if DEBUG
        internal static bool IsDebug => true;
#else
        internal static bool IsDebug => false;
#endif

        [DoesNotReturn] internal static void ThrowCancel() => Data.Err.Common.ThrowCancel();

        /// <summary>Full path of the running program</summary>
        internal static string ExecutablePath => Application.ExecutablePath;
    }
}
