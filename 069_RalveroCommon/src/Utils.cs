/*
 * Static helpers for a WinForms program: file and folder dialogs that share one filter builder, a
 * check for test-runner hosts, a wait for other instances of this process to exit, random values
 * drawn from one shared generator, numeric rounding and decimal-place counting, path trimming, and
 * winmm timer-resolution calls. The static constructor creates the generator and probes once
 * whether a CommonOpenFileDialog can be built. SelectFolder2 reads that probe's flag to choose
 * between the code-pack folder picker and an OpenFileDialog fallback. Every dialog method returns
 * an empty string, or an empty list, when the user cancels.
 */
#define USE_LIB_WINDOWSAPICODEPACK
#define USE_LIB_INTEROP
#define USE_LIB_NI_MAX
#define USE_LIB_IMPORT_EXCEL
#define USE_LIB_IMPORT_WORD


using System;
using System.CodeDom;
using System.Collections.Generic;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Diagnostics.Eventing.Reader;
using System.Drawing.Design;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Principal;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Microsoft.WindowsAPICodePack.Dialogs;



namespace Ralvero.Common
{
    public static class Utils
    {

        /// <summary>
        /// Created once in the static constructor and passed to every RandomMixIn call below.
        /// </summary>
        private static readonly Random Rnd;


        /// <summary>
        /// Requests a minimum system timer resolution in milliseconds; winmm expects each call to
        /// be matched by timeEndPeriod with the same value.
        /// </summary>
        [DllImport("winmm.dll", EntryPoint = "timeBeginPeriod")]
        private static extern uint timeBeginPeriod(uint uMilliseconds);

        [DllImport("winmm.dll", EntryPoint = "timeEndPeriod")]
        private static extern uint timeEndPeriod(uint uMilliseconds);


        /// <summary>
        /// Set only by the static constructor's probe and read by SelectFolder2.
        /// </summary>
        private static bool IsWindowsAPICodePackEnabled { get; set; }



        static Utils()
        {

            Rnd = new Random();

            // The flag ends up false if building the code-pack dialog throws for any reason.
            TestWindowsAPICodePackEnabled();

        }



        public static string SelectReadFile(IWin32Window owner,
            string ext = "*", string defPath = "", bool checkFileExists = true)
        {
            // Wraps the single extension so both overloads share one implementation.
            return SelectReadFile(owner, new[] { ext }, defPath, checkFileExists);
        }

        public static string SelectReadFile(IWin32Window owner,
            IList<string> exts, string defPath = "", bool checkFileExists = true)
        {

            var d = new OpenFileDialog();

            d.Filter = CreateFileFilter(exts);
            d.CheckFileExists = checkFileExists;


            // When ToFile yields a file object, the dialog opens in its folder with its name
            // prefilled; otherwise it starts with no name in the user's Personal (Documents)
            // folder.
            if (defPath.ToFile() != null)
            {
                d.FileName = defPath.ToFile().Name;
                d.InitialDirectory = defPath.ToFile().DirectoryName;
            }
            else
            {
                d.FileName = "";
                d.InitialDirectory =
                    Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }

            if (d.ShowDialog(owner) != DialogResult.OK)
                return "";

            return d.FileName;

        }



        public static IList<string> SelectReadFiles(IWin32Window owner,
            string ext = "*", string defPath = "", bool checkFileExists = true)
        {
            return SelectReadFiles(owner, new[] { ext }, defPath, checkFileExists);
        }

        public static IList<string> SelectReadFiles(IWin32Window owner,
            IList<string> exts, string defPath = "", bool checkFileExists = true)
        {

            var d = new OpenFileDialog();

            d.Filter = CreateFileFilter(exts);
            d.CheckFileExists = checkFileExists;
            // Multiselect makes FileNames hold every chosen path.
            d.Multiselect = true;

            if (defPath.ToFile() != null)
            {
                d.FileName = defPath.ToFile().Name;
                d.InitialDirectory = defPath.ToFile().DirectoryName;
            }
            else
            {
                d.FileName = "";
                d.InitialDirectory =
                    Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }

            // Cancel yields an empty list, not null, so callers can iterate without a check.
            if (d.ShowDialog(owner) != DialogResult.OK)
                return new List<string>();

            return d.FileNames;

        }



