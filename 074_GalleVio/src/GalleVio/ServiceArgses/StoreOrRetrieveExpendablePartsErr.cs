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
    }
}
