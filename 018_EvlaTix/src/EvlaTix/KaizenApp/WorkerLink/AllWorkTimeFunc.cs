/*
 * Fetches the work-time records for the Kaizen 2B step from the viewer service and adds two small
 * helpers. StopLinkData collects numbers for a sum or median, and StopPartsNameKey sorts a stop as
 * a changeover or a work change by its part names.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.Controls;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.ServiceArgses;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.KaizenApp.WorkerLink
{
    internal static class AllWorkTimeFunc
    {
        #region アクセス

        /// <summary>
        /// 2Bステップ用データ取得
        /// </summary>
        public static List<IProcessTimes> GetStep2BData(KaizenStepConfig config)
        {
            // Only the first selected machine id is sent; with none selected, McId takes its
            // type's default.
            var args = new GetAllWorkTimesArgs
            {
                McId = config.CurrentMcIds.FirstOrDefault(),
                Start = config.FromDate,
                End = config.ToDate,
                FilterType = config.SelectedFilterType
            };
            // Cast throws InvalidCastException if any returned record does not implement
            // IProcessTimes.
            return Viewer.Service.GetAllWorkTimes(args).Cast<IProcessTimes>().ToList();
        }
        #endregion
    }

    /// <summary>
    /// 紐づくデータ格納用
    /// </summary>
    internal class StopLinkData
    {
        List<double> Values { get; set; } = new List<double>();

        public StopLinkData()
        {
        }

        public bool IsEmpty => Values.Count == 0;

        public void Add(double value)
        {
            Values.Add(value);
        }

        /// <summary>
        /// Returns 0 when no values were added; check IsEmpty first where an empty set must be told
        /// apart.
        /// </summary>
        public double Sum() => Values.Sum();

        public double Median() => Values.Median();
    }

    /// <summary>
    /// 交換停止・起動停止の削除条件が部品名か否か判定に使うキー
    /// </summary>
    internal struct StopPartsNameKey
    {
        public string BefoPartsName { get; set; }

        public string AftPartsName { get; set; }

        public StopPartsNameKey(string befoName, string aftName)
        {
            BefoPartsName = befoName;
            AftPartsName = aftName;
        }

        /// <summary>
        /// 停止の種類を取得（交換、起動）
        /// </summary>
        public StopSortType GetWorkTimeType()
        {
            // Exact, case-sensitive comparison: "A" and "B" give Changeover, "A" and "A" give
            // WorkChange. BefoPartsName must not be null.
            if (!BefoPartsName.Equals(AftPartsName))
            {
                return StopSortType.Changeover;
            }
            return StopSortType.WorkChange;
        }
    }
}
