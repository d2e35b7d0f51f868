/*
 * Holds the model edit form's state: the machine, its process model, the selected row and the
 * pause reasons keyed by execution order. Everything about the selection is derived from
 * SelectedExecOrder alone. SelectedModelInfo, CurrentProcessPauseList and the summary text are
 * recomputed on every read. CreatePauseHistogramData sorts the selected row's pause times into
 * integer ranges of equal width for a histogram. ResStr supplies the localised label formats.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.OperationForecasts;
using GalleVio.AzureDb.Plugin;
using GalleVio.SqlServerModel;
using McProcessModelInfo = GalleVio.McProcessModelInfo;
using Ralvero.Common.Data;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit
{
    public class ModelEditFormVM
    {
        #region プロパティ

        /// <summary>
        /// 選択されている工程モデル情報
        /// </summary>
        public McProcessModelInfo SelectedModelInfo => ProcessModel.Where(x=> x.IsPauseData).Where(x => x.ExecOrder == SelectedExecOrder).FirstOrDefault();

        /// <summary>
        /// 選択されている停止要因
        /// </summary>
        public List<IProcessPause> CurrentProcessPauseList => ProcessPauseDic.ValueOrDefault(SelectedExecOrder) ?? new List<IProcessPause>(); 

        /// <summary>
        /// マシン情報
        /// </summary>
        public MachineInfo MachineInfo { get; set; } = new MachineInfo();

        /// <summary>
        /// プロセスモデル
        /// </summary>
        public McProcessModel ProcessModel { get; set; } = new McProcessModel();

        /// <summary>
        /// 選択した工程の行
        /// </summary>
        public int SelectedExecOrder { get; set; } = -1;

        /// <summary>
        /// 停止要因
        /// </summary>
        public Dictionary<int, List<IProcessPause>> ProcessPauseDic { get; set; } = new Dictionary<int, List<IProcessPause>>();

        /// <summary>
        /// 作業手順情報
        /// </summary>
        public OperationManualInfo OperationManualInfo { get; set; } = new OperationManualInfo();

        /// <summary>
        /// 作業手順の登録、変更が可能かどうか
        /// </summary>
        public bool CanUseOperationManual => MachineInfo.IsMyCompany;

        /// <summary>
        /// 下に表示している情報
        /// </summary>
        public string SelectedModelInfoSummaryText
        {
            get
            {
                // Only pause entries can match, so a non-pause row or the default order of -1
                // gives an empty summary.
                if (SelectedModelInfo is null)
                {
                    return "";
                }

                // Cached because each read of SelectedModelInfo runs its query again.
                var c = SelectedModelInfo;
                return new[]
                {
                    ResStr(1).FormatStr(c.MainPrgNo),
                    ResStr(2).FormatStr(c.BlockNo),
                    ResStr(3).FormatStr(PauseFactorForOpeForecast.GetStr(c.PauseFactor)),
                }.JoinStr("  |  ");
            }
        }
        #endregion

        /// <summary> 停止要因ヒストグラム用データ 戻り値: 要因, 個数 </summary>
        public (List<string> labels, List<int> values) CreatePauseHistogramData()
        {
            var list = CurrentProcessPauseList;
            // Also reached when no list is stored for the selected order, since a new empty list
            // is returned then.
            if (list.Count == 0)
            {
                return (new List<string>(), new List<int>());
            }
            
            // A single pause gives log2(1)+1 = 1 class, and eight pauses give 4.
            int count = (Math.Log(list.Count, 2) + 1).Ceiling().ToInt(); /* 統計における経験則から導き出す */
            double min = list.Min(x => x.PauseTime).Floor(); /* データの小数点以下切り捨て */
            double max = list.Max(x => x.PauseTime).Ceiling(); /* データの小数点以下切り上げ */
            double width = (max - min) / count; /* 幅を求めるため、最大値を階級数(数値の集まりを分ける時の数)で割る */
            int _width = width < 1 ? 1 : width.ToInt(); /* width=0になるのを防ぐ */
            min = (min - _width) < 0 ? 0 : (min - _width); /* 強制でマイナスになる為、最小値が0を下回らないように強制する */
            // The range is padded by one width on each side, so the extreme values fall inside the
            // bins.
            max = max + _width;

            var results = new Dictionary<string, int>();
            // Example with 8 pauses from 2 to 22: count is 4 and width is 5. min becomes 0 and max
            // becomes 27, so bins start at 0, 5, 10, 15, 20 and 25. Each bin is labelled by its
            // upper bound, 5 to 30.
            for (int rangeMin = min.ToInt(); rangeMin < max.ToInt(); rangeMin += _width)
            {
                int rangeMax = rangeMin + _width;
                // Each bin is half-open, from rangeMin up to but not including rangeMax. Count
                // runs at once, so the captured loop variable holds this bin's start.
                results[ResStr(4).FormatStr(rangeMax)] = list.Count(x => rangeMin <= x.PauseTime && x.PauseTime < rangeMax);
            }

            // Keys and Values of one dictionary share an order, so each label sits at the same
            // index as its count.
            return (results.Keys.ToList(), results.Values.ToList());
        }

        #region 言語

        /// <summary>
        /// 指定した番号のリソース名の文字列を取り出す。
        /// </summary>
        /// <param name="no">リソース番号</param>
        private static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get(@"ModelEditFormVM", no);

        #endregion
    }
}
