using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.AndonPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Mobile;
using Ralvero.Common.Data;

namespace EvlaTix.AndonPlugin
{
    /// <summary>
    /// The andon board: the machines chosen (all when none is chosen) with their pins, current operations and
    /// production plans as the server has them, the one selected, and the floor plans about their pins.
    /// The views of AndonForm draw from it; Change tells them to draw again.
    /// </summary>
    internal class Andon
    {
        public AppDashboardSeq DashboardSeq { get; }
        private Config Config => (Config)DashboardSeq.GetAppConfig();
        public AppValuesConfig AppValues => Config.AppValues;
        public AndonForm Form { get; private set; }

        public List<AndonMachine> Mcs { get; private set; } = new List<AndonMachine>();
        public AndonMachine SelectedMc { get; private set; } = new AndonMachine();
        public bool HasSelectedMc => Mcs.Contains(SelectedMc);
        public bool McSelecting { get; private set; }
        public FloorPlanInfoList FloorPlans { get; } = new FloorPlanInfoList(true);

        /// <summary>What the views drew last is compared with this: the machines, their operations and the selection</summary>
        public string StateKey => Mcs.Select(x => x.Info.McId + ":" + x.Operation + ":" + x.Pin.Latitude + "/" + x.Pin.Longitude).JoinStr(",") + "|" + SelectedMc.Info.McId;

        public event EventHandler Change = delegate { };

        public Andon(AppDashboardSeq dashboardSeq = null)
        {
            DashboardSeq = dashboardSeq ?? new AppDashboardSeq { GetAppConfig = () => ViewerPlugin.Config };
            DashboardSeq.CreateConfig(() => new Config());
            DashboardSeq.LoadConfigAct();
            LoadMcs();
        }

        public static void Show()
        {
            var andon = new Andon();
            andon.Form = new AndonForm(andon);
            Program.Viewer.AddChildForm(andon.Form);
        }

        public static Func<AppDashboardSeq, Form> GetFormFunc()
        {
            return seq =>
            {
                var andon = new Andon(seq);
                andon.Form = new AndonForm(andon);
                return andon.Form;
            };
        }

        /// <summary>Builds the board's machines again from the viewer's list, keeping what each had read</summary>
        public void LoadMcs()
        {
            var ids = Config.McIds;
            var infos = Program.Viewer.GetMachineInfosAndRefresh().Where(x => ids.Count == 0 || ids.Contains(x.McId)).ToList();
            var prev = Mcs;
            Mcs = infos.Select(x => new AndonMachine(x, prev)).ToList();
            prev.ForEach(x => x.Dispose());
            SelectedMc = Mcs.FirstOrDefault(x => x.Info.McId == SelectedMc.Info.McId) ?? Mcs.FirstOrDefault() ?? new AndonMachine();
        }

        /// <summary>
        /// Reads from the server the pins not read yet, every machine's current operation, today's production plans
        /// (at most once a minute a machine) and the floor plans about the pins; Change is raised when the state changed.
        /// </summary>
        public async Task RefreshMcsState()
        {
            var key = StateKey;
            var mcs = Mcs.ToList();
            await Task.Run(() =>
            {
                var service = Program.Viewer.Service;
                var unpinned = mcs.Where(x => x.PinRequested.Not()).ToList();
                if (unpinned.Any())
                {
                    var pins = service.GetPinLocationByMcId(unpinned.Select(x => x.Info.McId).ToList());
                    foreach (var mc in unpinned)
                    {
                        mc.Pin = pins.FirstOrDefault(x => x.McId == mc.Info.McId) ?? new PinState();
                        mc.PinRequested = true;
                    }
                }
                var states = service.GetMcStateDetailList(mcs.Select(x => x.Info.McId).ToList());
                foreach (var mc in mcs)
                {
                    var state = states.FirstOrDefault(x => x.McId == mc.Info.McId);
                    mc.Operation = state == null ? default(OperationType) : (OperationType)state.OperationTypeValue;
                    if (DateTime.Now - mc.PlansDate >= TimeSpan.FromMinutes(1))
                        mc.SetPlans(service.SearchProductionPlan(mc.Info.McId));
                }
                FloorPlans.Refresh(mcs);
            });
            if (key != StateKey) OnChange();
        }

        public void SetSelectedMc(AndonMachine mc)
        {
            SelectedMc = mc;
            DashboardSeq.UpdateAction(new UpdateActionArgs(UpdateActionType.SelectMc, new List<string> { mc.Info.McId }, DashboardSeq));
            OnChange();
        }

        /// <summary>Lets the user choose the machines of the board; cancelling keeps them</summary>
        public void SelectMcs(IWin32Window owner)
        {
            McSelecting = true;
            try
            {
                var all = Program.Viewer.GetMachineInfosAndRefresh();
                var selects = all.SelectItemsAndSuccess(owner, false, all.Where(x => Config.McIds.Contains(x.McId)).ToList());
                if (selects.IsFail) return;
                Config.McIds = selects.Value.Select(x => x.McId).ToList();
                LoadMcs();
                OnChange();
            }
            finally
            {
                McSelecting = false;
            }
        }

        /// <summary>The dashboard's actions: a refresh reads the machines again; a machine selected elsewhere is selected here</summary>
        public void DashboardUpdateAction(UpdateActionArgs args)
        {
            if (args.Sender == DashboardSeq) return;
            if (args.ActionType == UpdateActionType.Refresh)
            {
                LoadMcs();
                OnChange();
            }
            if (args.ActionType == UpdateActionType.SelectMc)
                Mcs.FirstOrDefault(x => args.McIdList.Contains(x.Info.McId)).Do(mc => { SelectedMc = mc; OnChange(); });
        }

        /// <summary>Opens the machine's time chart, by the dashboard when one of its apps does so</summary>
        public void ShowTimeChart(MachineInfo info, DateTime from, DateTime to)
        {
            if (DashboardSeq.OpenTimeChartAction(new OpenTimeChartActionArgs(info.McId, from, to, DashboardSeq))) return;
            Program.Viewer.OpenTimeChart(info, new List<MachineInfo>(), from, to);
        }

        /// <summary>Makes the next refresh read every pin again</summary>
        public void ResetPin()
        {
            Mcs.ForEach(x => x.PinRequested = false);
            FloorPlans.Clear();
        }

        public void ClearFloorPlans() => FloorPlans.Clear();

        public void OnChange() => Change(this, EventArgs.Empty);
    }
}
