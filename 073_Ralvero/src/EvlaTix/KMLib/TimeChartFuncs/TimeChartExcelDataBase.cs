using Ralvero.Common.Data;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.WorkerDataLinkages;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    /// <summary>
    /// タイムチャートのExcel出力データ
    /// </summary>
    public abstract class TimeChartExcelDataBase : ITimeChartExcelData, IDateTimeRange
    {
        /// <summary>
        /// 対象開始日時
        /// </summary>
        public abstract DateTime BeginDate { get; set; }
        /// <summary>
        /// 対象終了日時
        /// </summary>
        public abstract DateTime EndDate { get; set; }
        /// <summary>
        /// 工程番号
        /// </summary>
        public abstract int PathNo { get; set; }

        /// <summary>
        /// シート名
        /// </summary>
        public abstract string SheetName { get; }
        /// <summary>
        /// ヘッダ文字列
        /// </summary>
        public abstract List<string> HeaderStrs { get; }

        /// <summary>
        /// 書き込みデータ
        /// </summary>
        /// <returns></returns>
        public abstract List<object> GetDataWriteData();

        /// <summary>
        /// Off by default. A subclass that lays out its own header rows overrides both this flag
        /// and CreateCustomHeader.
        /// </summary>
        public virtual bool CustomHeaderFuncEnabled => false;
        /// <summary>
        /// Empty by default, so the sheet is left untouched unless a subclass overrides it.
        /// </summary>
        public virtual void CreateCustomHeader(ExcelWorksheet sheet) { }
    }
}
