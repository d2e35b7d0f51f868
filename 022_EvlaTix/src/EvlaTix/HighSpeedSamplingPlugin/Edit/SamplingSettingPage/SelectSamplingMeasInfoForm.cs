using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.Ctrls;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin.Edit.SamplingSettingPage
{
    /// <summary>The recorded run the noise filter test reads, among the runs of a period</summary>
    internal class SelectSamplingConfig
    {
        public DateTime StartDate { get; set; } = DateTime.Today.AddDays(-30);
        public DateTime EndDate { get; set; } = DateTime.Today.AddDays(1);
        public ProcessStart SelectedMeasInfo { get; set; }
    }

    /// <summary>Lists the recorded runs of the edited setting's machine in the config's period; OK takes the selected one</summary>
    internal class SelectSamplingMeasInfoForm : KmDialogBase
    {
        readonly DataGridView dgv = new DataGridView
        {
            Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, MultiSelect = false, RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };

        public SelectSamplingConfig CurrentConfig { get; private set; } = new SelectSamplingConfig();

        public SelectSamplingMeasInfoForm()
        {
            var pnl = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 44, FlowDirection = FlowDirection.RightToLeft };
            var btnCancel = new Button { Name = "btnCancel", Text = ResStr(1), DialogResult = DialogResult.Cancel, Width = 120, Height = 32 };
            var btnOk = new Button { Name = "btnOk", Text = ResStr(2), Width = 120, Height = 32 };
            btnOk.Click += (_, __) =>
            {
                CurrentConfig.SelectedMeasInfo = dgv.SelectedRows.Cast<DataGridViewRow>().FirstOrDefault()?.Tag as ProcessStart;
                if (CurrentConfig.SelectedMeasInfo == null)
                {
                    MsgBox.Show(ResStr(3), Text);
                    return;
                }
                DialogResult = DialogResult.OK;
            };
            pnl.Controls.Add(btnCancel);
            pnl.Controls.Add(btnOk);
            dgv.Columns.Add("clmStartDate", ResStr(4));
            Controls.Add(dgv);
            Controls.Add(pnl);
            Width = 500;
            Height = 400;
            Text = ResStr(5);
            Gui.Init(this);
        }

        /// <summary>
        /// Lists the runs of mcInfo in the config's period, the one chosen before selected; before any choice, the
        /// period is the 30 days up to the run the edited setting was made on, and that run is selected
        /// </summary>
        public void Init(SelectSamplingConfig config, MachineInfo mcInfo, HighSpeedSamplingDetail editItem)
        {
            CurrentConfig = new SelectSamplingConfig { StartDate = config.StartDate, EndDate = config.EndDate, SelectedMeasInfo = config.SelectedMeasInfo };
            var selected = config.SelectedMeasInfo?.StartDate ?? editItem.ProcessStartTime;
            if (config.SelectedMeasInfo == null && selected != default)
            {
                CurrentConfig.StartDate = selected.Date.AddDays(-30);
                CurrentConfig.EndDate = selected.Date.AddDays(1);
            }
            var runs = new EditSeq().SearchProcessStart(new ProcessSearchConfig { McInfo = mcInfo, StartDate = CurrentConfig.StartDate, EndDate = CurrentConfig.EndDate });
            foreach (var x in runs)
            {
                var i = dgv.Rows.Add(x.StartDate.ToString("yyyy/MM/dd HH:mm:ss"));
                dgv.Rows[i].Tag = x;
            }
            // A grid selects its rows once shown
            Shown += (_, __) =>
            {
                dgv.ClearSelection();
                dgv.Rows.Cast<DataGridViewRow>().Where(x => ((ProcessStart)x.Tag).StartDate == selected).ToList().ForEach(x => x.Selected = true);
            };
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SelectSamplingMeasInfoForm), no);
    }
}
