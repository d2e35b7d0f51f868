namespace EvlaTix.AppDashBoardPlugin.DashboardMngs
{
    /// <summary>
    /// ダッシュボード管理の状態
    /// </summary>
    public enum MngStateType
    {
        /// <summary>ダッシュボード一覧</summary>
        AppList,
        /// <summary>既存ダッシュボードの編集</summary>
        ConfigEdit,
        /// <summary>新規ダッシュボードの編集</summary>
        NewConfigEdit,
        /// <summary>共有ファイルからの取込</summary>
        ImportShareConfig,
    }
}
