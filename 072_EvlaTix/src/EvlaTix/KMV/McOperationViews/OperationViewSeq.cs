/*
 * Manages the machine list behind an operation view. It reads every machine from the database
 * under a cancelable progress, keeps only the chosen IDs, saves those IDs to Config.PrevMcList and
 * rebuilds McStates from them. Config comes from DashboardSeq, which is either the one a dashboard
 * passes in through GetFormFunc or a default built on Program.EditedConfig. Form is created by
 * Show or set by GetFormFunc, and the methods that redraw need it to be set first.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.McOperationViews
{
    public class OperationViewSeq
    {
        private McOperationViewForm Form { get; set; }

        public AppDashboardSeq DashboardSeq { get; }

        public McStateCollection McStates { get; } = new McStateCollection();

        public ReadOnlyCollection<string> FullAccessMcIds { get; set; } =
            new List<string>().AsReadOnly();

        #region コンストラクタ
        /// <summary>
        /// The constructor registers the Config factory and loads it before anything reads the
        /// Config property, which casts GetAppConfig's result.
        /// </summary>
        public OperationViewSeq(AppDashboardSeq appDashboardSeq = null)
        {
            DashboardSeq = appDashboardSeq ?? CreateDefaultSeq();
            DashboardSeq.CreateConfig(() => new Config());
            DashboardSeq.LoadConfigAct();
        }
        #endregion

        #region Private
        private Config Config => (Config)DashboardSeq.GetAppConfig();

        private AppDashboardSeq CreateDefaultSeq()
        {
            // The default seq reports this view as active only while Form is among the main
            // window's active MDI children.
            return new AppDashboardSeq
            {
                GetAppConfig = () => Program.EditedConfig,
                CheckContainsActiveForm = () => Program.MainForm.ActiveMdiChildren.Contains(Form)
            };
        }

        private List<MachineInfo> McListFromDb()
        {
            try
            {
                return Program.Service.CancelableProgress(ResStr(1), () =>
                {
                    var (mcInfoKeys, fullAccessMcIds) = Program.Service.GetAllMcInfosAndFullAccessMcIds();
                    // Each database read also replaces FullAccessMcIds as a side effect.
                    FullAccessMcIds = fullAccessMcIds.AsReadOnly();

                    return mcInfoKeys.ToMachineInfos();
                });
            }
            catch (Exception ex)
            {
                // On failure the error is shown and the operation is cancelled; the empty list
                // below is returned only if ThrowCancel returns.
                Program.ShowErrMsgBox(ex);
                Program.ThrowCancel();
            }
            return new List<MachineInfo>();
        }

        private void RefreshMcStateCollection(IList<MachineInfo> machineInfos)
        {
            McStates.RefreshCollection(machineInfos);
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(McOperationViewForm), no);
        }

        private void UpdatePrevMcList(IEnumerable<MachineInfo> machineInfos)
        {
            var mcIds = machineInfos.ToList(x => x.McId);
            Config.PrevMcList = mcIds;
        }
        
        private void UpdateSelectedMcs(IList<MachineInfo> machineInfos)
        {
            UpdatePrevMcList(machineInfos);
            RefreshMcStateCollection(machineInfos);
        }
        #endregion

        #region 公開メソッド
        public bool LoadPrevMcList()
        {
            // When no IDs were saved, the method returns false without reading the database.
            if (Config.PrevMcList.Count <= 0)
            {
                return false;
            }

            // Saved IDs that are no longer in the database drop out and are written back. For
            // example, saved [A,B,C] with A and C in the database leaves PrevMcList as [A,C].
            var mcList = McListFromDb()
                .Where(x => Config.PrevMcList.Contains(x.McId))
                .ToList();
            UpdatePrevMcList(mcList);
            RefreshMcStateCollection(mcList);
            return true;
        }

        public void OutputShortcut()
        {
            if (!new RealtimeOperatingStatusShareConfig
              {
                  McIds = McStates.GetMcStates().ToList(x => x.MachineInfo.McId)
              }.OutputShareConfig())
            {
                Program.ShowErrMsgBox();
            }
        }

        public void SelectMc()
        {
            var mcs = McStates.GetMcStates().Select(x => x.MachineInfo).ToList();
            var selected = McListFromDb().SelectItems(Program.MainForm, mcs, false);
            // An empty selection leaves the current machines unchanged, so this path cannot clear
            // the list.
            if (selected.Count <= 0)
            {
                return;
            }

            UpdateSelectedMcs(selected);
        }

        public void UpdateMcsForAppDashboard(UpdateActionArgs args)
        {
            var targetMcIds = args.McIdList;
            // The resulting list follows the database order, not the order of args.McIdList.
            var mcInfos = McListFromDb().Where(x => targetMcIds.Contains(x.McId)).ToList();
            UpdateSelectedMcs(mcInfos);

            // Form must already exist here; GetFormFunc sets it for dashboard use.
            Form.Redraw();
        }

        public void SetConfigFromShare(RealtimeOperatingStatusShareConfig shareConfig)
        {
            var mcInfos = McListFromDb();
            var allIds = mcInfos.ToList(x => x.McId);
            // The shared IDs are checked against every database ID before the machines are
            // filtered.
            ShareFileMngLib.McAccessCheck(shareConfig.McIds, allIds);

            var selected = mcInfos.Where(x => shareConfig.McIds.Contains(x.McId)).ToList();
            UpdateSelectedMcs(selected);
        }

        public void Show()
        {
            if (Form == null)
            {
                // The first call creates and registers the form, and later calls only redraw it.
                Form = new McOperationViewForm(this);
                Program.AddChildForm(Form);
            }
            else
            {
                Form.Redraw();
            }
        }

        public static Func<AppDashboardSeq, Form> GetFormFunc()
        {
            return dashboardSeq =>
            {
                var seq = new OperationViewSeq(dashboardSeq);
                var form = new McOperationViewForm(seq);
                // The back-link lets Redraw and CheckContainsActiveForm reach this form.
                seq.Form = form;
                return form;
            };
        }

        public void UpdateOperationInfo()
        {
            // After an error state, the list is reloaded from the database for the machines
            // currently shown, and then states are updated on every call.
            if (McStates.BefoIsErr)
            {
                // エラーの状態が変化した場合は、再起動なしでエラー表示できるように
                // 最新のデータベースからMC情報を取得して画面を更新
                var currentInfos = McStates.GetMcStates().Select(x => x.MachineInfo).ToList();
                var newMachineInfos = McListFromDb().Where(x => currentInfos.Any(y => 
                          x.McId == y.McId))
                  .ToList();
                UpdatePrevMcList(newMachineInfos);
                RefreshMcStateCollection(newMachineInfos);
            }

            McStates.UpdateState();
        }

        public void ShowTimeChart(McState mcState)
        {
            var today = DateTime.Today;
            // The range covers seven days including today, so if today is the 10th, it runs from
            // the 4th to the 10th.
            var fromDate = today.AddDays(-6);
            var actionArgs = new OpenTimeChartActionArgs(mcState.McId, fromDate, today, DashboardSeq);

            // When the dashboard handles the chart, the machine's own chart is not opened.
            if (DashboardSeq.OpenTimeChartAction(actionArgs))
            {
                return;
            }

            mcState.ShowTimeChart();
        }
        #endregion
    }
}
