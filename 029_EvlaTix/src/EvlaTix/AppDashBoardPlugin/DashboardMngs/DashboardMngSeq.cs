/*
 * Drives the dashboard management screen: it holds the screen's mode and the app config being
 * edited, and applies user actions to the viewer-wide Config. ShowForm keeps one instance in the
 * static Seq and opens an MngMainForm bound to it. EditApp, NewApp and AddDashboard fill
 * EditedConfig, set SeqState and call AppEditStart, which takes a snapshot and redraws the form
 * for that state. EditEnd stores or discards the edit and returns to the list state. Copy, delete
 * and reorder change Config directly, and OnChanged then notifies listeners, writes the config
 * file and rebuilds the viewer's app menu.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits;
using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs;

/// <summary>
/// ダッシュボード管理のシーケンスを担当します。
/// </summary>
/// <remarks>
/// 実装での Seq パターンとは？
/// UI 表示以外の処理を、Form から分離して責務を明確化するパターン。
/// Excel マクロでフォームを書いたことがあれば、Seq は標準モジュールの
/// コール処理のような役割です。
/// </remarks>
public class DashboardMngSeq
{
    /// <summary>
    /// 編集中の構成設定。
    /// </summary>
    internal DashboardAppConfig EditedConfig { get; set; } = new();

    /// <summary>
    /// 編集中の構成設定（変更前の状態）。
    /// </summary>
    /// <remarks>
    /// 編集開始時に、編集前の構成設定を保存しておきます。
    /// フォームを閉じるときに EditedConfigSrc と EditedConfig を比較して、変更が発生していたら、
    /// ユーザに変更保存するかどうか問い合わせを行います。
    /// </remarks>
    public DashboardAppConfig EditedConfigSrc { get; set; } = new();

    /// <summary>
    /// ビューアの全体構成。
    /// </summary>
    public Config Config => ViewerPlugin.Config;

    /// <summary>
    /// このシーケンスの状態が変化したときに発生。
    /// </summary>
    public event EventHandler Changed;

    /// <summary>
    /// 状態。
    /// </summary>
    internal MngStateType SeqState { get; private set; }

    /// <summary>
    /// 管理フォーム。
    /// </summary>
    private MngMainForm Form { get; set; }

    /// <summary>
    /// 現在のタブページのページ番号。
    /// </summary>
    public int CurrentTabPageNo { get; set; }

    /// <summary>
    /// 指定したアプリを編集モードにします。
    /// </summary>
    public void EditApp(DashboardAppConfig appConfig)
    {
        // EditedConfig keeps its own object and is filled by CopyFrom instead of holding
        // appConfig, so the stored entry is written only in EditEnd.
        this.EditedConfig.CopyFrom(appConfig);
        this.SeqState = MngStateType.ConfigEdit;
        this.AppEditStart();
    }

    /// <summary>
    /// 新規登録モードに移行します。
    /// </summary>
    public void NewApp(DashboardAppShareConfig shareConfig = null)
    {
        // A fresh object is created each time, so nothing from an earlier edit carries over.
        this.EditedConfig = new DashboardAppConfig();

        // 共有データからの登録あり。
        var withShareConfig = shareConfig != null;
        if (withShareConfig)
        {
            this.EditedConfig.CopyFrom(shareConfig.AppConfig);
        }

        // SeqState must be set before AppEditStart, because the form's DrawAndInit picks the edit
        // or list view from it.
        this.SeqState = withShareConfig
            ? MngStateType.ImportShareConfig
            : MngStateType.NewConfigEdit;
        this.AppEditStart();
    }

    /// <summary>
    /// 新規登録モードに移行します。
    /// </summary>
    /// <param name="appType">編集の基本となるアプリタイプ。</param>
    private void NewAppWithAppType(DashboardAppType appType)
    {
        this.EditedConfig = new DashboardAppConfig();
        // The new config already holds one app of the given type on the current tab page.
        this.EditedConfig.AddApp(appType, this.CurrentTabPageNo);

        this.SeqState = MngStateType.NewConfigEdit;
        this.AppEditStart();
    }

    /// <summary>
    /// アプリの編集/新規登録作業を開始します。
    /// </summary>
    private void AppEditStart()
    {
        // 比較確認用。
        this.EditedConfigSrc.CopyFrom(this.EditedConfig);
        // Needs Form, which only Show creates; DrawAndInit initializes the view that matches
        // SeqState.
        this.Form.DrawAndInit();
    }

    /// <summary>
    /// アプリの編集/新規登録作業を終了します。
    /// </summary>
    /// <param name="closedByCancel">true: 編集内容を保存しない。</param>
    public void EditEnd(bool closedByCancel)
    {
        if (!closedByCancel)
        {
            // For an edit this id is the key of the stored entry; both new-registration branches
            // replace it with the id returned by AddDashboardAppConfig.
            string appId = this.EditedConfig.DashboardId;

            // お気に入り登録 ID リスト。
            List<string> favoriteIds = [];

            // NewConfigEdit stores a Copy of EditedConfig. ImportShareConfig stores a new config
            // filled from it and queues its id to be marked as favorite. Any other state
            // overwrites the stored entry that has the same DashboardId.
            this.SeqState.Switch()
                .Case(MngStateType.NewConfigEdit, () =>
                {
                    // 新規登録処理。
                    appId = this.Config.AddDashboardAppConfig(this.EditedConfig.Copy());
                })
                .Case(MngStateType.ImportShareConfig, () =>
                {
                    // 共有データ取込からの新規登録処理。

                    var appConfig = new DashboardAppConfig();
                    appConfig.CopyFrom(this.EditedConfig);
                    appId = this.Config.AddDashboardAppConfig(appConfig);
                    favoriteIds.Add(appId);
                })
                .Default(() =>
                {
                    // 変更保存。
                    this.Config.DashboardAppConfigs[this.EditedConfig.DashboardId]
                        .CopyFrom(this.EditedConfig);
                });

            // アイコン情報を作成。
            IconCreator.RefreshIcon(this.Config.DashboardAppConfigs[appId]);

            // Only a confirmed save notifies and writes; a cancel goes straight to the list state.
            this.OnChanged(favoriteIds);
        }

        // Returning to the list also resets the tab page to 0. The state is set before DrawAndInit
        // so that the list view is the one initialized.
        this.SeqState = MngStateType.AppList;
        this.CurrentTabPageNo = 0;

        this.Form.DrawAndInit();
    }


    /// <summary>
    /// 関連付けアプリ編集画面を表示します。
    /// </summary>
    /// <param name="editAppId">編集するアプリ指定 ID。</param>
    public void EditAppLink(string editAppId)
    {
        var form = new AppLinkForm(editAppId, this.EditedConfig);
        form.ShowDialog();
    }

    /// <summary>
    /// ダッシュボード管理フォームを表示します。
    /// </summary>
    public static void ShowForm()
    {
        // An MngMainForm that is already open is just activated; otherwise a new sequence replaces
        // the static Seq and opens its own form.
        if (Program.Viewer.IMainForm.ActivateMdiChild<MngMainForm>())
        {
            return;
        }

        Seq = new DashboardMngSeq();
        Seq.Show();
    }

    /// <summary>
    /// ダッシュボード管理フォームを表示して、表示処理を行うオブジェクト。
    /// </summary>
    public static DashboardMngSeq Seq { get; set; }

    /// <summary>
    /// フォームを表示します。
    /// </summary>
    private void Show()
    {
        // Form is created at most once per instance.
        if (this.Form != null) { return; }

        // メインフォームを UI に代入
        this.Form = new MngMainForm { Seq = this };
        // フォームイベントコードの設定。
        this.Form.FormClosing += Form_Closing;
        // ダッシュボード管理画面を MDI 子画面に表示する。
        Program.Viewer.AddChildForm(this.Form);
    }

    // フォームクローズイベント。
    private void Form_Closing(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// 指定したアプリを複製します。
    /// </summary>
    public void CopyApp(DashboardAppConfig appConfig)
    {
        // ResStr(1) is formatted with the app name to build the confirmation text.
        if (MsgBox.Show(ResStr(1).FormatStr(appConfig.Name),
                ResStr(2), MsgBoxButtons.OkCancel).IsOk())
        {
            var newConfig = appConfig.Copy();
            // The copy gets the ResStr(3) suffix so it can be told apart from its source in the
            // list.
            newConfig.Name += ResStr(3);
            this.Config.AddDashboardAppConfig(newConfig);
        }

        // Runs whether or not the user confirmed.
        this.OnChanged();
    }

    /// <summary>
    /// 指定したアプリを削除します。
    /// </summary>
    public void DeleteApp(DashboardAppConfig appConfig)
    {
        if (MsgBox.Show(ResStr(4).FormatStr(appConfig.Name),
                ResStr(5), MsgBoxButtons.OkCancel).IsOk())
        {
            this.Config.DeleteDashboardAppConfig(appConfig);
            Toast.Show(ResStr(6));

            // お気に入りに登録されていたら削除する。
            Program.Viewer.IMainForm.RemoveFavoriteApp(appConfig.DashboardId);
        }

        // Runs whether or not the user confirmed.
        this.OnChanged();
    }

    /// <summary>
    /// 指定したアプリの並びを1つ前に進めます。
    /// </summary>
    public void ForwardApp(DashboardAppConfig appConfig)
    {
        // Takes the last entry in the ordered list whose OrderNo is smaller and swaps the two
        // numbers. For example, with an ascending list of OrderNo 1, 4 and 9, moving 9 swaps it
        // with 4. When no entry is smaller, nothing changes.
        var preConfig = this.Config.OrderedDashboardAppConfigs
            .LastOrDefault(x => x.OrderNo < appConfig.OrderNo);

        if (preConfig != null)
        {
            (preConfig.OrderNo, appConfig.OrderNo) = (appConfig.OrderNo, preConfig.OrderNo);
        }

        this.OnChanged();
    }

    /// <summary>
    /// 指定したアプリは並びを1つ進めても良いですか？
    /// </summary>
    public bool CanForwardApp(DashboardAppConfig appConfig)
        => appConfig.OrderNo > this.Config.DashboardAppConfigs.Values.Min(x => x.OrderNo);

    /// <summary>
    /// 指定したアプリの並びを1つ後に戻します。
    /// </summary>
    public void BackwardApp(DashboardAppConfig appConfig)
    {
        // Mirror of ForwardApp: the first entry with a larger OrderNo swaps numbers with
        // appConfig.
        var nextConfig = this.Config.OrderedDashboardAppConfigs
            .FirstOrDefault(x => x.OrderNo > appConfig.OrderNo);

        if (nextConfig != null)
        {
            (nextConfig.OrderNo, appConfig.OrderNo) = (appConfig.OrderNo, nextConfig.OrderNo);
        }

        this.OnChanged();
    }

    /// <summary>
    /// 指定したアプリは並びを1つ戻しても良いですか？
    /// </summary>
    public bool CanBackwardApp(DashboardAppConfig appConfig)
        => appConfig.OrderNo < this.Config.DashboardAppConfigs.Values.Max(x => x.OrderNo);

    /// <summary>
    /// 変更されたことを通知し、アプリの一覧も変更します。
    /// </summary>
    /// <param name="favoriteIds">
    ///     お気に入り登録指定を行う ID の集合。
    ///     不要ならば null。
    /// </param>
    private void OnChanged(List<string> favoriteIds = null)
    {
        // Listeners are notified before the config file is written and the menu is rebuilt.
        this.Changed?.Invoke(this, EventArgs.Empty);

        // Config ファイルの書き込みを即行います。
        this.Config.Write();

        // Viewer の頭のアプリダッシュボードの一覧を変更する。

        var menuItems = this.Config.OrderedDashboardAppConfigs
            .ToList(x =>
            {
                // One menu item is built per stored config, in OrderedDashboardAppConfigs order.
                // Only ids in favoriteIds get Favorite set, and a null favoriteIds sets none.
                var menuItem = x.CreateMenuItem();
                // お気に入り登録要求が発生したときは、お気に入りへ登録する。
                if (favoriteIds?.Contains(x.DashboardId) == true)
                {
                    menuItem.Favorite = true;
                }

                return menuItem;
            });
        Program.Viewer.IMainForm.RefreshAppDashboardItems(menuItems);
    }

    /// <summary>
    /// アプリを追加。
    /// </summary>
    /// <param name="appType">アプリ。</param>
    public void AddDashboard(DashboardAppType appType)
    {
        // In an edit state the app is added to the config under edit on the current tab; otherwise
        // a new registration starts that already contains it.
        if (this.SeqState.IsEditState())
        {
            this.EditedConfig.AddApp(appType, this.CurrentTabPageNo);

            this.Form.RefreshEditAppList();
        }
        else
        {
            this.NewAppWithAppType(appType);
        }
    }

    /// <summary>
    /// 指定したダッシュボードのファイルを生成します。
    /// </summary>
    /// <param name="appConfig">ダッシュボードの構成設定。</param>
    public void MakeShareFile(DashboardAppConfig appConfig)
    {
        // Exports the stored config with the same DashboardId, not the passed object; an id
        // missing from Config returns with no output or message.
        var backupConfig = this.Config.DashboardAppConfigs.ValueOrDefault(appConfig.DashboardId);

        if (backupConfig is null) { return; }

        var shareConfig = new DashboardAppShareConfig { AppConfig = backupConfig };

        var isOk = ShareFileMngLib.OutputShareConfig(shareConfig);
        // A false result from OutputShareConfig shows the generic error box.
        if (!isOk) { Program.ShowErrMsgBox(); }
    }

    /// <summary>
    /// 指定した共有データファイルをインポートします。
    /// </summary>
    public void ImportShareFile(DashboardAppShareConfig shareConfig)
    {
        Skin.ExceptionMsg(() =>
        {
            // すでに指定されたデータがインポート済み。
            var backupAppId = shareConfig.AppConfig.DashboardId;
            // Both refusals go through Program.ThrowException inside Skin.ExceptionMsg: one for an
            // id already in Config, the other for an edit in progress.
            if (this.Config.DashboardAppConfigs.ContainsKey(backupAppId))
            {
                Program.ThrowException(ResStr(7));
            }

            // 編集モードなら取込しない。
            if (this.SeqState.IsEditState())
            {
                Program.ThrowException(ResStr(8));
            }

            // The import runs as a new registration that is saved at once. NewApp sets
            // ImportShareConfig, and EditEnd(false) stores the config, marks it as favorite and
            // returns to the list. Both calls redraw Form, so it must exist.
            NewApp(shareConfig);
            EditEnd(false);

            Toast.Show(ResStr(9));
        });
    }

    /// <summary>
    /// アプリ用リソース文字列取得。
    /// </summary>
    /// <param name="no">文字列 No。</param>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DashboardMngSeq), no);
}
