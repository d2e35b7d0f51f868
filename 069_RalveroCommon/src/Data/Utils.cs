/*
 * Reads metadata from the entry assembly and runs a licence check once, in InfLibInner's static
 * constructor, which Init triggers. _AI exposes the entry assembly's path, an upper-case EXE file
 * name and its title, company, product and description attributes. Each of these returns "" when
 * InfLib.EntryAssembly is null. The check compares either a licence file next to the executable,
 * or a short key derived from that metadata, against expected values. Every failing test
 * overwrites errCode, so only the last failure is reported. Any nonempty code, or any exception,
 * leads to _SD.End being queued through Skin.Async.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Reflection;
using System.Diagnostics;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
    internal static class _AI {
        internal static string ExePath {
            get {
                if (InfLib.EntryAssembly == null) { return ""; } else {
                    return InfLib.EntryAssembly.Location;
                }
            }
        }
        internal static string ExeFileName {
            get {
                if (InfLib.EntryAssembly == null) { return ""; } else {
                    // ChangeExtension supplies the dot, so "App.dll" becomes "App.EXE".
                    return System.IO.Path.ChangeExtension(System.IO.Path.GetFileName(InfLib.EntryAssembly.Location), "EXE");
                }
            }
        }

        internal static string Title {
            get {
                if (InfLib.EntryAssembly == null) { return ""; } else {
                    return (InfLib.EntryAssembly.GetCustomAttributes(typeof(AssemblyTitleAttribute), true).GetFirst() as AssemblyTitleAttribute).Title;
                }
            }
        }
        internal static string Company {
            get {
                if (InfLib.EntryAssembly == null) { return ""; } else {
                    return (InfLib.EntryAssembly.GetCustomAttributes(typeof(AssemblyCompanyAttribute), true).GetFirst() as AssemblyCompanyAttribute).Company;
                }
            }
        }
        internal static string Product {
            get {
                if (InfLib.EntryAssembly == null) { return ""; } else {
                    return (InfLib.EntryAssembly.GetCustomAttributes(typeof(AssemblyProductAttribute), true).GetFirst() as AssemblyProductAttribute).Product;
                }
            }
        }
        /// <summary>
        /// Unlike the other properties, Comment catches any exception from the attribute lookup and
        /// returns "" instead.
        /// </summary>
        internal static string Comment {
            get {
                try {
                    if (InfLib.EntryAssembly == null) { return ""; } else {
                        return (InfLib.EntryAssembly.GetCustomAttributes(typeof(AssemblyDescriptionAttribute), true).GetFirst() as AssemblyDescriptionAttribute).Description;
                    }
                } catch {
                    return "";
                }
            }
        }
    }

    internal static class InfLibInner {
        /// <summary>
        /// A static constructor runs once, before the first access to any member of the class, so
        /// the first Init call is what starts the check.
        /// </summary>
        static InfLibInner() {
            try {
                // These pieces are concatenated further down into the expected company names, the
                // required library file name, and the host executable names that are compared
                // against.
                var s0 = "Sam";
                var s1 = "ple";
                var s2 = "works ";
                var s3 = "L";
                var s4 = "td.";

                var s5 = "Mic";
                var s6 = "ros";
                var s7 = "oft ";
                var s8 = "Co";
                var s9 = "rpor";
                var s10 = "ation";

                var s11 = "Jet";
                var s12 = "Bra";
                var s13 = "ins";

                var s14 = "JetB";
                var s15 = "rai";
                var s16 = "ns s.";
                var s17 = "r.o.";

                var s = "INFL";
                var r = "IB40.DLL";

                var exeFile = @"DEV";
                var exeFiles = @"ENV";

                var tmp = @".EXE";

                var tvx = @"vstest";
                var tvx1 = @".execut";
                var tvx2 = @"ionengine.";

                var TSB = @"JET";
                var TSE = @"BRA";
                var TSD = @"INS";

                var sb = "RESHA";
                var se = "RPER.";
                var sd = "TASKR";
                var sf = "UNNER.";

                //■不正利用禁止コード シリアル
                var t0 = StringMixIn.ToDateTime(
                    StringMixIn.Left(
                        System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).Comments,
                        10
                    )
                );
                // t0, above, is parsed from the first ten characters of this library's
                // file-version comments. t1 is taken from the entry assembly's description using
                // StringMixIn.Mid at 11 and is compared with the derived key.
                var t1 = StringMixIn.Mid(_AI.Comment, 11);
                // The order of this list matters, because the branches below refer to entries by
                // index 0 to 3.
                var companyTests = new List<string>();
                companyTests.Add(s0 + s1 + s2 + s3 + s4);
                companyTests.Add(s5 + s6 + s7 + s8 + s9 + s10);
                companyTests.Add(s14 + s15 + s16 + s17);
                companyTests.Add(s11 + s12 + s13);

                var errCode = "";
                //アセンブリが所定の場所に存在するか
                var NL = System.Reflection.Assembly.GetAssembly(typeof(Program)).Location.ToUpper();
                // Code 1 is set when the assembly containing Program was not loaded from a path
                // that, upper-cased, ends with the expected DLL name. The path itself is appended
                // to the code.
                if (!(NL.EndsWith(s + r))) { errCode = "1 " + NL; }


                // In debug builds, code 2 is set once more than six months have passed since t0,
                // and code 3 is set while t0 is still in the future.
                if (Program.IsDebug) {
                    //一定期間で失効
                    if ((DateTime.Now - t0.AddMonths(6)).TotalSeconds > 0) { errCode = "2"; }
                }
                if (Program.IsDebug) {
                    if ((DateTime.Now - t0).TotalSeconds < 0) { errCode = "3"; }
                }

                // If a licence file exists, its entire text must equal GetKeyCode2's output
                // exactly. Codes 4 and 5 mark an empty generated or stored value, and code 6 marks
                // a mismatch.
                if (KeyCodeFileExists) {
                    var s1b = GetKeyCode2(); if (StringMixIn.IsNullOrWhiteSpace(s1b)) { errCode = "4"; }
                    var s2b = ReadKeyCodeFile(); if (StringMixIn.IsNullOrWhiteSpace(s2b)) { errCode = "5"; }
                    if (s1b != s2b) { errCode = "6"; }
                } else {
                    // Without a licence file, the company decides the rule. For the first listed
                    // company, the derived key must equal t1 and must not be blank. For the
                    // others, the running executable must be one of the named hosts. Any other
                    // company gets code 12.
                    var id = GetKeyCode1();
                    if (companyTests[0] == _AI.Company) {
                        if (id != t1) { errCode = "7"; }
                        if (StringMixIn.IsNullOrWhiteSpace(id)) { errCode = "8"; }
                    } else if (companyTests[1] == Application.CompanyName) {
                        if (!(Path.GetFileName(Application.ExecutablePath).ToUpper() == exeFile + exeFiles + tmp
                          || Path.GetFileName(Application.ExecutablePath).ToUpper().StartsWith((tvx + tvx1 + tvx2).ToUpper())
                          || Application.ExecutablePath.ToUpper().Contains("MICROSOFT")
                          || Path.GetFileName(Application.ExecutablePath).ToUpper() == "TESTHOST.X86.EXE")) { errCode = "9"; }
                    } else if (companyTests[2] == Application.CompanyName) {
                        if (!(Path.GetFileName(Application.ExecutablePath).ToUpper().Contains(TSB + TSE + TSD)
                          || Path.GetFileName(Application.ExecutablePath).ToUpper().Contains("RESHARPERTESTRUNNER")
                          )) { errCode = "10"; }
                    } else if (companyTests[3] == Application.CompanyName) {
                        if (!(Path.GetFileName(Application.ExecutablePath).ToUpper().Contains(sb + se + sd + sf))) { errCode = "11"; }
                    } else { errCode = "12"; }
                }
                // An empty errCode means every test passed. Otherwise End is called later through
                // Skin.Async rather than inside the static constructor.
                if (errCode != "") { Skin.Async(() => { _SD.End(errCode); }); }
            } catch {
                // Any exception during the checks is reported as code "-1".
                Skin.Async(() => { _SD.End("-1"); });
            }
        }
        /// <summary>
        /// Has no body; calling it is what makes the static constructor run.
        /// </summary>
        internal static void Init() {
        }

        //不正実行防禦－－－－
        /// <summary>
        /// A
        /// </summary>
        /// <returns></returns>
        private static string GetKeyCode1() {
            // Encrypts the upper-cased "Company,Product,Title,ExeFileName" with resource string 0.
            // It then XORs the ASCII bytes of the result in 8-byte blocks into a single 64-bit
            // value; bytes after the last whole block are not used. Returns "" when there is no
            // entry assembly.
            string s = ResStr(0);
            string ret = "";
            if (InfLib.EntryAssembly != null) {
                ret = CryptoString.Encrypto((_AI.Company + "," + _AI.Product + "," + _AI.Title + "," + _AI.ExeFileName).ToUpper(), s);
                byte[] bytes = Encoding.ASCII.GetBytes(ret);
                ulong code = 0;
                for (int i = 0; i < bytes.Length / 8; i++) {
                    code = code ^ BitConverter.ToUInt64(bytes, i * 8);
                }

                // Eight bytes encode to twelve Base64 characters ending in one "=", which becomes
                // a space, and Left keeps the first eight characters.
                ret = Convert.ToBase64String(BitConverter.GetBytes(code));
                ret = ret.Replace(@"\", @" ");
                ret = ret.Replace("=", @" ");
                ret = StringMixIn.Left(ret, 8);
            }
            return ret;
        }


        /// <summary>
        /// B：スプリットロングキー
        /// </summary>
        /// <returns></returns>
        private static string GetKeyCode2() {
            // Repeats the upper-cased metadata string, joined by "|", until it is at least 2000
            // characters long, then encrypts all of it with resource string 1. For example, a
            // 300-character target needs seven copies, giving 300 + 6*301 = 2106 characters.
            string s = ResStr(1);
            string ret = "";
            if (InfLib.EntryAssembly != null) {
                string target = _AI.Company + "," + _AI.Product + "," + _AI.Title + "," + _AI.ExeFileName;
                target = target.ToUpper();
                string tmp = target;
                while (tmp.Length < 2000) {
                    tmp += @"|" + target;
                }
                ret = CryptoString.Encrypto(tmp, s);
            }
            return ret;
        }
        #region Getters

        private static bool KeyCodeFileExists { get { return File.Exists(KeyCodePath); } }

        private static string ReadKeyCodeFile() {
            // The whole file text is returned, including any trailing newline, and the comparison
            // above does not trim it.
            return File.ReadAllText(KeyCodePath);
        }

        /// <summary>
        /// The licence file path is the executable's full path with ".licence" appended, for
        /// example "App.exe.licence".
        /// </summary>
        private static string KeyCodePath {
            get {
                var licenc = "li";
                var licenc2 = "cen";
                var licenc3 = "ce";
                return _AI.ExePath + "." + licenc + licenc2 + licenc3;
            }
        }
        #endregion


        private static string ResStr(int no) {
            // Looks up numbered strings in the "InfLibInner" resource group through ResString.
            return ResString.GetStr("InfLibInner", no);
        }
    }
    //▲不正実行防禦－－－－
}
