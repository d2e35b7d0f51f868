/*
 * Locks work by directory path through StringLocker. The file overloads lock the file's containing
 * directory, so two files in one folder share a lock. ValidateStr normalises keys so that
 * spellings of one path agree.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Ralvero.Common.Data
{
    public class DirLocker : StringLocker
    {
        protected override string ValidateStr(string str)
        {
            // Trims backslashes at both ends, upper-cases and collapses doubled separators:
            // "C:\Data\" and "c:\data" both become "C:\DATA".
            return str.Trim('\\').ToUpper().Replace("\\\\", "\\");
        }

        public void Lock(DirectoryInfo dir, Action act)
        {
            base.Lock(dir.FullName, act);
        }

        public TResult Lock<TResult>(DirectoryInfo dir, Func<TResult> func)
        {
            return base.Lock(dir.FullName, func);
        }

        public void Lock(IEnumerable<DirectoryInfo> dirs, Action act)
        {
            base.Lock(dirs.Select(x => x.FullName), act);
        }

        public TResult Lock<TResult>(IEnumerable<DirectoryInfo> dirs,
            Func<TResult> func)
        {
            return base.Lock(dirs.Select(x => x.FullName), func);
        }

        public void Lock(FileInfo file, Action act)
        {
            base.Lock(file.Directory.FullName, act);
        }

        public TResult Lock<TResult>(FileInfo file, Func<TResult> func)
        {
            return base.Lock(file.Directory.FullName, func);
        }

        public void Lock(IEnumerable<FileInfo> files, Action act)
        {
            base.Lock(files.Select(x => x.Directory.FullName), act);
        }

        public TResult Lock<TResult>(IEnumerable<FileInfo> files,
            Func<TResult> func)
        {
            return base.Lock(files.Select(x => x.Directory.FullName), func);
        }
    }
}
