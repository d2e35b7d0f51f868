using Ralvero.Common.Data;
using Microsoft.Win32;
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Security.Principal;
using TaskScheduler;
using System.Windows.Forms;
using System.ServiceProcess;
using Ralvero;
using Ralvero.Common;
using System.Reflection;

#pragma warning disable CA1416 // プラットフォームの互換性を検証

namespace LoggerAdminFuncs
{
    static class Program
    {
        #region 定数

        #region ログ関連

        /// <summary>
        /// ログカテゴリー
        /// </summary>
        const string LogCategory = "LoggerAdmin";

        #endregion

        const string CreateStartupKey = "CreateStartup";
        const string CreateAliveMonitorStartupKey = "CreateAliveMonitorStartup";
        const string CreateOpcServerStartupKey = "CreateOpcServerStartup";
        /// <summary>
        /// 自動ログイン権限設定キー
        /// </summary>
        const string AutoLoginAuthorizationKey = "AutoLogin";
        /// <summary>
        /// パスワード変更制限解除キー
        /// </summary>
        const string PasswordChangeKey = "PasswordChange";
        /// <summary>
        /// SMB有効化キー
        /// </summary>
        const string SmbEnabledKey = "SmbEnable";
        /// <summary>
        /// IP変更キー
        /// </summary>
        const string ChangeIpKey = "ChangeIp";
        /// <summary>
        /// 実行ファイルのパスキー
        /// </summary>
        const string ExeFilePathKey = "ExePath";
        /// <summary>
        /// ファイアウォール設定キー
        /// </summary>
        const string FirewallKey = "Firewall";
        /// <summary>
        /// スリープ解除キー
        /// </summary>
        const string SleepOffKey = "SleepOff";
        /// <summary>
        /// OCX登録キー
        /// </summary>
        const string RegisterOcxKey = "RegisterOcx";
        /// <summary>
        /// テレネットクライアント関係キー
        /// </summary>
        const string TelnetClientKey = "TelnetClientOn";
        /// <summary>
        /// Windows OSアップデートキー
        /// </summary>
        const string WindowsUpdateKey = "WindowsUpdateExec";
        /// <summary>
        /// Windows OSアップデート for IoTキー
        /// </summary>
        const string WindowsUpdateIotKey = "WindowsUpdateIotExec";
        /// <summary>
        /// Ip変更許可キー
        /// </summary>
        const string IPChangeAllowKey = "IPChangeAllow";
        /// <summary>
        /// テレネットクライアント機能名
        /// </summary>
        const string TelnetClientFeatureName = "TelnetClient";
        /// <summary>
        /// EAS無効キー
        /// </summary>
        const string DeleteEasKey = "DeleteEas";
        /// <summary>
        /// ネットワーク探索有効キー
        /// </summary>
        const string SetNetworkDiscoveryEnabledKey = "SetNetworkDiscoveryEnabled";
        /// <summary>
        /// 共有フォルダキー
        /// </summary>
        const string ShareFolderKey = "ShareFolder";
        /// <summary>
        /// レジストリ文字列(AutoLogin)
        /// </summary>
        const string RegKeyAutoLogin = @$"SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon";
        /// <summary>
        /// レジストリ文字列(PasswordChange)
        /// </summary>
        const string RegKeyPasswordChange = @"Software\Microsoft\Windows\CurrentVersion\Policies\System";
        /// <summary>
        /// レジストリ文字列(IPChange)
        /// </summary>
        const string RegKeyIPChange = @"SYSTEM\CurrentControlSet\Services\Tcpip\Parameters\Interfaces";

        #region リソース文字列版

        /// <summary>
        /// リソース文字列
        /// </summary>
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        #endregion

        #endregion

        #region プロパティ

        internal const string SetUwfKey = "SetUwf";
        internal const string EnableLfsvcKey = "EnableLfsvc";
        internal const string SetScrollWidthKey = "SetScrollWidth";
        internal const string HttpHostEnabledKey = "HttpHostEnabled";

        /// <summary>
        /// ログ
        /// </summary>
        static internal Log Log { get; private set; } = null;
        /// <summary>
        /// 本プロセスが存在するフォルダ
        /// </summary>
        static string ExePath => Path.GetDirectoryName(Application.ExecutablePath);
        #endregion

        #region ログ追加

        /// <summary>
        /// ログの追加
        /// </summary>
        /// <param name="msg">メッセージ</param>
        /// <param name="err">エラーならtrue</param>
        static public void AddLog(string msg, bool err = false)
        {
            Log.Add(msg, err);
        }
        /// <summary>
        /// ログの追加
        /// </summary>
        /// <param name="category">タグ</param>
        /// <param name="msg">メッセージ</param>
        /// <param name="err">エラーならtrue</param>
        static public void AddLog(string category, string msg, bool err = false)
        {
            Log.Add(category, msg, err);
        }
        /// <summary>
        /// ログの追加
        /// </summary>
        /// <param name="method">メソッド情報</param>
        /// <param name="msg">メッセージ</param>
        /// <param name="err">エラーならtrue</param>
        static public void AddLog(MethodBase method, string msg, bool err = false)
        {
            Log.Add(method, msg, err);
        }
        #endregion

