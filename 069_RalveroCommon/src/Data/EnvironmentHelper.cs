/*
 * Reads and writes the PATH variable of the current process only; AddPath appends new entries to
 * it.
 */
using System;
using System.IO;
using System.Linq;

namespace Ralvero.Common.Data
{
    public static class EnvironmentHelper
    {
        public static string Path
        {
            get =>
                Environment.GetEnvironmentVariable("PATH",
                    EnvironmentVariableTarget.Process);
            set => Environment.SetEnvironmentVariable("PATH", value,
                EnvironmentVariableTarget.Process);
        }

        /// <summary>
        /// 添加至Path，重复或为NULL忽略
        /// </summary>
        public static void AddPath(params string[] paths)
        {
            // Matching is exact and case-sensitive, so "C:\Tools" and "c:\tools" both stay. New
            // entries go last, so they are searched after the existing ones.
            var dirs = Path.Split(System.IO.Path.PathSeparator).ToList();
            foreach (string p in paths)
            {
                if (p.IsNullOrWhiteSpace().Not())
                {
                    if (dirs.Contains(p).Not())
                    {
                        dirs.Add(p);
                    }
                }
            }

            Path = dirs.JoinStr(System.IO.Path.PathSeparator.ToString());
        }
    }
}
