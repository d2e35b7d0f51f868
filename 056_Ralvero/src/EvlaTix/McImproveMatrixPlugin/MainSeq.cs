/*
 * Holds the state of one matrix window: search arguments, the latest sorted results, column
 * visibility, and a lazily loaded list of machines whose major type passes IsMc. ShowForm seeds a
 * new instance from the saved plugin config and opens a window. Search fetches and sorts history
 * and, unless disabled, copies the arguments back to the config. A hidden form can render the same
 * state into an Excel sheet.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using EvlaTix.McImproveMatrixPlugin.Forms;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using System;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.McImproveMatrixPlugin
{
    class MainSeq
    {
        /// <summary>
        /// Set by the data-search path so its searches leave the saved condition unchanged.
        /// </summary>
        public bool WriteConfigDisabled { get; set; } = false;


        internal SearchCycleTimeHistoryArgs CurrentArgs { get; set; } = new SearchCycleTimeHistoryArgs();

        internal List<CycleTimeAnalysisHistoryData> SearchResult { get; set; } = new List<CycleTimeAnalysisHistoryData>();

        internal Dictionary<string, bool> ColumnVisiblePair { get; set; } = new Dictionary<string, bool>();


        /// <summary>
        /// Loaded on first use, so the machine list is read from the viewer once per instance.
        /// </summary>
        readonly Lazy<List<MachineInfo>> AllMcs;

        public MainSeq()
        {
            AllMcs = Ralvero.Common.Data.Lazy.New(() => Program.Viewer.MachineInfos.ToList()
                                                                .Where(x => x.MajorType.IsMc())
                                                                .ToList());
        }

        internal static void ShowForm()
        {

            var seq = new MainSeq();
            seq.CurrentArgs.CopyFrom(ViewerPlugin.Config.SearchCondition);
            seq.CurrentArgs.SetInitialDateTimes();
            // Copied into a new dictionary so edits made in the window do not alter the config's
            // map directly.
            seq.ColumnVisiblePair = new Dictionary<string, bool>(ViewerPlugin.Config.ColumnVisiblePair);
            // Drops saved machine ids that are absent from the current machine list; for example,
            // ids A and B where only A is known become just A.
            seq.ValidateMcIds();

            var frm = new DataForm(seq);
            Program.Viewer.AddChildForm(frm);
        }

        /// <summary>
        /// 設定されている工作機械IDのうち、全機械一覧では不明なidを全機械一覧で使用可能な状態に直す
        /// </summary>
        public void ValidateMcIds()
        {
            CurrentArgs.TargetMcIdList = CurrentArgs.TargetMcIdList.Where(x => AllMc.Any(y => y.McId == x)).ToList();
        }

        public List<MachineInfo> AllMc => AllMcs.Value;

        public List<MachineInfo> SelectedMcInfos
        {
            // The result follows AllMc order, not the order of TargetMcIdList.
            get => AllMcs.Value.Where(x => CurrentArgs.TargetMcIdList.Contains(x.McId)).ToList();
            private set => CurrentArgs.TargetMcIdList = value.Select(x => x.McId).ToList();
        }



        public void McSelect(IWin32Window owner)
        {
            try
            {
                var ret = AllMcs.Value.SelectItems(owner, SelectedMcInfos, dropDownList: false, maxCount: int.MaxValue, unite: true, canUniting: null, multiProcMode: false);
                // An empty selection leaves the current machines unchanged.
                if (ret.Count <= 0) return;
                SelectedMcInfos = ret;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
        }

        public void Search()
        {
            Skin.Progress(ResStr(1), () =>
            {
                SearchResult = Program.Viewer.Service.SearchCycleTimeHistory(CurrentArgs);
                // Newest month first, then machine id ascending, then newest write date within
                // each machine.
                SearchResult = SearchResult.OrderByDescending(x => x.AggregateMonth)
                                           .ThenBy(x => x.McId)
                                           .ThenByDescending(x => x.WriteDate)
                                           .ToList();
                if (WriteConfigDisabled) return;

                ViewerPlugin.Config.SearchCondition.CopyFrom(CurrentArgs);
            });
        }

        public bool OutputExcelSheetUsingHiddenForm(OfficeOpenXml.ExcelWorksheet sheet)
        {
            // Shown off screen with automatic updates off; Close runs in finally even if searching
            // or writing throws.
            using (var form = new DataForm(this) { AutoUpdateDisabled = true })
            {
                form.MoveOutScreen();
                form.Show();
                try
                {
                    form.SearchAndDraw();
                    return Skin.ExceptionResult(() => DgvExcelSeq.WriteResultToSheet(form.Dgv, sheet));
                }
                finally
                {
                    form.Close();
                }
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MainSeq), no);
    }
}
