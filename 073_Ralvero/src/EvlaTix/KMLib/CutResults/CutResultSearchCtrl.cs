using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;
using GalleVio.LoadViews;

namespace EvlaTix.KMLib.CutResults
{
    /// <summary>The cut result search's settings: the machine, the period searched, the process picked</summary>
    public class CutResultSearchConfig : ConfigBase
    {
        public DateTime BeginDate { get; set; } = DateTime.Today.AddDays(-7);
        public DateTime EndDate { get; set; } = DateTime.Today;
        public ProcessStart LastSelectedProcess { get; set; }
        public MachineInfo SelectedMachine { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            BeginDate = ini.GetValue(nameof(BeginDate), BeginDate);
            EndDate = ini.GetValue(nameof(EndDate), EndDate);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue(nameof(BeginDate), BeginDate);
            ini.SetValue(nameof(EndDate), EndDate);
            return true;
        }

        public override void CopyFrom(ConfigBase config)
        {
            base.CopyFrom(config);
            if (config is CutResultSearchConfig src)
            {
                LastSelectedProcess = src.LastSelectedProcess;
                SelectedMachine = src.SelectedMachine;
            }
        }
    }

    /// <summary>The process whose cut is to be shown</summary>
    public class CutResultSearchArgs : EventArgs
    {
        public ProcessStart Start { get; }

        public CutResultSearchArgs(ProcessStart start)
        {
            Start = start;
        }
    }

    /// <summary>A machine of the cut result view, by its index in the view's machines</summary>
    public class McSelectArgs : EventArgs
    {
        public int Index { get; }

        public McSelectArgs(int index)
        {
            Index = index;
        }
    }

    /// <summary>
    /// The head of the cut result screen: the machine, process and program shown, the view picked
    /// (by program, tool or alarm), and with SearchEnabled the process begin to search on the machine.
    /// </summary>
    public class CutResultSearchCtrl : UserControl
    {
        readonly Label lblInfo = new Label { AutoSize = true, MaximumSize = new Size(190, 0), Margin = new Padding(3, 8, 3, 3) };
        readonly ComboBox cmbAgg = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 120 };
        readonly ComboBox cmbMc = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 180 };
        readonly DateTimePicker dtpBegin = new DateTimePicker { Format = DateTimePickerFormat.Custom, CustomFormat = "yyyy/MM/dd HH:mm:ss", Width = 170 };
        readonly Button btnSearch = new Button { Text = ResStr(1), AutoSize = true };
        static readonly LoadAggregateType[] AggregateTypes = { LoadAggregateType.CUTPGM, LoadAggregateType.CUTTOOL, LoadAggregateType.CUTERR };
        CutResultSeq seq;

        public event EventHandler<McSelectArgs> McRemove;
        public event EventHandler<McSelectArgs> McSelect;
        public event EventHandler<CutResultSearchArgs> Search;
        public event EventHandler<ConfigCtlChangeEventArgs> CtlChange;

        public CutResultSearchConfig Config { get; set; } = new CutResultSearchConfig();
        public LoadAggregateType AggregateType { get; set; } = LoadAggregateType.CUTPGM;
        public bool AggSelectVisible { get => cmbAgg.Visible; set => cmbAgg.Visible = value; }
        public bool MachiningOnly { get; set; }
        public bool SearchEnabled { get; set; }
        public bool UserOperationWrote { get; set; }

        public CutResultSearchCtrl()
        {
            var flow = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true };
            flow.Controls.AddRange(new Control[] { lblInfo, cmbAgg, cmbMc, dtpBegin, btnSearch });
            Controls.Add(flow);
            cmbAgg.Items.AddRange(new object[] { ResStr(2), ResStr(3), ResStr(4) });
            cmbAgg.SelectedIndex = 0;
            cmbAgg.SelectedIndexChanged += (s, e) =>
            {
                AggregateType = AggregateTypes[Math.Max(0, cmbAgg.SelectedIndex)];
                CtlChange?.Invoke(this, new ConfigCtlChangeEventArgs(true));
            };
            cmbMc.SelectedIndexChanged += (s, e) => Config.SelectedMachine = cmbMc.SelectedItem as MachineInfo ?? Config.SelectedMachine;
            btnSearch.Click += (s, e) =>
            {
                var mc = Config.SelectedMachine;
                if (mc == null) { return; }
                Config.LastSelectedProcess = new ProcessStart { McId = mc?.McId ?? "", StartDate = dtpBegin.Value };
                Search?.Invoke(this, new CutResultSearchArgs(Config.LastSelectedProcess));
            };
        }

        static string ResStr(int no) => App.ResStr.Get(nameof(CutResultSearchCtrl), no);

        public void Init(CutResultSearchConfig config, CutResultSeq seq)
        {
            Config = config;
            this.seq = seq;
            if (Config.SelectedMachine == null && seq.Result.IsNull.Not())
            {
                Config.SelectedMachine = seq.Result.Mc;
            }
            // The machines the search may pick: the user's
            cmbMc.Items.Clear();
            cmbMc.Items.AddRange((Plugin.PluginHost.Viewer?.MachineInfos?.ToList() ?? new List<MachineInfo>()).Cast<object>().ToArray());
            var i = cmbMc.Items.Cast<MachineInfo>().ToList().FindIndex(x => x.McId == Config.SelectedMachine?.McId);
            if (i >= 0) { cmbMc.SelectedIndex = i; }
        }

        /// <summary>Shows the search (SearchEnabled) or only what is shown, under the heading of the cut shown (none: empty)</summary>
        public void InfoDrawSwitch(bool searchEnabled)
        {
            SearchEnabled = searchEnabled;
            dtpBegin.Visible = searchEnabled;
            cmbMc.Visible = searchEnabled;
            btnSearch.Visible = searchEnabled;
            Draw();
        }

        /// <summary>Shows the machine, the process begin and the main program of the cut</summary>
        public void Draw()
        {
            var result = seq?.Result;
            lblInfo.Text = result == null || result.IsNull ? ""
                : $"{result.Mc.Name}  {result.BeginDate:yyyy/MM/dd HH:mm:ss} - {result.EndDate:HH:mm:ss}  {result.MainPgInfo.Name}";
        }

        public void ConfigToCtl()
        {
            cmbAgg.SelectedIndex = Math.Max(0, Array.IndexOf(AggregateTypes, AggregateType));
            if (Config.LastSelectedProcess != null) { dtpBegin.Value = Config.LastSelectedProcess.StartDate; }
        }

        public void CtlToConfig()
        {
            AggregateType = AggregateTypes[Math.Max(0, cmbAgg.SelectedIndex)];
        }

        /// <summary>The search needs a machine</summary>
        public new void Validate()
        {
            if (SearchEnabled && Config.SelectedMachine == null && (seq?.Result.IsNull ?? true))
            {
                throw new InvalidOperationException(ResStr(5));
            }
        }
    }
}
