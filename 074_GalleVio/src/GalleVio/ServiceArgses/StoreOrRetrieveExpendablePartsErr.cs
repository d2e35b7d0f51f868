namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 消耗品管理情報の入庫・出庫リクエストの処理結果の種類です。
    /// </summary>
    public enum StoreOrRetrieveExpendablePartsErr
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
        /// 指定区分の在庫情報無し
        /// </summary>
        NotFound = 2,

        /// <summary>
        /// 在庫過不足
        /// </summary>
        RangeOver = 3,

        /// <summary>
        /// 同時操作と競合
        /// </summary>
        Versus = Locked,

        /// <summary>
        /// 他ユーザーの在庫情報
        /// </summary>
        Improper = 4,

        /// <summary>
        /// 在庫過不足（現在の在庫数を返す）
        /// </summary>
        LackAppend = RangeOver,
    }
}
