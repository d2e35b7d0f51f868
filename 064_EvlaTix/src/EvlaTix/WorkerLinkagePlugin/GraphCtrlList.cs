/*
 * Shows a vertical stack of GraphCtrl charts, one for each display-date and machine pair taken
 * from a WorkerLinkDataSeq, and defines the configuration and graph-data types that go with them.
 * Init must run first: it builds the graphs and tags each one with its machine and date. Draw then
 * reads that tag to fetch each graph's operations, errors and linkage data from the sequence. All
 * graphs created by one Init share a single zoom-history list. When any graph reports a scale
 * change, that scale is copied to every other graph. ManMachineConfig and WorkConfig read and
 * write their properties to ini data through IniFlow, each with a registered default.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;

namespace EvlaTix.WorkerLinkagePlugin
{
    public class GraphCtrlList : UserControl
    {
        public ControlList<GraphCtrl> Graphs { get; }

        private WorkerLinkDataSeq _seq = null;

        private IContainer components = null;

        private List<Steema.TeeChart.ZoomSnapshot> _zoomHistory = new List<Steema.TeeChart.ZoomSnapshot>();

        public bool ShowPrgNo { get; set; }

        public GraphCtrlList()
        {
            InitializeComponent();

            // Every control that Graphs creates gets the same setup: top docking, the base height,
            // and the handler that keeps all graphs at the same scale.
            Graphs = new ControlList<GraphCtrl>(this)
            {
                CtlInitMathod = ctrl =>
                {
                    ctrl.Dock = DockStyle.Top;
                    ctrl.Height = GraphCtrl.BaseCtrlSize;
                    ctrl.ScaleChanged += GraphOnScaleChanged;
                }
            };
        }

        public void Init(WorkerLinkDataSeq seq)
        {
            this._seq = seq;

            // A fresh list is made on each Init, so zoom snapshots from an earlier sequence are
            // not shared with the new set of graphs.
            _zoomHistory = new List<Steema.TeeChart.ZoomSnapshot>();

            var mcs = _seq.DataCondition.SearchMcs.AsEnumerable().Reverse().ToList();

            // Dates are sorted newest first and the machines are in reversed order before Product
            // combines them. The number of pairs decides how many graphs exist.
            var date_mcs = _seq.DisplayDateList.OrderByDescending(x => x).Product(mcs).ToList();

            Graphs.Resize(date_mcs.Count, (GraphCtrl)null);

            // Pairs and graphs are walked together in order. The McDateKey in Tag is the only link
            // Draw uses to find each graph's data.
            foreach (((var date, var mc), var gc) in (date_mcs, Graphs))
            {
                gc.Init(mc, date, _zoomHistory);

                gc.Tag = new McDateKey(mc.McId, date);

                Gui.Init(gc);
            }
        }

        public void Draw(bool simple)
        {
            // Draw does nothing until Init has supplied a sequence.
            if (_seq is null)
                return;

            // One width is measured across all searched machine names, counting a null name as
            // empty, and every graph receives that same width.
            var width = Font.MaxPreferredWidth(_seq.DataCondition.SearchMcs.Select(x => x?.Name ?? ""));

            foreach (GraphCtrl item in Graphs)
            {
                item.ShowPrgNo = ShowPrgNo;

                var key = item.TagOrDefault<McDateKey>();

                var mcId = key.McId;

                // Errors are limited to the one day from key.Date up to key.Date plus one day.
                var errors = _seq.Alarms[mcId].GetErrors(key.Date, key.Date + 1.Day());

                // The simple flag chooses SimpleOpesDic or OperationList. Both are indexed by
                // machine id and then by date through FirstPath.
                var opes = simple ? _seq.SimpleOpesDic : _seq.OperationList;

                item.Draw(
                    width,
                    opes[mcId].FirstPath[key.Date],
                    errors,
                    _seq.WorkerLinkageInfoList[mcId][key.Date],
                    _seq.FanucOpeInfoList[mcId][key.Date],
                    simple,
                    _seq.FanucOpeInfoValid[mcId]);
            }
        }

        /// <summary>
        /// The default TimeSpan is zero, so calling this without an argument passes a zero closing
        /// time to every graph.
        /// </summary>
        public void DrawLinkageGraph(TimeSpan closingTime = new TimeSpan())
        {
            foreach (var g in Graphs)
            {
                g.DrawLinkageGraph(closingTime);
            }
        }

        private void GraphOnScaleChanged(object sender, EventArgs e)
        {
            // Senders that are not GraphCtrl are ignored.
            if (!(sender is GraphCtrl changeGraph))
            {
                return;
            }

            Graphs.ForEach((_, graph) =>
            {
                // The graph whose scale changed is skipped so it does not copy its own scale.
                if (ReferenceEquals(graph, changeGraph))
                {
                    return;
                }

                graph.CopyScaleXy(changeGraph);
            });
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AutoScaleMode = AutoScaleMode.None;
            this.Name = "GraphCtrlList";
            this.Size = new Size(495, 318);
            this.ResumeLayout(false);
        }
    }



    // Config

    public class ManMachineGraphData
    {
        public string McId { get; set; } = "";
        public string McName { get; set; } = "";
        public int McIndex { get; set; }
        public List<ManMachineGraphItem> Man { get; set; } = new List<ManMachineGraphItem>();
        public List<ManMachineGraphItem> Multi { get; set; } = new List<ManMachineGraphItem>();
        public List<ManMachineGraphItem> Process { get; set; } = new List<ManMachineGraphItem>();
        public List<ManMachineGraphItem> Unknown { get; set; } = new List<ManMachineGraphItem>();
        public TimeSpan Duration { get; set; }
    }

    public class ManMachineConfig : ConfigBase
    {
        internal bool IsDeveloperDebug => false;

        public DateTime StartDate { get; set; }

        public DateTime EndDate { get; set; }

        public bool ClosingTimeIsEnabled { get; set; }

        public int ClosingTime { get; set; }   // [s]

        public Dictionary<string, WorkConfig> WorkConfigs { get; set; }

        /// <summary>
        /// At least two WorkConfigs are required, and every one must be valid. A single valid entry
        /// still gives false.
        /// </summary>
        public bool IsValid => 1 < WorkConfigs.Count &&
            WorkConfigs.All(x => x.Value.IsValid);

        /// <summary>
        /// ClosingTime is in seconds. For example, enabled with 60 gives one minute. When disabled,
        /// the result is zero whatever ClosingTime holds.
        /// </summary>
        public TimeSpan ClosingTimeSpan => TimeSpan.FromSeconds(ClosingTimeIsEnabled ? ClosingTime : 0);


        private IniFlow<ManMachineConfig> Flow { get; }

        public ManMachineConfig()
        {
            Flow = new IniFlow<ManMachineConfig>(this);

            Flow.Add(x => x.StartDate, false);
            Flow.Add(x => x.EndDate, false);
            // The default closing time is enabled at 60 seconds.
            Flow.Add(x => x.ClosingTimeIsEnabled, true);
            Flow.Add(x => x.ClosingTime, 60);
            Flow.Add(x => x.WorkConfigs, new Dictionary<string, WorkConfig>());

            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Only the date parts are compared, and both ends are inclusive. A time of 23:59 on
        /// EndDate is therefore inside the range.
        /// </summary>
        public bool IsInsideDate(DateTime dateTime) =>
            StartDate.Date <= dateTime.Date && dateTime.Date <= EndDate.Date;
    }

    public class WorkConfig : ConfigBase
    {
        public string McId { get; set; }
        public string McName { get; set; }
        public string PartsCode { get; set; }
        public List<string> MainPrgNameList { get; set; }

        /// <summary>
        /// McId and PartsCode must not be blank, and at least one main program name is needed.
        /// McName is not checked.
        /// </summary>
        public bool IsValid =>
            !McId.IsNullOrWhiteSpace() &&
            !PartsCode.IsNullOrWhiteSpace() &&
            MainPrgNameList.Any();

        private IniFlow<WorkConfig> Flow { get; }

        public WorkConfig()
        {
            Flow = new IniFlow<WorkConfig>(this);

            Flow.Add(x => x.McId, "");
            Flow.Add(x => x.McName, "");
            Flow.Add(x => x.PartsCode, "");
            Flow.Add(x => x.MainPrgNameList, new List<string>());

            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        { return Flow.Read(ini); }

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all)
        { return Flow.Write(ini, all); }
    }






    public class ManMachineGraphItem
    {
        public ManMachineElementKey Key { get; }
        public string Legend { get; }
        public Color Color { get; }
        public List<TimePeriod> Items { get; }
        public TimeSpan Duration { get; }

        public ManMachineGraphItem(ManMachineElementKey key, string legend, Color color, params TimePeriod[] items)
        {
            Key = key;
            Legend = legend;
            Color = color;

            Items = items.ToList();
            // Duration is summed once, here. Later changes to Items do not update it.
            Duration = items.Sum(x => x.Duration);
        }
    }

    public class TimePeriod
    {
        public TimeSpan Start { get; }
        public TimeSpan End { get; }
        /// <summary>
        /// The result is negative when End comes before Start.
        /// </summary>
        public TimeSpan Duration => End - Start;

        public TimePeriod(TimeSpan start, TimeSpan end)
        {
            Start = start;
            End = end;
        }
    }
}
