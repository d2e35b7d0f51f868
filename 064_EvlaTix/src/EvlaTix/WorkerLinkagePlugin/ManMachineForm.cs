/*
 * Runs a two-step screen whose pages are hosted in navigationFrame, with a step indicator above
 * and a condition summary in the config panel. The constructor applies resource texts and opens
 * the settings page. Each Navigated event calls Draw, which refreshes the step number and the
 * summary labels from _seq.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV;
using EvlaTix.KMV.Controls;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.WorkerLinkagePlugin
{
    public partial class ManMachineForm : MdiChildFormBase
    {
        readonly ManMachineSeq _seq;

        public override string MenuId
        {
            get { return "62A44737-7A2A-45B1-BC27-2581473D5A8A"; }
        }

        public ManMachineForm()
            : this(null)
        {
        }

        public ManMachineForm(ManMachineSeq seq)
        {
            this.InitializeComponent();
            // In design mode the constructor stops after layout, so no resource texts are applied
            // and _seq stays unassigned.
            if (ViewerPluginBase.Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            _seq = seq;

            this.hStepLabels2.Names = new List<string>
            {
                ResStr(1),
                ResStr(2),
            };
            // MaxNo matches the two step names set just above.
            this.hStepLabels2.MaxNo = 2;

            this.pnlPeriod.Text = ResStr(5);
            this.pnlWorkUnits.Text = ResStr(6);
            this.pnlClosingTime.Text = ResStr(7);

            ConfigTitle = ResStr(8);
            Text = ResStr(9);

            this.navigationFrame.Navigate(new ManMachineSettingPage(_seq) { Visible = false });
        }

        void Draw()
        {
            // Page type picks the step: settings page is 1, chart page is 2, and any other page
            // throws.
            this.hStepLabels2.No =
                this.navigationFrame.CurrentPage switch
                {
                    ManMachineSettingPage _ => 1,
                    ManMachineChartPage _ => 2,
                    _ => throw new System.NotSupportedException()
                };

            this.lblPeriod.Text = $"{_seq.WorkerLinkDataSeq.DataCondition.StartDate.ToYYYYMMDD(false)}-{_seq.WorkerLinkDataSeq.DataCondition.EndDate.ToYYYYMMDD(false)}";

            {
                var sb = new List<string>();

                foreach (var (_, x) in _seq.Config.WorkConfigs)
                {
                    sb.Add(x.McName);
                    sb.Add(ResStr(3).FormatStr(x.PartsCode));
                    // Program numbers are 1-based, so the first name gets j+1 = 1.
                    foreach (var (y, j) in x.MainPrgNameList.AndIndex())
                    {
                        sb.Add(ResStr(4).FormatStr(j+1, y));
                    }
                    // The "\n" entry, joined with "\n", leaves a blank line between configs; Trim
                    // removes the one after the last config.
                    sb.Add("\n");
                }

                this.lblWorkUnits.Text = sb.JoinStr("\n").Trim();

            }

            // A 90-second span shows as "90 [sec]".
            this.lblClosingTime.Text = $"{_seq.Config.ClosingTimeSpan.TotalSeconds} [sec]";
        }

        void navigationFrame_Navigated(object sender, System.EventArgs e)
        {
            Draw();
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ManMachineForm), no);
        }
    }
}
