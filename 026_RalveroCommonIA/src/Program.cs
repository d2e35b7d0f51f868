/*
 * Holds process-wide helpers: a localized string table loaded once in the static constructor,
 * ForEach wrappers that fall back to a plain sequential loop when Utils.IsLinux is true, and the
 * shared application data folder path.
 */
using System.Collections.Generic;
using System.Reflection;
using System.Threading.Tasks;
using Ralvero.Common.IA.Resources;

namespace Ralvero.Common.IA
{
    static class Program
    {
        public static ResString ResStr { get; }

        static Program()
        {
            // The resource name is the assembly's simple name plus ".string.txt"; for example, an
            // assembly named Foo gives Foo.string.txt.
            string resourceName = Assembly.GetAssembly(typeof(Program)).GetName().Name + ".string.txt";
            ResStr = new ResString(CommonResString.ResourceManager, resourceName);
        }


        internal static void ParallelForEach<TSource>(IEnumerable<TSource> source, System.Action<TSource> body)
        {
            if (Utils.IsLinux)
            {
                foreach (var item in source)
                {
                    body(item);
                }
            }
            else
            {
                Parallel.ForEach<TSource>(source, body);
            }
        }

        internal static void ParallelForEach<TSource>(IEnumerable<TSource> source, ParallelOptions parallelOptions, System.Action<TSource> body)
        {
            if (Utils.IsLinux)
            {
                foreach (var item in source)
                {
                    body(item);
                }
            }
            else
            {
                Parallel.ForEach<TSource>(source, parallelOptions, body);
            }
        }

        /// <summary>
        /// Joins the parts with a backslash, giving CommonApplicationData\ProductName.
        /// </summary>
        public static string AppDataPath => System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + @"\" + System.Windows.Forms.Application.ProductName;
    }
}
