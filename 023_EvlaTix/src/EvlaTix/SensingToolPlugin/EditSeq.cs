/*
 * Drives creating, copying, editing, deleting and saving sensing-tool settings through the viewer
 * service. StartEdit sets EditItem and, for an existing setting, calls SetCutResult to load its
 * cut result, machine info, operations, DB settings and graph items before raising EditStart.
 * EndEdit copies the chosen program codes into EditItem, saves it, clears the shared editing state
 * and raises Changed. Cancel and Delete also raise Changed; only Cancel sets IsCancel.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Mc;

namespace EvlaTix.SensingToolPlugin
{
    class EditSeq
    {
        /// <summary>
        /// Starts with an empty handler, so RaiseChanged can invoke it without a null check.
        /// </summary>
        public event EventHandler<ChangedResultArgs> Changed = (e, x) => { };

        public event EventHandler EditStart = (e,x) => { };

        public SensingToolDetail EditItem { get; private set; }

        public PathSelectSeq PathSelectSeq { get; }
           
        public CutResult CurrentCutResult { get; set; }

        public MachineInfo CurrentMcInfo { get; set; }

        internal Operations Operations {get;set;}

        public List<SensingToolSetting> DbSettings { get; set; }

        private MachineInfo EditItemMcInfoCache;

        public MachineInfo EditItemMcInfo
        {
            get
            {
                if(EditItem==null)
                {
                    return null;
                }
                // Fetches again only when the McId differs from the cached one. With no cache and
                // a null McId the comparison is null == null, so it returns null without fetching.
                if(EditItem.McId != EditItemMcInfoCache?.McId)
                {
                    EditItemMcInfoCache = Program.Viewer.GetMachineInfo(EditItem.McId);
                }
                return EditItemMcInfoCache;
            }
        }

        public MainForm Form { get; set; }

        public EditSeq()
        {
            PathSelectSeq = new PathSelectSeq(this);

        }

        public void MainFormDraw()
        {
            Form?.Draw(false);
        }

        private readonly List<CutResultGraphDisplayItem> _GraphItems = new List<CutResultGraphDisplayItem>();
        /// <summary>
        /// Each call returns a new list, so callers cannot add items to or remove items from the
        /// internal collection.
        /// </summary>
        public List<CutResultGraphDisplayItem> GraphItems
            => _GraphItems.ToList();

        public bool IsEditing => EditItem != null;

        public void Init()
        {
        }
        public void Term()
        {
        }

        public void Create()
        {
            StartEdit();
        }

        public void Edit(GalleVio.SqlServerModel.SensingToolSetting item)
        {
            StartEdit(item);
        }

        /// <summary>
        /// IDを新しいものに置き換え、設定名を書き換えて編集する
        /// </summary>
        public void EditWithCopy(GalleVio.SqlServerModel.SensingToolSetting item)
        {
            var item2 = item.CloneAndCast<SensingToolSetting>();
            item2.Detail.Id = Guid.NewGuid().ToString();
            item2.Detail.Name = ResStr(1).FormatStr(item2.Detail.Name);
            StartEdit(item2);
        }

        public void Delete(GalleVio.SqlServerModel.SensingToolSetting item)
        {
            // The deletion below runs only if this call returns after the Yes/No prompt.
            MsgBoxButtonsMixIn.IfNotOkThenCancel(MsgBox.ShowTopMost(ResStr(2).FormatStr(item.SettingName), Program.Name, MsgBoxButtons.YesNo));

            var args = new DeleteSensingToolSettingArgs(item.Id);
            Program.Viewer.Service.DeleteSensingToolSettings(args);

            Toast.Show(Form, ResStr(3));

            RaiseChanged();
        }

        private void StartEdit(SensingToolSetting item = null)
        {
            Skin.Progress(ResStr(4), () =>
              {
                  // With no item, a blank detail is created; otherwise EditItem comes from
                  // item.Detail through CloneAndCast.
                  EditItem = item?.Detail.CloneAndCast<SensingToolDetail>() ?? new SensingToolDetail();

                  if (item != null)
                  {
                      // EditItemは手動で切り替えると、そのたびにプロパティグリッドが更新し描画がチラつくので
                      // ここで最初から set するだけにする
                      var mcInfo = Program.Viewer.GetMachineInfo(item.McId);
                      SetCutResult(item.Detail.ProcessStartTime, mcInfo);
                  }
                  else
                  {
                      // New settings get a fresh GUID; existing ones keep the Id from their
                      // detail.
                      EditItem.Id = Guid.NewGuid().ToString();
                  }

                  RaiseEditStart();
              });
        }

        public void EndEdit()
        {

            // Needs CurrentCutResult, which SetCutResult sets. Each key's codes are copied into a
            // new list.
            EditItem.PrgCodes = CurrentCutResult.TargetPathPrgCodes.Items.ToDictionary(
                          x => x.Key,
                          x => x.Value.ToList());

            // Save must come before Clear, because it reads EditItem and CurrentMcInfo, which
            // Clear sets to null.
            Save();

            Clear();

            RaiseChanged();

            Toast.Show(ResStr(5));
        }

        public void Save()
        {
            Skin.Progress(ResStr(6),
                () =>
                {
                    var setting = SensingToolSetting.FromDetail(EditItem, CurrentMcInfo);
                    var args = new UpdateSensingToolSettingArgs(setting);
                    Program.Viewer.Service.UpdateSensingToolSettings(args);
                });
        }

        /// <summary>
        /// Returns true when nothing is being edited or the user confirms. A false result leaves
        /// the edit as it was. Changed fires, with IsCancel set to true, only when an edit is
        /// discarded.
        /// </summary>
        public bool Cancel()
        {
            if (EditItem == null)
            {
                return true;
            }
            if (MsgBox.ShowTopMost(ResStr(7), Program.Name, MsgBoxButtons.YesNo).IsNotOk())
            {
                return false;
            }

            Clear();

            RaiseChanged(true);

            return true;
        }
        /// <summary>
        /// DbSettings is not reset here, so it keeps the last machine's search results.
        /// </summary>
        private void Clear()
        {
            EditItem = null;
            CurrentCutResult = null;
            CurrentMcInfo = null;
            Operations = null;
        }

        private void RaiseChanged(bool isCancel=false)
        {
            Changed(this, new ChangedResultArgs { IsCancel = isCancel });
        }

        private void RaiseEditStart()
        {
            EventHandlerMixIn.Invoke(EditStart, this);
        }
        /// <summary>
        /// If the read fails, the method returns false before changing any state. On success it
        /// sets machine info, cut result and operations, loads DbSettings for the machine, and then
        /// builds graph items, which read CurrentCutResult.
        /// </summary>
        public bool SetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
        {
            // 切削結果をセット
            using var reader = new CutResultFileReader(processBeginDate);
            var cr = new CutResult(mcInfo);
            if (reader.ReadAll(cr, mcInfo.McId, false).Not())
            {
                return false;
            }

            CurrentMcInfo = mcInfo;
            CurrentCutResult = cr;
            Operations = cr.GetOperations();

            // 設備IDでDBを検索し、対象設備の設定情報を取得
            var searchCond = new SearchSensingToolSettingArgs(mcInfo.McId);
            DbSettings = Program.Viewer.Service.SearchSensingToolSettings(searchCond);


            CreateGraphItems();
            
            return true;
        }

        private void CreateGraphItems()
        {
            _GraphItems.Clear();

            // One display item is built per trend of the target path. Each starts as auto-scaled,
            // blue and with OrderNumber int.MaxValue, and CopyConfigProp from a matching
            // configured item is then applied over it.
            var ts = CurrentCutResult.TargetPathResult.TrendInfos(CurrentCutResult);

            var configDisp = KMVL.Program.Viewer.ConfigGraphItem();
            foreach (var t in ts)
            {
                var dispItem
                    = new CutResultGraphDisplayItem
                    {
                        TrendInfo = t,
                        IsAutoScale = true,
                        Color = System.Drawing.Color.Blue,
                        OrderNumber = int.MaxValue,
                    };
                _GraphItems.Add(dispItem);

                if (dispItem.TrendInfo.TrendType != null)
                {
                    // Only the first configured item with an equal TrendType is used. Trends whose
                    // TrendType is null skip the lookup.
                    var confDispItem = configDisp.FirstOrDefault(x => x.TrendInfo.TrendType.Equals(dispItem.TrendInfo.TrendType));
                    if (confDispItem != null)
                    {
                        dispItem.CopyConfigProp(confDispItem);
                    }
                }
            }

            // 必ず1つ以上チェック
            if (_GraphItems.Any() && _GraphItems.Any(x => x.Visible).Not())
            {
                // If there are items but none is visible, the first is made visible. For example,
                // three hidden items leave item 0 shown.
                _GraphItems.First().Visible = true;
            }
        }
        /// <summary>
        /// Searches process starts for a single machine in the configured date range, sorted by
        /// StartDate in descending order.
        /// </summary>
        public List<ProcessStart> SearchProcessStart(ProcessSearchConfig config)
        {
            var cond = new ProcessStartSearchCondition
            {
                Acending = false,
                SortColumn = nameof(ProcessStart.StartDate),
                FromDate = config.StartDate,
                ToDate = config.EndDate,
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { config.McInfo.McId }
            };

            var res = Program.Viewer.Service.SearchDwhProcessStart(cond, int.MaxValue, 0);

            return res.ResultList;
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("EditSeq", no);
        }
    }

    /// <summary>
    /// Tells Changed listeners whether the event came from Cancel (true) or from a save or delete
    /// (false).
    /// </summary>
    class ChangedResultArgs
    {
        public bool IsCancel { get; set; }
    }
}
