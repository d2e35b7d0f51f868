namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 消耗品管理情報の更新日時チェックリクエストの処理結果の種類です。
    /// </summary>
    public enum CheckExpendablePartsInfoEditedDateErr
    {
        /// <summary>
        /// リクエスト処理完了
        /// </summary>
        None = 0,

        /// <summary>
        /// 使用ロック中
        /// </summary>
        Locked = 1,

        /// <summary>
        /// 指定部品の管理情報なし
        /// </summary>
        NotFound = 2,

        /// <summary>
        /// 管理情報の登録ボタン押下から変更済み
        /// </summary>
        AlreadyEdited = 3,

        /// <summary>
        /// 指定部品の管理情報なし
        /// </summary>
        ExpendableDataNotFound = NotFound,

        /// <summary>
        /// 管理情報の登録ボタン押下から変更済み
        /// </summary>
        LastEditedDateDiff = AlreadyEdited,

        /// <summary>
        /// 編集者を特定できない
        /// </summary>
        IndeterminateEditInfo = 4,
    }
}
