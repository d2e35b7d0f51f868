namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 消耗品管理情報の更新リクエストの処理結果の種類です。
    /// </summary>
    public enum UpdateExpendablePartsInfoErr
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
        /// 指定区分の消耗品管理情報無し
        /// </summary>
        NotFound = 2,

        /// <summary>
        /// 編集者を特定できない
        /// </summary>
        IndeterminateEditInfo = 3,

        /// <summary>
        /// 仕様書PDFなし
        /// </summary>
        NoSpecPdfFileFound = 4,
    }
}
