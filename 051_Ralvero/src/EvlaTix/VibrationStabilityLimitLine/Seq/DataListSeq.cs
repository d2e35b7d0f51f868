/*
 * Passes the data list screen's navigation requests straight on to MainSeq, which must be assigned
 * before any of these methods is called.
 */
using Ralvero.Common.Data;
using EvlaTix.VibrationStabilityLimitLine.Forms;
using JetBrains.Annotations;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine.Seq
{
    class DataListSeq
    {
        /// <summary>
        /// メインとなるシーケンス
        /// </summary>
        public MainSeq MainSeq { get; set; }

        internal VibrationAnalysisDataColumn SelectedData { get; set; }

        /// <summary>
        /// 測定結果を表示
        /// </summary>
        /// <param name="selectedDataId">選択したデータのID</param>
        public void ShowResultView(string selectedDataId)
        {
            MainSeq.ShowMeasResult(selectedDataId);
        }

        public void ShowNewMeas()
        {
            MainSeq.ShowNewMeas();
        }

        /// <summary>
        /// No fromMeasSeq is passed, so MainSeq records that the limit line view was reached from
        /// the list, not from a measurement.
        /// </summary>
        public void ShowLimitLine(string selectedDataId, string mcId)
        {
            MainSeq.ShowLimitLine(selectedDataId, mcId);
        }
    }
}
