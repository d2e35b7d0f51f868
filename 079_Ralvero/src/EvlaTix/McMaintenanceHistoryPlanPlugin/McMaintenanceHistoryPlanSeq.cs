/*
 * Controller behind the maintenance history and plan form: it holds the settings copy, the working
 * search condition and the loaded results, and the form calls back into it. ShowForm copies the
 * plugin config into Config and Condition, loads machines and full-access IDs, sets defaults on
 * first use and adds the form as a child window. Closing the form writes Config back to the plugin
 * config and releases cached machine images. SearchHistoryAndPrepareDisplayData runs a DataSeq and
 * replaces Condition and every result set together only when it succeeds, so a failed search
 * leaves the previous data shown.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin
{
    public class McMaintenanceHistoryPlanSeq
    {
        /// <summary>
        /// Sentinel ID for the synthetic entry that stands for all selected machines.
        /// </summary>
        const string _McIdForAllMc = "_ALL_MC_ID_";


        Forms.McMaintenanceHistoryPlanForm Form { get; }

        public List<MachineInfo> AccesableMcs
        {
            get
            {
                return Mcs.Where(x => FullAccessMcIds.Contains(x.McId)).ToList();
            }
        }

        public List<MachineInfo> SelectedMcs
        {
            get
            {
                // Reads the saved Config.SearchCondition, whereas DisplayMcs reads Condition; the
                // two can differ until RefreshForm copies Condition back into Config.
                return Mcs.Where(x => Config.SearchCondition.SelectedMcIdList.Contains(x.McId)).ToList();
            }
        }

        public List<MachineInfo> DisplayMcs
        {
            get
            {
                return GetDisplayMcs(Condition);
            }

        }

        public List<MachineInfo> GetDisplayMcs(SearchCondition condition)
        {
            // Result order follows Mcs, not the selection list, and selected IDs with no loaded
            // machine are dropped.
            return Mcs.Where(x => condition.SelectedMcIdList.Contains(x.McId)).ToList();
        }


        public string McIdForAllMc => _McIdForAllMc;


        public SortableBindingList<McMaintenanceHistoryDataColumnsBase> HistoryTableRows
        {
            get
            {
                // Flattens every machine's rows into one list ordered by occurred-or-scheduled
                // date; a new binding list is built on each access.
                return new SortableBindingList<McMaintenanceHistoryDataColumnsBase>(DisplayData.Values.Flat().OrderBy(x => x.OccuredOrScheduledDate).ToList());
            }
        }

        public Dictionary<string, bool> ClmVisibles
        {
            get
            {
                // Returns the Config dictionary itself, so visibility changes land in Config and
                // are saved when the form closes.
                return Config.TableClmVisibles;
            }
        }

        /// <summary>
        /// コンフィグ
        /// </summary>
        public Config Config { get; } = new Config();

        public SearchCondition Condition { get; } = new SearchCondition();
        


        // 車体画像
        KMLib.McImages.McImgSeq McImgSeq { get; } = new KMLib.McImages.McImgSeq();


        /// <summary>
        /// 対象機械一覧
        /// </summary>
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();


        /// <summary>
        /// フルアクセス機械ID
        /// </summary>
        public List<string> FullAccessMcIds { get; private set; } = new List<string>();


        /// <summary>
        /// 機械保全抽出結果
        /// </summary>
        public McMaintenanceItemSearchResult MaintenanceItemSearchRes { get; private set; } = new McMaintenanceItemSearchResult();


        /// <summary>
        /// 不具合
        /// </summary>
        public Dictionary<string, List<McAccident>> Accidents { get; private set; } = new Dictionary<string, List<McAccident>>();


        /// <summary>
        /// 不具合添付情報
        /// </summary>
        public Dictionary<string, List<McAccidentDocumentInfo>> AccidentDocumentInfos { get; private set; } = new Dictionary<string, List<McAccidentDocumentInfo>>();


        /// <summary>
        /// 表示データ機械ID×保全項目行
        /// </summary>
        public Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>> DisplayData { get; private set; } = new Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>();


        /// <summary>
        /// Keyed by month, then by day, then by machine ID.
        /// </summary>
        public Dictionary<DateTime, Dictionary<DateTime, Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>>> CalendarData { get; private set; } = new Dictionary<DateTime, Dictionary<DateTime, Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>>>();



        public McMaintenanceHistoryPlanSeq()
        {
            Form = new Forms.McMaintenanceHistoryPlanForm(this);
        }


        /// <summary>
        /// フォームを表示する
        /// </summary>
        public void ShowForm()
        {
            // The plugin config is validated before it is copied, so Config and Condition start
            // from checked values.
            ViewerPlugin.Config.Validate();
            Config.CopyFrom(ViewerPlugin.Config);
            Condition.CopyFrom(Config.SearchCondition);

            var viewer = Program.Viewer;
            (Mcs, FullAccessMcIds) = viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false);

            // First-use defaults: own-company accessible machines, the last twelve months and only
            // the current user's mail address; e.g. today 15 May gives 1 June of the previous year
            // to 31 May. Condition was copied before these defaults, so it is copied again.
            if (Config.SearchCondition.SelectedMcIdList.IsNullOrEmpty())
            {
                Config.SearchCondition.SelectedMcIdList = AccesableMcs.Where(x => x.IsMyCompany).ToList(x => x.McId);
                Config.SearchCondition.FromDate = Ralvero.Common.Data.DateTimeMixIn.ToFirstDayOfMonth(DateTime.Today.AddMonths(-11));
                Config.SearchCondition.ToDate = Ralvero.Common.Data.DateTimeMixIn.ToLastDayOfMonth(DateTime.Today);
                Config.SearchCondition.MaintenanceStaffMailAddressFilterEnabled = true;
                Config.SearchCondition.MaintenanceStaffMailAddressList = new List<string>() { Program.Viewer.Config.UserMailAddress };
                Condition.CopyFrom(Config.SearchCondition);
            }

            // Subscribed on each ShowForm; the handler unsubscribes itself so a reshown form does
            // not fire it twice.
            Form.FormClosed += Form_FormClosed;

            Program.Viewer.AddChildForm(Form);
        }

        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            Form.FormClosed -= Form_FormClosed;
            // Saving Config back to the plugin config lets the next ShowForm start from the
            // settings left here.
            ViewerPlugin.Config.CopyFrom(Config);
            McImgSeq.DisposeMcImgs();
        }


        public bool SearchHistoryAndPrepareDisplayData(bool cancelable)
        {
            var seq = new DataSeq(this);

            // On false nothing is replaced, so the current condition and data stay as they were.
            if (!seq.SearchAndPrepare(cancelable))
            {
                return false;
            }

            Condition.CopyFrom(seq.Condition);
            MaintenanceItemSearchRes = seq.MaintenanceItemSearchRes;
            Accidents = seq.Accidents;
            AccidentDocumentInfos = seq.AccidentDocumentInfos;
            DisplayData = seq.DisplayData;
            CalendarData = seq.CalendarData;

            return true;
        }

        /// <summary>
        /// An unknown month yields an empty dictionary, and a day with no rows for mcId yields an
        /// empty list; the keys are the days stored for that month.
        /// </summary>
        public Dictionary<DateTime, List<McMaintenanceHistoryDataColumnsBase>> GetMonthCalendarData(DateTime yearMonth, string mcId)
        {
            // 指定年月の全日分
            return CalendarData.ValueOrDefault(yearMonth, new Dictionary<DateTime, Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>>()).ToDictionary(x => x.Key, x => x.Value.ValueOrDefault(mcId, new List<McMaintenanceHistoryDataColumnsBase>()));
        }


        public bool SelectVisibleColumn(IWin32Window owner, List<string> visibleClms)
        {
            // The given columns are forced visible in the shared dictionary before the selection
            // dialog opens.
            visibleClms.ForEach(x => ClmVisibles[x] = true);

            return CommonColumnVisibleSelectForm.SelectAndReflectSettingsWithOk(owner, McMaintenanceHistoryDataColumnsBase.GetInfos(), ClmVisibles);
        }


        public void RefreshForm()
        {
            // Saves the working condition as the persisted one, then redraws with a search that
            // cannot be cancelled.
            Config.SearchCondition.CopyFrom(Condition);
            Form.SearchAndDraw(false);
        }


        public void ExportExcel(KmDataGridView dgv, string ctrlName)
        {
            // File name comes from resource format 3, filled with the control name and the current
            // date and time.
            var path = Program.Viewer.DocPath + string.Format(ResStr(3), ctrlName, DateTime.Now.ToYYMMDD(true), DateTime.Now.ToHHMMSS(true));
            var toFile = path.ToFile();

            var converter = new DataGridViewToExcel { ColumnAutoFitSupport = false, CanShowProgress = true };
            converter.SelectAndWrite(dgv, toFile);

            Toast.Show(ResStr(4));
        }


        public System.Drawing.Bitmap GetMcImg(MachineInfo mcInfo)
        {
            return Skin.Progress(ResStr(5), () => McImgSeq.GetOrFetchDisplayImg(mcInfo, true));
        }


        public List<MachineInfo> GetSelectedMcsWithAll()
        {
            var sort = MachineInfoKey.GetSortComparison(false);

            var mcs = SelectedMcs.ToList();

            // The all-machines entry is added only when more than one machine is selected; its
            // final position is set by the sort comparison, not by this insert.
            if (SelectedMcs.Count > 1)
            {
                mcs.Insert(0, McInfoForAllSelected);
            }

            mcs.Sort((x, y) => sort(x, y));

            return mcs;
        }

        /// <summary>
        /// A new instance is built on each access.
        /// </summary>
        static MachineInfo McInfoForAllSelected
        {
            get
            {
                return new MachineInfo
                {
                    Name = ResStr(6),
                    McId = _McIdForAllMc
                };
            }
        }


        public string ConvertMcItemToName(MachineInfo mcItem)
        {
            // Blank parts are dropped before joining; e.g. factory "A", no building, line "L1" and
            // name "M1" give "A - L1 - M1".
            return new List<string> { mcItem.Factory, mcItem.Building, mcItem.LineName, mcItem.Name }.RemoveNullOrWhiteSpace().JoinStr(" - ");
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McMaintenanceHistoryPlanSeq", no);
        }
    }
}
