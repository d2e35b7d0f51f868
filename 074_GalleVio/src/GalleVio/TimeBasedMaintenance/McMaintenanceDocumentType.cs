using Ralvero.Common.Data;

namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>
    /// 機械保全のドキュメントファイルの種類です。
    /// </summary>
    public enum McMaintenanceDocumentType
    {
        /// <summary>
        /// 取扱説明書
        /// </summary>
        [KeyValue("Name", 1)]
        Manual = 0,

        /// <summary>
        /// 点検設定用帳票テンプレート
        /// </summary>
        [KeyValue("Name", 2)]
        ReportTemplate = 1,

        /// <summary>
        /// 定期点検報告書
        /// </summary>
        [KeyValue("Name", 3)]
        Report = 2,

        /// <summary>
        /// 見積書
        /// </summary>
        [KeyValue("Name", 4)]
        Quotation = 3,
    }
}
