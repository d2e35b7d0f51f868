/*
 * Drives Windows Update through the COM API in two passes, and each method opens its own
 * UpdateSession. CheckUpdated searches for uninstalled software updates and keeps all of them in
 * SearchedCollection, which Download then fetches. CheckInstall repeats the same search but keeps
 * only the updates already downloaded, capped at MaxInstallNum, in InstallCollection, which
 * Install applies. Because these pairs share static state, each check must run before its matching
 * action. Install sets IsNeedRestart when a reboot is reported, and AddLog records every step.
 */
using Ralvero.Common.Data;
using System;
using WUApiLib;

namespace WindowsUpdateLib {
    /// <summary>
    /// Windowsアップデートを行うクラスです
    /// </summary>
    public static class WindowsUpdater {



        #region プロパティ



        /// <summary>
        /// インストールするアップデートのコレクションを取得または設定します
        /// </summary>
        private static UpdateCollection InstallCollection { get; set;}


        /// <summary>
        /// 更新が存在しているかを取得します
        /// </summary>
        public static bool IsExistUpdate { get; private set; }

        /// <summary>
        /// 再起動が必要かどうかを取得または設定します
        /// </summary>
        public static bool IsNeedRestart { get; set; }


        /// <summary>
        /// アップデートチェックを行ったアップデートのコレクションを取得または設定します
        /// </summary>
        private static UpdateCollection SearchedCollection { get; set; }


        /// <summary>
        /// 更新可能ファイル数を取得します
        /// </summary>
        public static int UpdateCount { get { return SearchedCollection?.Count ?? 0; } }


        /// <summary>
        /// Windowsアップデートセッションを取得または設定します
        /// </summary>
        private static UpdateSession Session { get; set; }

        #endregion プロパティ



        /// <summary>
        /// 最大インストール数を取得します
        /// </summary>
        private static int MaxInstallNum { get;  } =  100;


        /// <summary>
        /// ログをファイルに追記します
        /// </summary>
        private static void AddLog(string log) { 

            // Each message is written to the shared log and also echoed to the console, so every
            // step appears in both places.
            Ralvero.Common.Data.Log.Add(log, false);
            Console.WriteLine(log);

        }

        /// <summary>
        /// ダウンロード済みの更新ファイルがあるかどうかを調べます
        /// </summary>
        public static bool CheckInstall() {

            // A fresh session is created on each call, and at the end of the scan it is set back
            // to null.
            Session = new UpdateSession();
            AddLog("Windows Update Install Check Start");

            // ファイル検索
            var result = Session.CreateUpdateSearcher().Search("IsInstalled=0 and Type='Software' and AutoSelectOnWebSites=1");
            // On an empty search the method returns false without touching InstallCollection, so
            // Install keeps whatever an earlier check left there.
            if (result.Updates.Count == 0) {
                AddLog("Windows Update No File");
                return false;
            }

            // インストール用のコレクションを初期化
            InstallCollection = new UpdateCollection();

            // インストール可能ファイルチェック
            bool is_install_item = false;
            // Numbering starts at 1, so the check below stops after MaxInstallNum updates.
            int index = 1;
            foreach (IUpdate update in result.Updates) {

                // Only updates that are already downloaded can be installed, so updates that are
                // not downloaded are logged and skipped.
                if (update.IsDownloaded) {
                    is_install_item = true;
                    AddLog(index + ":" + update.Title + "(Downloaded)");

                    // インストールコレクションに入れる
                    InstallCollection.Add(update);

                } else {
                    AddLog(index + ":" + update.Title + "(Not downloaded)");
                }

                index++;

                // 一定数以上でストップ
                if (index > MaxInstallNum) {

                    // With MaxInstallNum at 100, this message also appears when exactly 100
                    // updates were found: index reaches 101 after the last one, before the loop
                    // would end on its own.
                    AddLog("Windows Update Install Over Max " + MaxInstallNum);
                    break;

                }

            }

            Session = null;

            // True means at least one downloaded update was queued. If every update is still
            // waiting for download, the result is false even though the search found updates.
            return is_install_item;
        }