        #region メイン

        /// <summary>
        /// アプリケーションのメイン エントリ ポイントです。
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            Log? log = null;
            try
            {
                Application.EnableVisualStyles();
                Application.SetCompatibleTextRenderingDefault(false);

                log = new Log(ExePath + @"\Log")
                {
                    KeepDays = 10,
                    MaxSumSize = 1000000000,
                    FileNameFormat = "yyyyMMddHH"
                };
                log.StartLog();
                Log = log;

                AddLog("LoggerAdminFuncs Program Start : " + args.JoinStr(" "));

                var argsObj = new CommandLineArgs(args);

                #region logger用スタートアップ

                var createPath = argsObj.ValueOrDefault(CreateStartupKey, "");
                if (!createPath.IsNullOrEmpty())
                {
                    new LoggerStartUp().Create(createPath);
                }
                var createPath2 = argsObj.ValueOrDefault(CreateAliveMonitorStartupKey, "");
                if (!createPath2.IsNullOrEmpty())
                {
                    AliveMonitorStartUp.Create(createPath2);
                }
                var createPath3 = argsObj.ValueOrDefault(CreateOpcServerStartupKey, "");
                if (!createPath3.IsNullOrEmpty())
                {
                    new OpcServerStartUp().Create(createPath3);
                }
                #endregion

                #region regedit設定
                //自動ログイン権限
                if (argsObj.ContainsKey(AutoLoginAuthorizationKey))
                {
                    RegMng.ChangeEveryonePermission(RegistryHive.LocalMachine, RegKeyAutoLogin);
                }

                //パスワード変更権限
                if (argsObj.ContainsKey(PasswordChangeKey))
                {
                    //共通設定
                    RegMng.ChangeEveryonePermission(RegistryHive.CurrentUser, RegKeyPasswordChange);

                    //アカウント設定
                    foreach (var regKey in RegMng.GetUserKeys(RegKeyPasswordChange))
                    {
                        RegMng.ChangeEveryonePermission(RegistryHive.Users, regKey);

                    }
                }

                //IP変更権限
                if (argsObj.ContainsKey(IPChangeAllowKey))
                {
                    RegMng.ChangeEveryonePermission(RegistryHive.LocalMachine, RegKeyIPChange);
                }
                #endregion

                //SMB有効化
                if (argsObj.ContainsKey(SmbEnabledKey))
                {
                    SmbEnabledClass.Smb1Function(true);
                }
                //IpSet
                if (argsObj.ContainsKey(ChangeIpKey))
                {
                    IpSet(argsObj);
                }
                //ファイアウォール
                if (argsObj.ContainsKey(FirewallKey))
                {
                    SetFireWall(argsObj);
                }
                //スリープ解除
                if (argsObj.ContainsKey(SleepOffKey))
                {
                    SetNonSleep();
                }
                //ocx登録
                if (argsObj.ContainsKey(RegisterOcxKey))
                {
                    RegisterOcx(argsObj);
                }
                //テレネットクライアント
                if (argsObj.ContainsKey(TelnetClientKey))
                {
                    var seq = new WindowsFeatureSeq();
                    seq.Function(true, TelnetClientFeatureName);
                }
                //windowsOSアップデート(IoT用)
                if (argsObj.ContainsKey(WindowsUpdateIotKey))
                {
                    WindowsUpdateSeq.WindowsUpdateForIotDevice();
                }
                //windowsOSアップデート
                if (argsObj.ContainsKey(WindowsUpdateKey))
                {
                    WindowsUpdateSeq.WindowsUpdateForTablet();
                }
                //EASの無効化レジストリを削除する
                if (argsObj.ContainsKey(DeleteEasKey))
                {
                    RegMng.DeleteEasKey();
                }
                //ネットワーク探索の有効化
                if (argsObj.ContainsKey(SetNetworkDiscoveryEnabledKey))
                {
                    Ralvero.Valvario.KMC.Netsh.SetNetworkDiscoveryEnabled();
                }
                //共有フォルダ
                if (argsObj.ContainsKey(ShareFolderKey))
                {
                    ShareFolder(argsObj);
                }
                //読み出し専用メディアの設定
                if (argsObj.ContainsKey(SetUwfKey))
                {
                    UwfMng.SetUwf(argsObj);
                }
                //ココログ371529 位置情報を使用するアプリケーションの機能を有効にする
                if (argsObj.ContainsKey(EnableLfsvcKey))
                {
                    LfsvcMng.Enable();
                }

                if (argsObj.ContainsKey(SetScrollWidthKey))
                {
                    SetScrollWidth(argsObj);
                }

                if (argsObj.ContainsKey(HttpHostEnabledKey))
                {
                    SetHttpHostEnabled(argsObj);
                }
                AddLog("Program End");
            }
            catch (Exception e)
            {
                AddLog(e.Message);
            }
            finally
            {
                if (log != null)
                {
                    log.StopLog();
                }
            }

        }

