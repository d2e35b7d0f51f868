using Ralvero.Common.Data.EPPlus;
using OfficeOpenXml;
using System;

namespace EvlaTix.ProductionPlanPlugin
{
    /// <summary>
    /// Excelシートセル参照の保持
    /// </summary>
    class PlanExcelCellReferences : EPPlusCellReferences
    {
        /// <summary>
        /// ブック参照値
        /// </summary>
        /// <param name="book"></param>
        public PlanExcelCellReferences(ExcelWorkbook book) : base(book)
        {
        }

        /// <summary>
        /// 出力日
        /// </summary>
        public EPPlusCellReference OutputDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 設備ID
        /// </summary>
        public EPPlusCellReference McId { get; } = new EPPlusCellReference();

        /// <summary>
        /// 設備名称
        /// </summary>
        public EPPlusCellReference McName { get; } = new EPPlusCellReference();

        /// <summary>
        /// 設備名称(正式名)
        /// </summary>
        public EPPlusCellReference McFullName { get; } = new EPPlusCellReference();

        /// <summary>
        /// 言語
        /// </summary>
        public EPPlusCellReference Language { get; } = new EPPlusCellReference();

        /// <summary>
        /// 計画ID
        /// </summary>
        public EPPlusCellReference PlanId { get; } = new EPPlusCellReference();

        /// <summary>
        /// オーダ番号
        /// </summary>
        public EPPlusCellReference OrderNo { get; } = new EPPlusCellReference();

        /// <summary>
        /// 得意先
        /// </summary>
        public EPPlusCellReference Client { get; } = new EPPlusCellReference();

        /// <summary>
        /// 部品名称
        /// </summary>
        public EPPlusCellReference PartsName { get; } = new EPPlusCellReference();

        /// <summary>
        /// 部品番号
        /// </summary>
        public EPPlusCellReference PartsNo { get; } = new EPPlusCellReference();

        /// <summary>
        /// 工程名称
        /// </summary>
        public EPPlusCellReference ProcessName { get; } = new EPPlusCellReference();

        /// <summary>
        /// 稼働モード
        /// </summary>
        public EPPlusCellReference IntensityMode { get; } = new EPPlusCellReference();

        /// <summary>
        /// 計画数合計
        /// </summary>
        public EPPlusCellReference TotalPlanCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// 完成日
        /// </summary>
        public EPPlusCellReference DeliveryDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 排出日
        /// </summary>
        public EPPlusCellReference FinishDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 搬入日
        /// </summary>
        public EPPlusCellReference ArrivalDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 着手日
        /// </summary>
        public EPPlusCellReference StartDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 期限日
        /// </summary>
        public EPPlusCellReference ExpirationDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 完了数合計
        /// </summary>
        public EPPlusCellReference TotalFinishCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// NG数合計
        /// </summary>
        public EPPlusCellReference TotalNgCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// 自動運転時間
        /// </summary>
        public EPPlusCellReference AutoProcessMinute { get; } = new EPPlusCellReference();

        /// <summary>
        /// 停止時間
        /// </summary>
        public EPPlusCellReference StopInPrgMinute { get; } = new EPPlusCellReference();

        /// <summary>
        /// 初段取時間
        /// </summary>
        public EPPlusCellReference FirstSetupMinute { get; } = new EPPlusCellReference();

        /// <summary>
        /// 段取時間
        /// </summary>
        public EPPlusCellReference LastSetupMinute { get; } = new EPPlusCellReference();

        /// <summary>
        /// 予備率
        /// </summary>
        public EPPlusCellReference SpareRate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 備考
        /// </summary>
        public EPPlusCellReference Comment { get; } = new EPPlusCellReference();

        /// <summary>
        /// 進捗
        /// </summary>
        public EPPlusCellReference Progress { get; } = new EPPlusCellReference();

        /// <summary>
        /// 備考(所計)
        /// </summary>
        public EPPlusCellReference SumComment { get; } = new EPPlusCellReference();

        /// <summary>
        /// 備考(日計)
        /// </summary>
        public EPPlusCellReference DaySumComment { get; } = new EPPlusCellReference();

        /// <summary>
        /// 日付(日計)
        /// </summary>
        public EPPlusCellReference DaySumDate { get; } = new EPPlusCellReference();

        /// <summary>
        /// 備考(計画計)
        /// </summary>
        public EPPlusCellReference PlanSumComment { get; } = new EPPlusCellReference();

        /// <summary>
        /// 計画数(日計)
        /// </summary>
        public EPPlusCellReference DayPlanCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// 完了数(日計)
        /// </summary>
        public EPPlusCellReference DayFinishCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// NG数(日計)
        /// </summary>
        public EPPlusCellReference DayNgCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// 修正数(日計)
        /// </summary>
        public EPPlusCellReference DayCorrectCount { get; } = new EPPlusCellReference();

        /// <summary>
        /// 計画時間(日計)
        /// </summary>
        public EPPlusCellReference DayPlanMinute { get; } = new EPPlusCellReference();

        /// <summary>
        /// 完了時間(日計)
        /// </summary>
        public EPPlusCellReference DayFinishMinute { get; } = new EPPlusCellReference();

        /// <summary>
        /// 備考(日計)
        /// </summary>
        public EPPlusCellReference DayComment { get; } = new EPPlusCellReference();

        /// <summary>
        /// 着手日列
        /// </summary>
        public EPPlusCellReference BeginDay { get; } = new EPPlusCellReference();

        /// <summary>
        /// 部品名称リスト
        /// </summary>
        public EPPlusCellReference PartsNameList { get; } = new EPPlusCellReference();

        /// <summary>
        /// 部品番号リスト
        /// </summary>
        public EPPlusCellReference PartsNoList { get; } = new EPPlusCellReference();

        /// <summary>
        /// 工程名称リスト
        /// </summary>
        public EPPlusCellReference ProcessNameList { get; } = new EPPlusCellReference();

        /// <summary>
        /// 状態表示名称リスト
        /// </summary>
        public EPPlusCellReference DisplayNameList { get; } = new EPPlusCellReference();
    }
}
