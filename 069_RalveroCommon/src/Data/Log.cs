using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// A log folder with one text file per <see cref="FileNameFormat"/> period. The static Add
    /// methods hand each line to every started log; lines are queued and written in time order.
    /// Files older than <see cref="KeepDays"/>, and the oldest ones past <see cref="MaxSumSize"/>
    /// bytes in all, are deleted when the log starts.
    /// </summary>
    public class Log : IDisposable
    {
        private const string DateFormat = "yyyy/MM/dd HH:mm:ss.fff";
        private const int WriteDelayMsec = 100;
        private static readonly List<Log> Started = new List<Log>();

        /// <summary>Raised for every line given to Add</summary>
        public static event EventHandler<LogAddedEventArgs> LogAdded;

        public string Folder { get; }
        public int KeepDays { get; set; } = 30;
        public long MaxSumSize { get; set; } = long.MaxValue;
        public string FileNameFormat { get; set; } = "yyyyMMdd";
        public string Extension { get; set; } = ".log";

        private LogQueue Queue { get; } = new LogQueue();
        private Timer WriteTimer { get; set; }
        private bool TakesMsg { get; set; }
        private bool TakesErrMsg { get; set; }

        public Log(string folder)
        {
            Folder = folder;
        }

        /// <summary>Starts the log, taking every line given to Add</summary>
        public virtual void StartLog() => StartLog(true, true);

        /// <summary>Starts the log; the flags say whether it takes Add's plain and error lines</summary>
        public void StartLog(bool takesMsg, bool takesErrMsg)
        {
            TakesMsg = takesMsg;
            TakesErrMsg = takesErrMsg;
            Directory.CreateDirectory(Folder);
            DeleteOldFiles();
            WriteTimer = new Timer(_ => Flush(WriteDelayMsec), null, WriteDelayMsec, WriteDelayMsec);
            lock (Started) Started.Add(this);
        }

        public virtual void StopLog()
        {
            lock (Started) Started.Remove(this);
            WriteTimer?.Dispose();
            WriteTimer = null;
            Flush(0);
        }

        public void Dispose() => StopLog();

        /// <summary>Queues one line for this log's file</summary>
        public void WriteLine(string msg)
        {
            Queue.Enqueue(DateTime.Now.ToString(DateFormat) + " " + msg);
            if (WriteTimer == null) Flush(0);
        }

        private void Flush(int fixedMsec)
        {
            lock (Queue)
            {
                var items = Queue.DequeueItems(fixedMsec);
                foreach (var group in items.GroupBy(x => x.Key.ToString(FileNameFormat)))
                {
                    var lines = group.Select(x => x.Key.ToString(DateFormat) + " " + x.Value);
                    try
                    {
                        Directory.CreateDirectory(Folder);
                        File.AppendAllLines(Path.Combine(Folder, group.Key + Extension), lines, Encoding.UTF8);
                    }
                    catch (IOException)
                    {
                        // A file held by another process loses these lines rather than the program.
                    }
                }
            }
        }

        private void DeleteOldFiles()
        {
            var files = new DirectoryInfo(Folder).GetFiles("*" + Extension).OrderByDescending(x => x.LastWriteTime).ToList();
            long sum = 0;
            foreach (var file in files)
            {
                sum += file.Length;
                if ((DateTime.Now - file.LastWriteTime).TotalDays > KeepDays || sum > MaxSumSize)
                    try { file.Delete(); } catch (IOException) { }
            }
        }

        /// <summary>StartUp marks a message of the program's start; it is logged like any other</summary>
        public static void Add(string msg, bool err = false, bool StartUp = false)
        {
            LogAdded?.Invoke(null, new LogAddedEventArgs(msg, err));
            List<Log> logs;
            lock (Started) logs = Started.ToList();
            foreach (var log in logs)
                if (err ? log.TakesErrMsg : log.TakesMsg) log.WriteLine(err ? "[ERR] " + msg : msg);
        }

        public static void Add(Exception ex) => Add(ex.ToString(), true);

        public static void Add(string category, string msg, bool err = false) =>
            Add(CreateMessage(category, msg, ref err), err);

        /// <summary>"[Type.Method] msg args"</summary>
        public static void Add(MethodBase method, string msg = "", bool err = false, string args = "") =>
            Add(CreateMessage(method, (msg + " " + args).Trim()), err);

        public static void Add(MethodInfoLite method, string msg, bool err = false) =>
            Add(CreateMessage(method, msg), err);

        /// <summary>"[category] msg"; a blank category leaves the message as it is</summary>
        public static string CreateMessage(string category, string msg, ref bool err) =>
            string.IsNullOrWhiteSpace(category) ? msg : $"[{category}] {msg}";

        public static string CreateMessage(MethodBase method, string msg) =>
            $"[{method?.DeclaringType?.Name}.{method?.Name}] {msg}";

        public static string CreateMessage(MethodInfoLite method, string msg) =>
            $"[{method.TypeAndMethodName}] {msg}";
    }
}
