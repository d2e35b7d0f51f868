using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Controls;

namespace EvlaTix.KMV
{
    /// <summary>
    /// A view under the cut result's graph (by program, tool or alarm): the spans it selects are
    /// drawn highlighted on the graph (HighLights, HighLightChange), and it shows the machine the
    /// CutResultSeq selects.
    /// </summary>
    public class CutViewBase : UserControl
    {
        public event EventHandler HighLightChange;
        public List<IDateTimeRange> HighLights { get; } = new List<IDateTimeRange>();
        public List<Color> HighLightsColors { get; } = new List<Color>();
        protected CutResultSeq Seq { get; set; }
        protected ICutResult Result => Seq?.SelectedMc?.Result;
        protected PathResult CurrentPath => Seq?.SelectedMc?.PathResult;
        protected int PathIndex => Seq?.SelectedMc?.PathIndex ?? 0;

        /// <summary>The largest value of the trend over what the view selects</summary>
        public virtual double GetMaxValue(CutResultTrendInfo info) => 0;

        public virtual void Init(CutResultSeq seq)
        {
            Seq = seq;
        }

        /// <summary>Selects what the view shows at the time</summary>
        public virtual void Select(DateTime date)
        {
        }

        public void SetHighLights(IDateTimeRange range) => SetHighLights(new List<IDateTimeRange> { range });

        public void SetHighLights(IList<IDateTimeRange> ranges)
        {
            HighLights.Initialize(ranges);
            OnHighLightChange();
        }

        protected virtual void OnHighLightChange()
        {
            HighLightChange?.Invoke(this, EventArgs.Empty);
        }
    }

    /// <summary>The cut result's view by program: the program code view of the path's blocks</summary>
    public class CutPrgView : CutViewBase
    {
        readonly PrgCodeViewCtrl ctrl = new PrgCodeViewCtrl { Dock = DockStyle.Fill };
        CutResultTrendInfo trendInfo;

        public event EventHandler DrawChange;

        /// <summary>Where the graph is shown when the view has none of its own</summary>
        public Control DefaultGraphParent { get; set; }
        /// <summary>The code view has blocks to show</summary>
        public bool InnerVisible { get; set; }

        public CutPrgView()
        {
            ctrl.HighLightChange += (s, e) => SetHighLights(ctrl.HighLights);
            ctrl.SelectionChange += (s, e) => DrawChange?.Invoke(this, EventArgs.Empty);
            Controls.Add(ctrl);
        }

        /// <summary>A click on the graph selects the block run then</summary>
        public void AttachCutGraphControl(CutGraph graph)
        {
            graph.GraphClick += (s, e) => ctrl.Select(e.Date);
        }

        public override void Init(CutResultSeq seq)
        {
            base.Init(seq);
            ctrl.Init(seq);
            InnerVisible = (CurrentPath?.PrgSpans.Count ?? 0) > 0;
        }

        /// <summary>The trend whose maximum the graph marks</summary>
        public void SetTrendInfo(CutResultTrendInfo info, object graphItemsAndRanges)
        {
            trendInfo = info;
        }

        /// <summary>The largest value of the trend over the selected blocks (over the cut without a selection)</summary>
        public override double GetMaxValue(CutResultTrendInfo info)
        {
            info = info ?? trendInfo;
            if (info == null || Result is not CutResult cut) { return 0; }
            var spans = ctrl.SelectedSpans;
            var values = spans.Count == 0 ? cut.GetTrend(info) : spans.SelectMany(x => cut.GetTrend(info, x)).ToList();
            values = values.Where(x => double.IsNaN(x).Not()).ToList();
            return values.Count == 0 ? 0 : values.Max();
        }

        public override void Select(DateTime date) => ctrl.Select(date);

        public void Select(int toolNo, int blockNo) => ctrl.Select(toolNo, blockNo);

        public void Draw() => ctrl.Draw();

        /// <summary>The blocks selected in the code view</summary>
        public List<PrgSpan> GetSelectedSpans1() => ctrl.SelectedSpans;
    }

    /// <summary>The cut result's view by alarm: the machine's alarms while the cut ran</summary>
    public class CutErrView : CutViewBase
    {
        readonly DataGridView dgv = new DataGridView
        {
            Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };
        List<KMLib.Operation.Operation> alarms = new List<KMLib.Operation.Operation>();

        public CutErrView()
        {
            dgv.Columns.Add("clmBegin", "Begin");
            dgv.Columns.Add("clmEnd", "End");
            dgv.Columns.Add("clmAlarm", "Alarm");
            dgv.SelectionChanged += (s, e) => SetHighLights(dgv.SelectedRows.Cast<DataGridViewRow>().Select(x => (IDateTimeRange)alarms[x.Index]).ToList());
            Controls.Add(dgv);
        }

        public override void Init(CutResultSeq seq)
        {
            base.Init(seq);
            dgv.Rows.Clear();
            alarms = Result is CutResult cut && cut.IsNull.Not()
                && cut.GetOperations().PathItems.TryGetValue(PathIndex, out var path)
                ? path.Values.SelectMany(x => x)
                    .Where(x => x.AlarmStr != "" && x.BeginDate < cut.EndDate && x.EndDate > cut.BeginDate).ToList()
                : new List<KMLib.Operation.Operation>();
            foreach (var alarm in alarms)
            {
                dgv.Rows.Add(alarm.BeginDate.ToString("HH:mm:ss"), alarm.EndDate.ToString("HH:mm:ss"), alarm.AlarmStr);
            }
        }

        public override void Select(DateTime date)
        {
            var i = alarms.FindIndex(x => x.BeginDate <= date && date < x.EndDate);
            if (i < 0) { return; }
            dgv.ClearSelection();
            dgv.Rows[i].Selected = true;
        }
    }
}