        public static string SelectWriteFile(IWin32Window owner, string ext = "*", string defPath = "")
        {
            return SelectWriteFile(owner, new[] { ext }, defPath);
        }

        public static string SelectWriteFile(IWin32Window owner, IList<string> exts, string defPath = "")
        {

            var d = new SaveFileDialog();

            d.Filter = CreateFileFilter(exts);
            d.OverwritePrompt = true;
            // The first extension becomes the default, added when the user types a name without
            // one.
            if (exts.Count >= 1)
                d.DefaultExt = exts[0];

            if (defPath.ToFile() != null)
            {
                d.FileName = defPath.ToFile().Name;
                d.InitialDirectory = defPath.ToFile().DirectoryName;
            }
            else
            {
                d.FileName = "";
                d.InitialDirectory =
                    Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }

            if (d.ShowDialog(owner) != DialogResult.OK)
                return "";

            return d.FileName;

        }



        /// <summary>
        /// Example: {"txt", ".csv"} gives "*.txt", "*.csv", then the combined "*.txt;*.csv" is put
        /// first, producing "*.txt;*.csv|*.txt;*.csv|*.txt|*.txt|*.csv|*.csv". The default "*"
        /// becomes "*.*|*.*".
        /// </summary>
        internal static string CreateFileFilter(IList<string> exts)
        {

            var exts2 = new List<string>();
            foreach (var ext_ in exts)
            {
                var ext = ext_;
                // A bare "*" also passes through here, turning into ".*" and then "*.*".
                if (!ext.StartsWith("."))
                    ext = "." + ext;
                exts2.Add("*" + ext);
            }
            if (exts2.Count >= 2)
            {
                // The combined entry is added only when no original entry is "*" or ".*", since
                // "*.*" already covers every file.
                if (exts.Count(x => x.EqualsAny("*", ".*")) == 0)
                    exts2.Insert(0, exts2.JoinStr(";"));
            }

            var filters = new List<string>();
            foreach (var ext in exts2)
                filters.Add("{0}|{0}".FormatStr(ext));
            return filters.JoinStr("|");

        }



        public static string SelectFolder(IWin32Window owner, string defPath = "")
        {

            var d = new FolderBrowserDialog();

            d.SelectedPath = defPath;

            if (d.ShowDialog(owner) != DialogResult.OK)
                return "";

            return d.SelectedPath;

        }

        /// <summary>
        /// Without the code pack, an OpenFileDialog stands in: CheckFileExists is off and the name
        /// is prefilled, so the user can confirm while inside a folder.
        /// </summary>
        public static string SelectFolder2(IWin32Window owner, string defPath = "")
        {

            if (IsWindowsAPICodePackEnabled)
            {
                return SelectFolderForWindowsAPICodePack(owner, defPath);
            }
            else
            {

                var d = new OpenFileDialog();

                d.Title = "Folder Select";
                d.Filter = "*.*|*.*";
                d.CheckFileExists = false;
                d.FileName = "Selection";

                if (defPath.ToDir() != null)
                    d.InitialDirectory = defPath;
                else
                    d.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);

                if (d.ShowDialog(owner) != DialogResult.OK)
                    return "";

                // Only the directory part is kept, so the placeholder name is dropped; if the user
                // picks a real file, its folder is returned.
                return Path.GetDirectoryName(d.FileName);

            }
        }

