/*
 * Turns the searched cutting conditions and tool chip-change records into graph series: one for
 * each period between successive changes, plus one for the tool as it stands now.
 * CreateGraphDataList walks the changes by date and groups the conditions whose process began in
 * each period. Each condition is plotted as its real cut time against its end cutting force,
 * starting from the origin. The current series is built from the totals on TargetTool and is
 * flagged so it can be told apart.
 */
using Ralvero.Common.Data;
using EvlaTix.CuttingForceToolLifeStudy.Resources;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.CuttingForceToolLifeStudy
{
    internal class DatabaseData
    {
        public List<CuttingCondition2> CuttingConditions { get; set; } = new List<CuttingCondition2>();

        public List<CuttingChipsChange> ChipsChanges { get; set; } = new List<CuttingChipsChange>();

        public Tool TargetTool { get; set; } = new Tool();

        /// <summary>
        /// True when either list is null or empty; Seq treats such a result as a failed search and
        /// keeps its previous one.
        /// </summary>
        public bool DataIsEmpty => CuttingConditions.IsNullOrEmpty() || ChipsChanges.IsNullOrEmpty();

        public List<GraphData> CreateGraphDataList()
        {
            List<GraphData> ret = new List<GraphData>();

            // Starts at DateTime's default, so the first period takes every condition that began
            // before the first change.
            DateTime currentDate = default;
            foreach (var changeData in ChipsChanges.OrderBy(x => x.Date))
            {
                var endDate = changeData.Date;
                var cutConditionList = CuttingConditions.Where(x => x.ProcessBeginDate.IsBetween(currentDate, endDate)).ToList();
                // A period with no conditions is skipped without moving currentDate, so its range
                // is folded into the next period.
                if (cutConditionList.Any().Not()) { continue; }

                GraphData CreateGraphData(List<CuttingCondition2> data, CuttingChipsChange changeData)
                {
                    // 時系列に並び変える
                    data = data.OrderBy(x => x.ProcessBeginDate).OrderBy(x => x.ToolCutForceWhenEnd).ToList();
                    var ret = new GraphData()
                    {
                        Name = data.Select(x => x.WorkPartsNo).Distinct().OrderBy(x => x).JoinStr(" / "),
                        ChangeData = changeData,
                        GraphValues = new XyList<double>() { { 0d, 0d } }
                    };
                    ret.GraphValues.AddRange(data.Select(x => x.RealCutTime), data.Select(x => x.ToolCutForceWhenEnd));

                    return ret;
                }

                var graphData = CreateGraphData(cutConditionList, changeData);
                ret.Add(graphData);
                // The next period starts just after this change. With changes on the 3rd and 7th
                // and conditions on the 1st, 2nd, 5th and 9th, the periods are {1st, 2nd} and
                // {5th}; the 9th comes after the last change and falls in neither.
                currentDate = endDate.AddMilliseconds(1); // コレで++したのとおなじになる
            }

            var curData = CurrentChipsChange();
            // Each call appends one more such entry to ChipsChanges.
            ChipsChanges.Add(curData);
            ret.Add(CreateCurrentData(curData));

            return ret;
        }

        private GraphData CreateCurrentData(CuttingChipsChange cuttingChipsChange)
        {
            GraphData ret = new GraphData()
            {
                Name = ResStr(1),
                ChangeData = cuttingChipsChange,
                GraphValues = new XyList<double>() { { 0d, 0d }, { cuttingChipsChange.SumProcessTime, cuttingChipsChange.CutForceIntegralValue } },
                IsCurrentToolData = true,
            };
            return ret;
        }


        /// <summary>
        /// 現在のデータを作る
        /// </summary>
        private CuttingChipsChange CurrentChipsChange()
        {
            // Date is DateTime.MinValue, so any ordering by Date places this entry before every
            // real change.
            CuttingChipsChange ret = new CuttingChipsChange()
            {
                ToolNo = TargetTool.No,
                ToolName = TargetTool.Name,
                ToolCategory = TargetTool.ToolCategory,
                ToolSubCategory = TargetTool.ToolSubcategory,
                CutForceIntegralValue = TargetTool.CutForceIntegralValue,
                SumProcessTime = TargetTool.SumProcessTime,
                WearDist = TargetTool.WearDist,
                CutForceDistanceIntegralValue = TargetTool.CutForceDistanceIntegralValue,
                WorkNum = TargetTool.WorkNum,
                Date = DateTime.MinValue,
            };
            return ret;
        }

        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(DatabaseData), no); }
    }
}