        #endregion

        #region スリープ解除

        /// <summary>
        /// スリープ解除
        /// </summary>
        static public void SetNonSleep()
        {
            var psi = CreateHiddenProcess("powercfg", "-CHANGE -standby-timeout-ac 0");
            Process.Start(psi);
            psi = CreateHiddenProcess("powercfg", "-CHANGE -standby-timeout-dc 0");
            Process.Start(psi);
        }

        static ProcessStartInfo CreateHiddenProcess(string fileName, string args)
        {
            AddLog(Current.Method, fileName + " " + args);
            return new ProcessStartInfo(fileName, args)
            {
                WindowStyle = ProcessWindowStyle.Hidden,
            };
        }

        #endregion

        #region ファイアウォール関連
        /// <summary>
        /// ファイアウォール設定
        /// </summary>
        static void SetFireWall(CommandLineArgs argsObj)
        {
            var path = argsObj.ValueOrDefault(ExeFilePathKey, "");
            if (path.IsNullOrEmpty()) { return; }

            var fireStr = argsObj.ValueOrDefault(FirewallKey, "");

            var fireSets = fireStr.Split(",".ToArray());
            if (fireSets.Length == 0) { return; }

            FirewallSeq.Set(path, fireSets);
        }
        #endregion

        #region IP変更

        /// <summary>
        /// IP設定
        /// </summary>
        static void IpSet(CommandLineArgs argsObj)
        {
            var ipStr = argsObj.ValueOrDefault(ChangeIpKey, "");
            if (ipStr.IsNullOrEmpty()) return;

            var ipPairs = ipStr.Split(',');
            if (ipPairs.Length < 2) return;

            var ipMaskPair = new KeyValueList<string, string>();
            for (int i = 0; i < ipPairs.Length; i += 2)
            {
                ipMaskPair.Add(ipPairs[i], ipPairs[i + 1]);
            }

            IpConfigClass.SetIp(ipMaskPair);




        }

        #endregion

        #region ocx登録

        static void RegisterOcx(CommandLineArgs argsObj)
        {
            var ocxPath = argsObj.ValueOrDefault($"{RegisterOcxKey}", "");
            var ocxPath2 = ocxPath.RemoveBracket("\"");
            var ocxDir = ocxPath2.ToDir();
            foreach (var ocxFile in ocxDir.GetFiles("*.ocx"))
            {
                Process.Start("regsvr32", "/s " + ocxFile.FullName.AddBracket("\""));
            }
        }

        #endregion

        #region 共有フォルダ

        /// <summary>
        /// 共有フォルダ
        /// </summary>
        /// <param name="argsObj"></param>
        static void ShareFolder(CommandLineArgs argsObj)
        {
            //<共有名>,<フォルダパス>
            var folder = argsObj.ValueOrDefault($"{ShareFolderKey}", "").RemoveBracket("\"");

            var (name, path) = folder.SplitTwo(',');

            //ディレクトリがなければ作成しておく
            path.ToDir().Create();

            //引数に引用符が含まれる場合はコマンドに渡さない
            if ((name + path).Contains("\"")) { return; }

            //管理者で共有
            Process.Start(CreateHiddenProcess("net", $"share {name}=\"{path}\" /grant:everyone,full"))
                .WaitForExit(10000);
            //共有フォルダのアクセス権限を設定
            Process.Start(CreateHiddenProcess("icacls", "\"" + path + "\" /grant everyone:(OI)(CI)F"))
                .WaitForExit(10000);


        }

        #endregion

        static void SetScrollWidth(CommandLineArgs argsObj)
        {
            var scrollWidthStr = argsObj.ValueOrDefault(SetScrollWidthKey, "");
            if(scrollWidthStr.IsNullOrWhiteSpace()) { return; }
            int scrollWidth = scrollWidthStr.ToInt();
            scrollWidth = scrollWidth.ToBetween(-1000, -100);
            AddLog(Current.Method, new
            {
                scrollWidth
            }.GetDump() );
            Registry.SetValue( "HKEY_CURRENT_USER\\Control Panel\\Desktop\\WindowMetrics"
                , "ScrollWidth", scrollWidth.ToString()
                , RegistryValueKind.String );
            Registry.SetValue( "HKEY_CURRENT_USER\\Control Panel\\Desktop\\WindowMetrics"
                , "ScrollHeight", scrollWidth.ToString()
                , RegistryValueKind.String );

        }

        /// <summary>
        /// HTTPホストを全ユーザーで有効化
        /// </summary>
        /// <param name="argsObj"></param>
        static void SetHttpHostEnabled(CommandLineArgs argsObj)
        {
            AddLog(Current.Method, "");
            Ralvero.Valvario.KMC.Netsh.SetHttpHostAllUser();
        }
    }
}
