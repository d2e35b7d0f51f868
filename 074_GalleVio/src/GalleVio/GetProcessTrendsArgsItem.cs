using System;
using System.Collections.Generic;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Enums;
using Ralvero.Common.Data;

namespace GalleVio {
    /// <summary>
    /// <see cref="HomeController"/>の取得トレンド処理で利用する情報を設定、取得します。
    /// </summary>
    public class GetProcessTrendsArgsItem {

        /// <summary>
        /// 対象製品のプログラム名を設定、取得します。
        /// </summary>
        public string PrgNo { get; set; }

        /// <summary>
        /// 対象工作機械を設定、取得します。
        /// </summary>
        public string McId { get; set; } = "";

        /// <summary>
        /// 処理範囲の開始日を取得、設定します。
        /// </summary>
        public DateTime StartDate { get; set; }

        /// <summary>
        /// トレンドの種類を取得、設定します。
        /// </summary>
        public CutResultTrendType TrendType { get; set; }

        /// <summary>
        /// This starts as ToolHelper.InvalidNo, so a request that never sets a tool carries that
        /// marker rather than 0.
        /// </summary>
        public int ToolNo { get; set; } = ToolHelper.InvalidNo;

        /// <summary>
        /// The -1 default marks a request where no log number was set.
        /// </summary>
        public int LogNo { get; set; } = -1;

        /// <summary>
        /// 対象の工作機械が作業可能な作業種別を取得、設定します。
        /// </summary>
        public List<OperationType> OperationTypes { get; set; }

        /// <summary>
        /// 対象の工作機械が作業可能な補助作業種別を取得、設定します。
        /// </summary>
        public List<OperationType> SubOperationTypes { get; set; }

        /// <summary>
        /// This list is initialised empty, so callers can add trend types without a null check.
        /// </summary>
        public List<CutResultTrendType> TrendTypes { get; set; } = new List<CutResultTrendType>();

        /// <summary>
        /// Like TrendTypes, this starts as an empty list rather than null.
        /// </summary>
        public List<CutResultTrendInfo> TrendInfos { get; set; } = new List<CutResultTrendInfo>();

        /// <summary>
        /// 処理対象日付範囲を取得、設定します。
        /// </summary>
        public DateTimeRange TargetDateRange { get; set; } = new DateTimeRange();

        /// <summary>
        /// 初負荷のトレンドを求めたくない場合は false を、
        /// それ以外の場合は true を取得、設定します。
        /// </summary>
        public bool ExcludeDelay { get; set; }

    }

}
