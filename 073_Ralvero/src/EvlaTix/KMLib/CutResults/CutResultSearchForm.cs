using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMLib.CutResults
{
    /// <summary>
    /// Picks a process (its start) of the machine of Config within Config's period: the machine's
    /// process starts from the server, the one picked in SelectedProcess on OK.
    /// </summary>
    public class CutResultSearchForm : Form
    {
        readonly ComboBox cmbMc = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 200 };
        readonly DateTimePicker dtpBegin = new DateTimePicker { Width = 120 };
        readonly DateTimePicker dtpEnd = new DateTimePicker { Width = 120 };
        readonly Button btnSearch = new Button { Text = ResStr(1), AutoSize = true };
        readonly ListBox lst = new ListBox { Dock = DockStyle.Fill };
        List<ProcessStart> starts = new List<ProcessStart>();

        public CutResultSearchConfig Config { get; set; } = new CutResultSearchConfig();
        /// <summary>The machines offered (the viewer's where null)</summary>
        public List<MachineInfo> AllMcs { get; set; }
        /// <summary>The machine may be changed (off: Config's machine is searched)</summary>
        public bool McSelectable { get; set; } = true;
        public ProcessStart SelectedProcess => Config.LastSelectedProcess;

        public CutResultSearchForm()
        {
            Text = ResStr(2);
            Size = new Size(560, 420);
            StartPosition = FormStartPosition.CenterParent;
            var top = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 34 };
            top.Controls.AddRange(new Control[] { cmbMc, dtpBegin, dtpEnd, btnSearch });
            var bottom = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
            var ok = new Button { Text = ResStr(3), DialogResult = DialogResult.OK };
            var cancel = new Button { Text = ResStr(4), DialogResult = DialogResult.Cancel };
            bottom.Controls.AddRange(new Control[] { cancel, ok });
            Controls.Add(lst);
            Controls.Add(top);
            Controls.Add(bottom);
            AcceptButton = ok;
            CancelButton = cancel;
            btnSearch.Click += (s, e) => Search();
            Load += (s, e) =>
            {
                cmbMc.Items.AddRange((AllMcs ?? PluginHost.Viewer?.MachineInfos?.ToList() ?? new List<MachineInfo>()).Cast<object>().ToArray());
                cmbMc.SelectedIndex = cmbMc.Items.Cast<MachineInfo>().ToList().FindIndex(x => x.McId == Config.SelectedMachine?.McId);
                cmbMc.Enabled = McSelectable;
                dtpBegin.Value = Config.BeginDate;
                dtpEnd.Value = Config.EndDate;
                Search();
            };
            FormClosing += (s, e) =>
            {
                if (DialogResult != DialogResult.OK) return;
                if (lst.SelectedIndex < 0) { e.Cancel = true; return; }
                Config.LastSelectedProcess = starts[lst.SelectedIndex];
            };
        }

        static string ResStr(int no) => App.ResStr.Get(nameof(CutResultSearchForm), no);

        /// <summary>Lists the machine's process starts of the period</summary>
        void Search()
        {
            Config.SelectedMachine = cmbMc.SelectedItem as MachineInfo ?? Config.SelectedMachine;
            Config.BeginDate = dtpBegin.Value.Date;
            Config.EndDate = dtpEnd.Value.Date;
            lst.Items.Clear();
            if (Config.SelectedMachine == null) return;
            var condition = new ProcessStartSearchCondition
            {
                FromDate = Config.BeginDate,
                ToDate = Config.EndDate.AddDays(1),
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { Config.SelectedMachine.McId },
                SortColumn = "StartDate",
            };
            starts = PluginHost.Service.SearchDwhProcessStart(condition, int.MaxValue, 0)?.ResultList ?? new List<ProcessStart>();
            lst.Items.AddRange(starts.Select(x => (object)$"{x.StartDate:yyyy/MM/dd HH:mm:ss}  {x.GetProcessStr()}").ToArray());
        }
    }
}
