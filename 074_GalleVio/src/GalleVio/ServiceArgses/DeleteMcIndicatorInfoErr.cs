namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// MC指標条件値の削除リクエストの処理結果の種類です。
    /// </summary>
    public enum DeleteMcIndicatorInfoErr
    {
        /// <summary>
        /// リクエスト処理完了
        /// </summary>
        None = 0,

        /// <summary>
        /// サーバー内で、MC指標条件インスタンス使用中
        /// </summary>
        Locked = 1,

        /// <summary>
        /// MC指標条件値が未登録
        /// </summary>
        NoExists = 2,

        /// <summary>
        /// MC指標条件を編集中
        /// </summary>
        Edited = 3,

        // The names the indicator editor uses
        Success = None,
        Used = Locked,
        NotFound = NoExists,
        Update = Edited,

    }
}