        /// <summary>
        /// 更新ファイルがあるかどうかを調べます
        /// </summary>
        /// <returns>ダウンロードすべきファイルがあるかどうか</returns>
        public static bool CheckUpdated() {

            // The flag is cleared first, so it stays false whenever the search finds nothing.
            IsExistUpdate = false;
            Session = new UpdateSession();
            AddLog("Windows Update Download Check Start");

            // ファイル検索
            var result = Session.CreateUpdateSearcher().Search("IsInstalled=0 and Type='Software' and AutoSelectOnWebSites=1");

            // 未更新ファイルがなければ処理を抜ける
            if (result.Updates.Count == 0) {
                AddLog("Windows Update No Download");
                // An empty collection, not null, is stored so that UpdateCount reports 0 instead
                // of keeping an earlier count.
                SearchedCollection = new UpdateCollection();
                return false;
            }

            // ダウンロード用のコレクションを初期化
            SearchedCollection = new UpdateCollection();

            // ダウンロード可能ファイルチェック
            bool is_download_item = false;
            int index = 1;
            // Unlike CheckInstall, this loop has no cap, and it puts every update into
            // SearchedCollection whether or not it is downloaded.
            foreach (IUpdate update in result.Updates) {

                if (update.IsDownloaded) {
                    AddLog(index + ":" + update.Title + "(Downloaded)");
                } else {
                    AddLog(index + ":" + update.Title + "(Not downloaded)");
                    is_download_item = true;
                }

                index++;

                // ダウンロードコレクションに入れる
                SearchedCollection.Add(update);
                // IsExistUpdate and the return value differ. Example: three updates, all
                // downloaded, gives IsExistUpdate true but a return value of false, because
                // nothing needs downloading.
                IsExistUpdate = true;

            }

            // セッションをクリア
            Session = null;


            return is_download_item;
        }

        /// <summary>
        /// ダウンロード処理を行います
        /// </summary>
        public static bool Download() {

            Session = new UpdateSession();
            bool is_download = false;
            AddLog("Windows Update Download Start");

            // アップデート可能ファイルをダウンロード
            var downloader = Session.CreateUpdateDownloader();
            // The collection comes from CheckUpdated, so that call must come first. Updates that
            // are already downloaded are passed to the downloader as well.
            downloader.Updates = SearchedCollection;
            // Only orcSucceeded yields true. orcSucceededWithErrors and orcInProgress fall to the
            // default branch and are logged as failed.
            switch (downloader.Download().ResultCode) {
                case OperationResultCode.orcSucceeded:
                    AddLog("Windows Update Download Succeeded");
                    is_download = true;
                    break;

                case OperationResultCode.orcFailed:
                    AddLog("Windows Update Download Failed");
                    break;

                case OperationResultCode.orcAborted:
                    AddLog("Windows Update Download Aborted");
                    break;

                default:
                    AddLog("Windows Update Download Failed");
                    break;

            }

            Session = null;

            return is_download;
        }

        /// <summary>
        /// インストール処理を行います
        /// </summary>
        public static bool Install() {

            Session = new UpdateSession();

            bool is_install = false;
            // Relies on CheckInstall having filled InstallCollection, so only updates that were
            // downloaded at that check get installed.
            if (InstallCollection.Count > 0) {

                //インストール開始
                AddLog("Windows Update Install Start");
                var installer = Session.CreateUpdateInstaller();
                installer.Updates = InstallCollection;
                var result = installer.Install();
                switch (result.ResultCode) {
                    case OperationResultCode.orcSucceeded:
                        AddLog("Windows Update Install Succeeded");
                        is_install = true;
                        break;

                    case OperationResultCode.orcFailed:
                        AddLog("Windows Update Install Failed");
                        break;

                    case OperationResultCode.orcAborted:
                        AddLog("Windows Update Install Aborted");
                        break;

                    default:
                        AddLog("Windows Update Install Failed");
                        break;
                }

                // The reboot flag is read whatever the result code, so a failed or aborted install
                // can still set IsNeedRestart.
                if (result.RebootRequired) {
                    AddLog("Windows Update Install Reboot Required");
                    // This class only ever sets IsNeedRestart to true and never clears it, so it
                    // stays true across later calls until the caller resets it through the public
                    // setter.
                    IsNeedRestart = true;
                } else {
                    AddLog("Windows Update Install Not Reboot Required");
                }


            } else {
                AddLog("Windows Update Install Cancel: No Download");
            }


            Session = null;

            return is_install;
        }

      

        /// <summary>
        /// サービスの復元を待つ時間を取得または設定します
        /// </summary>
        private static TimeSpan WaitForService { get; set; } = new TimeSpan(0, 3, 0);

    }
}
