/*
 * A control that lets the user pick machines from a tree grouped by country, company, factory and
 * building, plus a start and end month, and syncs those choices with the shared Seq.Config.
 * ConfigToCtl pushes config values into the controls and CtlToConfig reads them back. Selection
 * changes and validated month pickers call OnCtlChange(true). SetStepCtrlConfig restores a saved
 * Step1CtrlConfig, and GetStepCtrlConfig syncs from the controls before taking a snapshot.
 */
using System;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.KaizenApp.Controls
{
    internal partial class Step1Ctrl : StepCtrlBase
    {
        public Step1Ctrl()
        {
            InitializeComponent();

            // In design mode construction stops here, so Gui, the plugin config and the resource
            // strings are not touched.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            foreach(var x in this.CreateControlList<ButtonEx>(false))
            {
                x.Init();
            }

            this.RefreshTabIndex();

            caption1.Text = ResStr(2);
            label1.Text = ResStr(3);

            mcView.PinEnabled = true;
            mcView.HistoryEnabled = true;
            mcView.BaseFilterConfig = ViewerPlugin.Config.Step1McFilter;

            // The tree filter is written back to Step1McFilter on dispose, so the next instance
            // starts from the last filter the user used.
            this.Disposed += (s, e)=>
            {
                ViewerPlugin.Config.Step1McFilter.CopyFrom(mcView.GetFilter());
            };
        }

        public override void ConfigToCtl()
        {
            mcView.SetSelectedValues(Seq.GetMcsOfEachLine(Seq.Config.McIds));
            dtpMonth.Value = Seq.Config.StartMonth;
            dtpEnd.Value = Seq.Config.EndMonth;
        }

        private void ctl_change2(object sender, EventArgs e)
        {
            OnCtlChange(true);
        }

        public override void CtlToConfig()
        {
            // Writing happens only while the sequence is on this step, so calls made during other
            // steps leave the config untouched.
            if (Seq.CurrentStep != KaizenStepType.Step1ImprovementPlan) return;

            // The selected machines are widened to the ids of all machines on the same lines, and
            // CurrentMcIds is then reset from that list.
            Seq.Config.McIds = Seq.GetMcIdsOfSameLine(mcView.GetSelectedValues<MachineInfo>());
            Seq.Config.CurrentMcIds.Initialize(Seq.Config.McIds);
            Seq.Config.StartMonth = dtpMonth.Value;
            Seq.Config.EndMonth = dtpEnd.Value;
        }

        public override void ValidateConfig()
        {
            Seq.Config.Validate();
        }

        public override void Draw(bool refreshGraphData = false)
        {
            if (refreshGraphData)
            {
                mcView.ExpandSeletedOnly();
            }
        }

        public override void Init()
        {
            var mcsOfEachLine = Seq.McsOfEachLine;

            mcView.MajorSelectVisible = false;
            mcView.ForeColor = Gui.TextColor;
            mcView.MultiSelect = true;

            mcView.Mcs = mcsOfEachLine.ToList();
            mcView.Items = mcView.Mcs.ToTree(
                x => x.Country,
                x => x.Company,
                x => x.Factory,
                x => x.Building);

            // Tree entries for machines are labelled with their line name.
            mcView.SetValueNameSelector<MachineInfo>(x => x.LineName);
        }

        public override (bool, string) MoveNextVerification()
        {
            OnCtlChange(true);

            var config = Seq.Config;
            if (config.CurrentMcIds.Count <= 0)
            {
                return (false, ResStr(1));
            }

            // The month limit is approximated as 31 days per month; with a limit of 12, any span
            // over 372 days is rejected.
            if ((config.ToDate - config.FromDate).TotalDays >
                KaizenStepConfig.MonthRangeLimit * 31)
            {
                return (false, ResStr(4));
            }

            return (true, "");
        }

        public override void SetStepCtrlConfig(StepCtrlConfig stepCtrlConfig)
        {
            var config = stepCtrlConfig.Cast<Step1CtrlConfig>();
            Seq.Config.McIds = config.McIds;
            Seq.Config.CurrentMcIds.Initialize(config.CurrentMcIds);

            // Configs without RangeDateValidVer hold only SelectedDate, so start and end month
            // both take that date. GetStepCtrlConfig always writes true.
            if (!config.RangeDateValidVer)
            {
                Seq.Config.SelectedDate = config.SelectedDate;
                Seq.Config.EndMonth = Seq.Config.StartMonth = Seq.Config.SelectedDate;
            }
            else
            {
                Seq.Config.StartMonth = config.StartMonth;
                Seq.Config.EndMonth = config.EndMonth;
            }

            // The round trip shows the restored values and reads them back, so McIds are widened
            // per line as in CtlToConfig when this step is current.
            ConfigToCtl();
            CtlToConfig();
        }

        public override StepCtrlConfig GetStepCtrlConfig()
        {
            CtlToConfig();
            return new Step1CtrlConfig
            {
                McIds = Seq.Config.McIds.ToList(),
                CurrentMcIds = Seq.Config.CurrentMcIds.ToList(),
                SelectedDate = Seq.Config.SelectedDate,
                RangeDateValidVer = true,
                EndMonth = Seq.Config.EndMonth,
                StartMonth = Seq.Config.StartMonth,
            };
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("Step1Ctrl", no);
        }
    }
}
