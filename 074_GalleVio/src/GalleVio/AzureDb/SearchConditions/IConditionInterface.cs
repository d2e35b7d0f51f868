using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions {
    /// <summary>
    /// 日付範囲で検索する検索条件のインターフェイスです。
    /// </summary>
    public interface IDateRangeCondition {
        /// <summary>
        /// 検索する期間の開始日時です。
        /// </summary>
        DateTime FromDate { get; set; }
        /// <summary>
        /// 検索する期間の終了日時です。
        /// </summary>
        DateTime ToDate { get; set; }
    }
    /// <summary>
    /// ソートの設定が出来ます。
    /// </summary>
    public interface ISortableCondition {
        /// <summary>
        /// ソート対象のカラムです。
        /// </summary>
        string SortColumn { get; set; }
        /// <summary>
        /// ソートの順番です。
        /// </summary>
        bool Acending { get; set; }
    }
    /// <summary>
    /// MC-IDを選択可能な検索条件です。
    /// </summary>
    public interface IMcIdSelectableCondition {
        /// <summary>
        /// MC-IDのフィルタリングを有効にするか設定します。
        /// </summary>
        bool McIdFilterEnabled { get; set; }
        /// <summary>
        /// 検索対象のMCIDです。
        /// </summary>
        List<string> SelectedMcIdList { get; set; }
    }
    /// <summary>
    /// 工作物Noを選択可能な検索条件です。
    /// </summary>
    public interface IWorkPartsNoCondition {
        /// <summary>
        /// 工作物番号のフィルターを有効にするか設定します。
        /// </summary>
        bool WorkPartsNoFilterEnabled { get; set; }
        /// <summary>
        /// 検索対象の工作物番号です。
        /// </summary>
        List<string> SelectedWorkPartsNoList { get; set; }
    }
    /// <summary>
    /// 加工プロセス名を選択可能な検索条件です。
    /// </summary>
    public interface IProcessNameCondition {
        /// <summary>
        /// 加工プロセス名のフィルターを有効にするか設定します。
        /// </summary>
        bool ProcessNameFilterEnabled { get; set; }
        /// <summary>
        /// 検索対象の加工プロセス名です。
        /// </summary>
        List<string> SelectedProcessNameList { get; set; }
    }
}
