/*
 * Reads and writes Windows INI files through the kernel32 private-profile functions, supplying the
 * per-key get and set that IniBase needs plus listings of sections and section items. Instance
 * methods use the base's FullSection and mPath. The static GetValue and SetValue take the section
 * and path as arguments. Every read grows its buffer and retries while the result might have been
 * cut off.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Runtime.InteropServices;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device {
    /// <summary>
    /// Windows INI形式ファイル操作
    /// </summary>
    public class Ini : IniBase {
        /// <summary>
        /// Starting buffer size in characters; every read begins at this size and grows from it.
        /// </summary>
        const int mBufSize = 1024;

        /// <summary>
        /// The ANSI entry point with a StringBuilder is used for single values. The char[] overload
        /// below uses the CharSet.Auto entry for listings, whose results contain embedded NUL
        /// separators.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "GetPrivateProfileStringA")]
        private static extern uint GetPrivateProfileString(
            string lpApplicationName,
            string lpEntryName,
            string lpDefault,
            System.Text.StringBuilder lpReturnedString,
            uint nSize,
            string lpFileName);
        [DllImport("kernel32.dll", EntryPoint = "GetPrivateProfileString", CharSet = CharSet.Auto)]
        private static extern uint GetPrivateProfileString(
            string lpApplicationName,
            string lpEntryName,
            string lpDefault,
            char[] lpReturnedString,
            uint nSize,
            string lpFileName);

        [DllImport("kernel32.dll", EntryPoint = "WritePrivateProfileStringA")]
        private static extern uint WritePrivateProfileString(
            string lpApplicationName,
            string lpEntryName,
            string lpEntryString,
            string lpFileName);

        [DllImport("kernel32.dll", EntryPoint = "GetPrivateProfileSection", CharSet = CharSet.Auto)]
        private static extern uint GetPrivateProfileSection(
            string lpApplicationName,
            Char[] lpReturnedString,
            uint nSize,
            string lpFileName);


        /// <summary>
        /// On Linux this only logs a message, and construction still succeeds.
        /// </summary>
        public Ini(string path) : base(path) {
            Program.Init();

            if(Utils.IsLinux) {
                Log.Add("Ini is not support on Linux.", true);
            }
        }

        // 廃棄
        public override void Dispose() {
        }
        
        // 入出力



        /// <summary>
        /// ファイルからの値読込
        /// </summary>
        protected override void GetValue(string key, out string value, string defaultValue) {
            value = Ini.GetValue(FullSection, key, defaultValue, mPath);
        }
        public static string GetValue(string section, string key, string defaultValue, string path) {
            //パラメータ
            //lpApplicationName:キーの含まれるセクション名。
            //                  大文字と小文字は区別されない
            //lpEntryName:値を取得したいキー名。大文字と小文字は区別されない
            //lpDefault:指定したセクションまたはキーが見つからない場合に
            //          返される値
            //lpReturnedString:取得した文字列を格納するバッファ
            //nSize:取得する文字列の最大長さ
            //lpFileName:INIファイルのファイル名

            var bufSize = mBufSize;
            StringBuilder buf;
            while(true) {
                buf = new StringBuilder(bufSize);
                // The return value is ignored; truncation is judged from the buffer contents
                // instead.
                GetPrivateProfileString(section, key, defaultValue, buf, (uint)bufSize, path);

                // A result is treated as possibly truncated when twice its length reaches bufSize
                // - 1; the buffer is then quadrupled and the read retried. With 1024, a
                // 511-character value is accepted (1022), while a 512-character one (1024)
                // triggers a retry at 4096.
                if (buf.Length * 2 >= bufSize - 1) {
                    bufSize *= 4;
                } else { break; }
            }
            

            return buf.ToString();
        }


        /// <summary>
        /// ファイルへの値書込
        /// </summary>
        protected override void SetValue(string key, string value) {
            Ini.SetValue(FullSection, key, value, mPath);
        }
        public static void SetValue(string section, string key, string value, string path) {
            // WritePrivateProfileString returns 0 on failure, and the exception message is
            // resource string 1 formatted with the path.
            if(WritePrivateProfileString(section, key, value, path) == 0) {
                throw new Exception(string.Format(ResStr(1), path));
            }
        }
        
        private static string ResStr(int no) {
            return ResString.GetStr("Data_Ini", no);
        }


        /// <summary>
        /// セクション内のキーと値のペアを取得
        /// </summary>
        /// <returns></returns>
        public override Dictionary<string, string> GetItems() {
            var bufSize = mBufSize;
            var rows = new List<string>();
            while(true) {
                var buf = new char[bufSize];
                // The API returns the number of characters copied, excluding the final NUL, and
                // returns bufSize - 2 when the result was truncated. A smaller count is complete;
                // otherwise the buffer grows by mBufSize and the call is retried.
                var r = GetPrivateProfileSection(FullSection, buf, (uint)(bufSize), mPath);
                
                if(r < bufSize - 2) {

                    var Name = new string(buf, 0, (int)r);
                    if(string.IsNullOrEmpty(Name)) {
                        break;
                    }
                    // Entries come as "key=value" strings separated by single NULs. Trailing NULs
                    // are trimmed first so the split gives no empty final entry.
                    rows = new List<string>(Name.TrimEnd('\0').Split('\0'));
                    break;
                }
                bufSize += mBufSize;
            }

            var items = new Dictionary<string, string>();
            foreach(var row in rows) {
                // Each row is split at its first '='. Dictionary.Add throws if the same key
                // appears twice.
                var j = row.IndexOf('=');
                items.Add(StringMixIn.Left(row, j), StringMixIn.Mid(row, j + 1));
            }
            return items;
        }


        /// <summary>
        /// セクション一覧取得
        /// </summary>
        /// <returns></returns>
        public override List<string> GetSections() {
            var bufSize = mBufSize;
            while(true) {
                var buf = new char[bufSize];
                // Passing null for both section and key makes the API return every section name as
                // a NUL-separated list. A return of bufSize - 2 signals truncation.
                var r = GetPrivateProfileString(null, null, null, buf, (uint)(bufSize), mPath);

                if(r != bufSize - 2) {
                    //Charから文字列に変換
                    var Name = new string(buf, 0, (int)r);
                    if(string.IsNullOrEmpty(Name)) {
                        // A file with no sections, or one that does not exist, gives an empty
                        // list.
                        return new List<string>();
                    } else {
                        return new List<string>(Name.TrimEnd('\0').Split('\0'));
                    }
                } else {
                    bufSize += mBufSize;
                }
            }
        }
    }
}
