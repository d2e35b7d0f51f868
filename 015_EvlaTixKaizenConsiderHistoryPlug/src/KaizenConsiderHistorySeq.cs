/*
 * Runs the history window. ShowForm loads the machines and the IDs the user has full access to,
 * copies the plugin settings into a local Config, prepares the search condition and shows the
 * form; closing the form copies the local Config back. SearchHistoryAndPrepareDisplayData queries
 * the results and builds GraphData. It commits Results, GraphData and CurrentCondition together,
 * and only when the graph step is not canceled. The form reads the exposed lists and hands column
 * selection and Excel export back to this class.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenConsiderHistoryPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
    public class KaizenConsiderHistorySeq
    {
        #region プロパティ

        private KaizenConsiderHistoryForm Form { get; }
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();
        /// <summary>
        /// Keeps only machines whose ID is in FullAccessMcIds and whose major type counts as a
        /// machine.
        /// </summary>
        public List<MachineInfo> AccesableMcs => Mcs.Where(x =>
            FullAccessMcIds.Contains(x.McId) && x.MajorType.IsMc()).ToList();

        public List<MachineInfo> SelectedMcs =>
            Mcs.Where(x => Config.SearchCondition.SelectedMcIdList.Contains(x.McId)).ToList();

        public List<string> FullAccessMcIds { get; private set; } = new List<string>();
        public List<KaizenConsiderResult> Results { get; private set; } = new List<KaizenConsiderResult>();
        /// <summary>
        /// Builds a new binding list from Results on each access, so the rows reflect the latest
        /// committed search.
        /// </summary>
        public SortableBindingList<KaizenConsiderResultColumns> HistoryTableRows =>
            new SortableBindingList<KaizenConsiderResultColumns>(
                Results.ToList(KaizenConsiderResultColumns.Convert));

        public Config Config { get; } = new Config();
        public KaizenConsiderResultSearchCondition CurrentCondition { get; } =
            new KaizenConsiderResultSearchCondition();

        public GraphData GraphData { get; private set; } = new GraphData();

        /// <summary>
        /// This is the same dictionary that Config holds, so changes made here are saved when the
        /// form closes.
        /// </summary>
        public Dictionary<string, bool> ClmVisibles => Config.ClmVisibles;

        #endregion

        #region 初期化

        public KaizenConsiderHistorySeq()
        {
            // The form is created once per instance. ShowForm subscribes FormClosed on each call,
            // and the handler unsubscribes, so handlers do not pile up.
            Form=new KaizenConsiderHistoryForm(this);
        }

        public void ShowForm(KaizenConsiderResultSearchCondition? condition = default)
        {
            Skin.Progress(ResStr(1),()=>
            {
                (Mcs, FullAccessMcIds) =
                    Program.Viewer.DbManager!.GetAllMcInfosAndFullAccessMcIds(true, false);
            });
            // The plugin settings are validated before copying, so the local Config starts from
            // valid values.
            ViewerPlugin.Config.Validate();
            Config.CopyFrom(ViewerPlugin.Config);
            
            // The history defaults are set first, then a caller's condition can override only the
            // machine selection. The result is then snapshotted into CurrentCondition.
            Config.SearchCondition.InitForHistory();
            if (condition is not null)
            {
                Config.SearchCondition.SelectedMcIdList = condition.SelectedMcIdList;
            }
            CurrentCondition.CopyFrom(Config.SearchCondition);

            Form.FormClosed += Form_FormClosed;
            Program.Viewer.AddChildForm(Form);
        }
        private void Form_FormClosed(object? sender, FormClosedEventArgs e)
        {
            Form.FormClosed -= Form_FormClosed;
            ViewerPlugin.Config.CopyFrom(Config);
        }

        #endregion

        #region 処理

        public bool SearchHistoryAndPrepareDisplayData(bool cancelable)
        {
            // With no machines selected, the method returns false without querying and keeps the
            // previous Results and GraphData.
            if (Config.SearchCondition.SelectedMcIdList.IsNullOrEmpty())
            {
                return false;
            }

            List<KaizenConsiderResult> results = new List<KaizenConsiderResult>();
            Program.Viewer.Service.CancelableProgress(ResStr(2), () =>
            {
                results = Program.Viewer.Service.SearchDwhKaizenConsiderResults(Config.SearchCondition);
                // Newest first for the table. The graph gets a separate ascending copy, so results
                // dated 1, 3 and 2 show in the table as 3, 2, 1 and feed GraphData as 1, 2, 3.
                results.Sort((x, y) => y.ConsideredDate.CompareTo(x.ConsideredDate));
            });
            var graphData = new GraphData();
            // Canceling the graph step returns false and discards the new results, leaving the
            // earlier data and CurrentCondition in place.
            if(Skin.CancelableProgress(ResStr(3), args => graphData.Init(
                   results.OrderBy(x => x.ConsideredDate).ToList(), args)).Not())
            {
                return false;
            }

            CurrentCondition.CopyFrom(Config.SearchCondition);
            Results = results;
            GraphData = graphData;
            return true;
        }
        
        public bool SelectVisibleColumn(IWin32Window owner, List<string> visibleClms)
        {
            // The given columns are forced visible before the dialog opens; the dialog's result is
            // returned as is.
            visibleClms.ForEach(x => ClmVisibles[x] = true);
            return CommonColumnVisibleSelectForm.SelectAndReflectSettingsWithOk(owner,
                KaizenConsiderResultColumns.GetInfosForColumnVisibles(), ClmVisibles);
        }

        public void ExportExcel(KmDataGridView dgv)
        {
            // Export is refused with an error message when there are no results.
            if (Results.IsNullOrEmpty())
            {
                Program.ShowErrMsgBox(ResStr(4));
                return;
            }

            ExcelSeq.Export(this, dgv);
        }
        /// <summary>
        /// Identifies the string date column that ExcelSeq shows only during export.
        /// </summary>
        public bool IsClmForExcel(DataGridViewColumn clm) => clm.Name == "ConsideredDateStr";

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(KaizenConsiderHistorySeq), no);

        #endregion
    }
}
