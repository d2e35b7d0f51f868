namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 消耗品管理情報の削除リクエストの処理結果の種類です。
    /// </summary>
    public enum DeleteExpendablePartsInfoErr
    {
        /// <summary>
        /// リクエスト処理完了
        /// </summary>
        None = 0,

        /// <summary>
        /// 指定区分の消耗品管理情報無し
        /// </summary>
        NotFound = 1,

        /// <summary>
        /// 使用ロック中
        /// </summary>
        Locked = 2,

        /// <summary>
        /// 他ユーザーの管理情報
        /// </summary>
        Improper = 3,

        /// <summary>
        /// 中断データとして削除済み
        /// </summary>
        SuspensionDataDeleted = 4,
    }
}