        /// <summary>
        /// Here owner must not be null, because its Handle is passed to ShowDialog.
        /// </summary>
        private static string SelectFolderForWindowsAPICodePack(IWin32Window owner, string defPath = "")
        {

            using (var d = new CommonOpenFileDialog())
            {

                d.IsFolderPicker = true;
                d.EnsureReadOnly = true;
                d.AllowNonFileSystemItems = false;
                d.Title = "Folder Select";

                if (defPath.ToDir() != null)
                    d.InitialDirectory = defPath;
                else
                    d.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);

                if (d.ShowDialog(owner.Handle) != CommonFileDialogResult.Ok)
                    return "";

                return d.FileName;

            }

        }



        public static bool IsUnitTestExecuting
        {
            get
            {

                // Each test compares upper-cased executable names, so matching ignores case; some
                // test hosts match by prefix, the two testhost x86 names only exactly.
                if (Path.GetFileName(Application.ExecutablePath).ToUpper().StartsWith("vstest.executionengine.".ToUpper()))
                    return true;

                if (Path.GetFileName(Application.ExecutablePath).ToUpper().StartsWith("JetBrains.RESHARPER.TASKRUNNER.".ToUpper()))
                    return true;

                if (Path.GetFileName(Application.ExecutablePath).ToUpper() == "TESTHOST.X86.EXE".ToUpper())
                    return true;

                if (Path.GetFileName(Application.ExecutablePath).ToUpper() == "TESTHOST.NET48.X86.EXE".ToUpper())
                    return true;

                if (Path.GetFileName(Application.ExecutablePath).ToUpper().StartsWith("RESHARPERTESTRUNNER".ToUpper()))
                    return true;

                return false;
            }
        }



        public static bool CheckAppSingleRun()
        {
            // Two seconds is the default wait.
            return CheckAppSingleRun(2.Sec());
        }

        public static bool CheckAppSingleRun(TimeSpan timeout)
        {

            // Matching by process name counts every running instance of this executable, including
            // this one, hence the test for at most one.
            var stThisProcess = Process.GetCurrentProcess().ProcessName;

            // The loop ends once no other instance remains; if the timeout passes first it throws
            // with resource message 1, and Skin.ExceptionResult turns the action's outcome into
            // the returned bool.
            return Skin.ExceptionResult(new Action(() =>
            {

                var sw = Stopwatch.StartNew();
                while (true)
                {

                    if (Process.GetProcessesByName(stThisProcess).Length <= 1)
                        break;

                    if (sw.Elapsed > timeout)
                        throw new Exception(ResStr(1));

                    (100).MSec();

                }

            }));

        }



        private static void TestWindowsAPICodePackEnabled()
        {
            try
            {
                TestWindowsAPICodePackEnabled2();
                IsWindowsAPICodePackEnabled = true;
            }
            catch
            {
                IsWindowsAPICodePackEnabled = false;
            }
        }

        /// <summary>
        /// Kept as its own method so that a failure to load the types it references surfaces when
        /// this method is compiled and run, inside the caller's try block.
        /// </summary>
        private static void TestWindowsAPICodePackEnabled2()
        {
            using (new CommonOpenFileDialog())
            {
            }
        }



        public static bool Contains<T>(T value, params T[] values)
        {
            // Uses default equality; an empty values array gives false.
            return Array.IndexOf(values, value) != -1;
        }



        public static string ExeDir
        {
            get { return Path.GetDirectoryName(Program.ExecutablePath); }
        }



        /// <summary>
        /// Each random helper forwards to RandomMixIn with the shared Rnd.
        /// </summary>
        public static T GetRandom<T>(Range<T> range) where T : struct, IComparable<T>
        {
            return RandomMixIn.Get(Utils.Rnd, range);
        }

        public static T GetRandom<T>(T min, T max) where T : struct, IComparable<T>
        {
            return RandomMixIn.Get(Utils.Rnd, min, max);
        }

        public static T GetRandom<T>(T min, T max, T step) where T : struct, IComparable<T>
        {
            return RandomMixIn.Get(Utils.Rnd, min, max, step);
        }

        public static T[] GetRandoms<T>(int count, Range<T> range) where T : struct, IComparable<T>
        {
            return RandomMixIn.GetArray(Utils.Rnd, count, range);
        }

        public static T[] GetRandoms<T>(int count, T min, T max) where T : struct, IComparable<T>
        {
            return RandomMixIn.GetArray(Utils.Rnd, count, min, max);
        }

        public static T[] GetRandoms<T>(int count, T min, T max, T step) where T : struct, IComparable<T>
        {
            return RandomMixIn.GetArray(Utils.Rnd, count, min, max, step);
        }

        public static T GetRandomByCenter<T>(T center, double ampRatio) where T : struct, IComparable<T>
        {
            return RandomMixIn.GetByCenter(Utils.Rnd, center, ampRatio);
        }



        public static void Swap<T>(ref T value1, ref T value2)
        {
            var w = value1;
            value1 = value2;
            value2 = w;
        }



        /// <summary>
        /// Rounds to a multiple of 10^(integer digits - digit). Example: 12345 with digit 2 has 5
        /// integer digits, so the step is 1000 and 12.345 rounds to 12000. Decimal Math.Round
        /// rounds midpoints to even, so 12500 also gives 12000.
        /// </summary>
        public static T RoundBySignificantDigit<T>(T value, int digit, bool integerRound = true)
        {

            try
            {

                var dValue = System.Convert.ToDecimal(value);
                var intVal = Math.Floor(Math.Abs(dValue));
                var intLen = intVal.ToString().Length;
                // Without this, a value below 1 would count "0" as one digit; with it, 0.01234 and
                // digit 2 use step 0.01 and give 0.01.
                if (intVal == 0) intLen = 0;
                var xValue = (decimal)Math.Pow(10, intLen - digit);

                // With integerRound false the step is capped at 1, so 12345 with digit 2 stays
                // 12345.
                if (!integerRound && xValue > 1) xValue = 1;

                return (T)Convert.ChangeType((Math.Round(dValue / xValue) * xValue), value.GetType());

            }
            catch
            {
                // Any conversion or overflow failure returns the input unchanged.
                return value;
            }

        }



        /// <summary>
        /// Calls should be paired with ResetTimePeriod using the same msec value.
        /// </summary>
        public static void SetTimePeriod(int msec)
        {
            timeBeginPeriod((uint)msec);
        }

        public static void ResetTimePeriod(int msec)
        {
            timeEndPeriod((uint)msec);
        }



        public static int GetDecimalPlaces<T>(T value) where T : struct, IComparable<T>
        {

            var value2 = System.Convert.ToDecimal(value);
            // Example: 1.2500 prints as "1.2500", trims to "1.25" and gives 2; 2.0 trims to "2."
            // and gives 0. Whole numbers such as 100 lose trailing zeros but have no point, so
            // they also give 0.
            var valStr = value2.ToString(CultureInfo.InvariantCulture).TrimEnd('0');

            var index = valStr.IndexOf('.');
            if (index == -1) return 0;
            return valStr.Substring(index + 1).Length;

        }



        /// <summary>
        /// Example: "C:\Data\a\b.txt" with "c:\data" becomes "a\b.txt"; the prefix match ignores
        /// case, and a null source becomes "".
        /// </summary>
        public static string GetShortPath(string srcPath, string removePath)
        {
            var srcPath2 = srcPath ?? "";
            if (removePath != null && removePath.Length >= 1)
            {
                // The trailing separator makes "C:\Data" not match a sibling such as
                // "C:\Database".
                if (!removePath.EndsWith("\\"))
                    removePath += "\\";
                if (srcPath2.ToUpper().StartsWith(removePath.ToUpper()))
                    srcPath2 = srcPath2.Mid(removePath.Length);
            }
            // A leading backslash is removed, whether or not a prefix was stripped.
            if (srcPath2.StartsWith("\\"))
                srcPath2 = srcPath2.Mid(1);
            return srcPath2;
        }

        public static bool IsLinux
        {
            get
            {
                // Path.Combine joins with the platform separator, which is "/" on Unix-like
                // systems.
                var str = Path.Combine("1", "1");
                return str == "1/1";
            }
        }



        private static string ResStr(int no)
        {
            // Messages are looked up in the "Utils" section by number.
            return Program.ResStr.Get("Utils", no);
        }

    }


    /// <summary>
    /// Win32 extended window style values: WS_EX_NOPARENTNOTIFY and WS_EX_CONTROLPARENT.
    /// </summary>
    internal class ExStyle
    {
        public const int WsExNoParentNotify = 0x4;
        public const int WsExControlParent = 0x10000;
    }

}
