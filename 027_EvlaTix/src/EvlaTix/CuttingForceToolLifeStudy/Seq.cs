/*
 * Drives the study: it holds the current search condition and the last successful result, checks
 * the condition, queries the database service for cutting conditions and chip changes, and opens
 * the form. ShowForm creates a Seq, copies the plugin's saved default condition into it and hands
 * it to a new form. SetDefaultCondition copies the condition back the other way. Both queries
 * filter on the same single machine, tool number and date range, so the two lists cover the same
 * span.
 */
using Ralvero.Common.Data;
using EvlaTix.CuttingForceToolLifeStudy.Resources;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.CuttingForceToolLifeStudy
{
    /// <summary>処理シーケンス</summary>
    internal class Seq
    {
        /// <summary>検索結果</summary>
        internal DatabaseData DataResult { get; set; } = new DatabaseData();

        /// <summary>検索条件</summary>
        internal DataSearchCondition Condition { get; set; } = new DataSearchCondition();

        /// <summary>コンストラクタ</summary>
        public Seq()
        {
            var mcs = Program.Viewer.MachineInfos;
            // Only machines whose major type is a machine group are kept; LoadDefaultCondition
            // checks the saved machine against this list.
            Mcs = mcs.Where(x => x.MajorType.IsMcGroup()).ToList();
        }

        /// <summary>モニタ対象のマシン情報</summary>
        internal List<MachineInfo> Mcs { get; set; }

        /// <summary>検索条件が正しいかどうかを返す</summary>
        /// <returns></returns>
        public (bool success, string text) CheckCondition()
        {
            var machineInfo = Condition.TargetMc;
            // A missing machine or an empty machine id fails with resource message 1, and an
            // invalid tool number fails with message 2; on success the text is empty.
            if (machineInfo is null || machineInfo.McId.IsNullOrEmpty()) { return (false, ResStr(1)); }
            if (Condition.TargetTool.Equals(Tool.InvalidNo)) { return (false, ResStr(2)); }

            return (true, "");
        }

        /// <summary>データを検索する</summary>
        /// <returns></returns>
        public bool SearchData(PathTools currentTools)
        {
            // The query builders read Condition.TargetMc.McId without a null check, so
            // CheckCondition should pass before this is called.
            var ret = new DatabaseData();
            Skin.Progress(ResStr(3), () =>
            {
                var cutCond = SearchCutCondition();
                var changeList = SearchChipsChange();
                ret.CuttingConditions = cutCond.OrderBy(x => x.ProcessBeginDate).ToList();
                ret.ChipsChanges = changeList.OrderBy(x => x.Date).ToList();
                // The tool record comes from the caller's current tool list, not from the
                // database, and it feeds the current-tool series.
                ret.TargetTool = currentTools.Find(Condition.TargetTool);
            });

            // Fails when either the condition list or the change list came back empty.
            if (ret.DataIsEmpty) { return false; }
            DataResult = ret; // 成功を確認したら代入する
            return true;
        }

        /// <summary>デフォルトの条件設定をする</summary>
        public void SetDefaultCondition() => ViewerPlugin.DefaultCondition.Condition.CopyFrom(Condition);

        /// <summary>Windowを起動する</summary>
        public static void ShowForm()
        {
            var seq = new Seq();
            var frm = new CuttingForceToolLifeForm();

            // 前回の検索条件を読み込む
            seq.LoadDefaultCondition();

            frm.Seq = seq;
            Program.Viewer.AddChildForm(frm);
        }
        
        /// <summary>デフォルトの条件を読み込む</summary>
        private void LoadDefaultCondition()
        {
            var defaultCond = ViewerPlugin.DefaultCondition.Condition;
            // A saved machine id that is no longer among Mcs is replaced by a new MachineInfo on
            // the shared default itself, before it is copied.
            if (defaultCond.TargetMc?.McId.IsNullOrEmpty().Not() == true
                && Mcs.Any(x => x.McId.Equals(defaultCond.TargetMc.McId)).Not())
            { defaultCond.TargetMc = new MachineInfo(); }

            Condition.CopyFrom(defaultCond);
        }

        /// <summary>交換データを取得する</summary>
        /// <returns></returns>
        private List<CuttingChipsChange> SearchChipsChange()
        {
            CuttingChipsChangeSearchCondition cond = new CuttingChipsChangeSearchCondition();
            cond.SortColumn = nameof(CuttingChipsChange.Date);

            // 条件
            cond.McIdFilterEnabled = true;
            // Each filter list holds one value, so only records for this machine and tool are
            // returned.
            cond.SelectedMcIdList = new List<string>() { Condition.TargetMc.McId };
            cond.ToolNoFilterEnabled = true;
            cond.SelectedToolNoList = new List<int>() { Condition.TargetTool };

            // 日付
            cond.FromDate = Condition.StartDate;
            cond.ToDate = Condition.EndDate;

            // ここから取得
            var list = Program.Viewer.Service.SearchDwhCuttingChipsChange(cond, Int32.MaxValue, 0);
            return list.ResultList;
        }

        /// <summary>切削条件を取得する</summary>
        /// <returns></returns>
        private List<CuttingCondition2> SearchCutCondition()
        {
            CuttingConditionSearchCondition cond = new CuttingConditionSearchCondition();
            // Sorted on process begin date, the field CreateGraphDataList uses to place conditions
            // into periods.
            cond.SortColumn = nameof(CuttingCondition2.ProcessBeginDate);

            // 条件
            cond.McIdFilterEnabled = true;
            cond.SelectedMcIdList = new List<string>() { Condition.TargetMc.McId };
            cond.ToolNoFilterEnabled = true;
            cond.SelectedToolNoList = new List<int>() { Condition.TargetTool };

            // 日付
            cond.FromDate = Condition.StartDate;
            cond.ToDate = Condition.EndDate;

            // ここから取得
            var list = Program.Viewer.Service.SearchDwhCuttingCondition3(cond, Int32.MaxValue, 0);
            return list.ResultList;
        }

        /// <summary>
        /// Looks up resource entry no under this class's name in the shared plugin resource set.
        /// </summary>
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(Seq), no); }
    }
}
