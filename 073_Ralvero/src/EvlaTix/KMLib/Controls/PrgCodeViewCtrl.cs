using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>A program block shown highlighted, with its span</summary>
    public class PrgCodeHighlightInfo
    {
        public PrgSpan Span { get; }

        public PrgCodeHighlightInfo(PrgSpan span)
        {
            Span = span;
        }
    }

    /// <summary>
    /// The program code view of a cut's path: one row per program block run (its time, program,
    /// block number and the block's text from the cut's program), the program picked in the combo
    /// box (all with PgComboEnabled off). Selecting rows selects their spans.
    /// </summary>
    public class PrgCodeViewCtrl : UserControl
    {
        readonly ComboBox cmbPrg = new ComboBox { Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList };
        readonly DataGridView dgv = new DataGridView
        {
            Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };
        List<PrgSpan> rowSpans = new List<PrgSpan>();
        ICutResult result;
        PathResult path;
        int pathIndex;

        /// <summary>The cut and path shown (Init)</summary>
        public ICutResult Result => result;
        public PathResult Path => path;

        public event EventHandler SelectionChange;
        public event EventHandler HighLightChange;

        public bool CodeSelectEnabled { get; set; }
        public bool DisableOffsetRangeSelect { get; set; }
        public bool EnableMultiSelect { get => dgv.MultiSelect; set => dgv.MultiSelect = value; }
        public bool EnableSkipSelect { get; set; }
        /// <summary>Which spans are listed (all when null)</summary>
        /// <summary>Whether a span is listed, given the tool span it starts in (null where none)</summary>
        public Func<PrgSpan, ToolSpan, bool> GetSpanVisibleFunc { get; set; }
        public bool PgComboEnabled { get => cmbPrg.Visible; set => cmbPrg.Visible = value; }
        /// <summary>No SelectionChange is raised while set</summary>
        public bool SelectionChangedDisable { get; set; }
        public Color SeparatorColor { get; set; } = SystemColors.Control;
        public int SeparatorWidth { get; set; }

        /// <summary>The spans of the selected rows, in time order</summary>
        public List<PrgSpan> SelectedSpans => dgv.SelectedRows.Cast<DataGridViewRow>().Select(x => rowSpans[x.Index]).OrderBy(x => x.BeginDate).ToList();
        /// <summary>The spans whose code is selected</summary>
        public List<PrgSpan> SelectedCodePrgSpan => SelectedSpans;
        public PrgSpan SelectedSpan => SelectedSpans.FirstOrDefault();
        public List<PrgCodeHighlightInfo> SelectedHighlightInfos => SelectedSpans.Select(x => new PrgCodeHighlightInfo(x)).ToList();

        public PrgCodeViewCtrl()
        {
            dgv.Columns.Add("clmTime", App.ResStr.Get(nameof(PrgCodeViewCtrl), 1));
            dgv.Columns.Add("clmPrg", App.ResStr.Get(nameof(PrgCodeViewCtrl), 2));
            dgv.Columns.Add("clmBlock", App.ResStr.Get(nameof(PrgCodeViewCtrl), 3));
            dgv.Columns.Add("clmCode", App.ResStr.Get(nameof(PrgCodeViewCtrl), 4));
            dgv.Columns[0].FillWeight = 25;
            dgv.Columns[1].FillWeight = 15;
            dgv.Columns[2].FillWeight = 10;
            dgv.Columns[3].FillWeight = 50;
            dgv.SelectionChanged += (s, e) =>
            {
                if (SelectionChangedDisable) { return; }
                SelectionChange?.Invoke(this, EventArgs.Empty);
                HighLightChange?.Invoke(this, EventArgs.Empty);
            };
            cmbPrg.SelectedIndexChanged += (s, e) => Draw();
            Controls.Add(dgv);
            Controls.Add(cmbPrg);
        }

        /// <summary>Shows the blocks of a path of the cut</summary>
        public void Init(ICutResult result, PathResult path, int pathIndex)
        {
            this.result = result;
            this.path = path;
            this.pathIndex = pathIndex;
            cmbPrg.Items.Clear();
            cmbPrg.Items.AddRange(Spans().Select(x => x.PrgName).Distinct().Cast<object>().ToArray());
            if (cmbPrg.Items.Count > 0) { cmbPrg.SelectedIndex = 0; }
            Draw();
        }

        IEnumerable<PrgSpan> Spans() => (path?.PrgSpans ?? new List<PrgSpan>()).Where(x => GetSpanVisibleFunc?.Invoke(x,
            path.ToolSpans.FirstOrDefault(t => t.BeginDate <= x.BeginDate && x.BeginDate <= t.EndDate)) ?? true);

        /// <summary>The text of a block: the line of its program that the block number names ("" when the cut holds no text of it)</summary>
        public string GetCode(PrgSpan span)
        {
            var codes = result?.PrgCodes.ElementAtOrDefault(pathIndex);
            if (codes == null || codes.TryGetValue(span.PrgName, out var code).Not()) { return ""; }
            return span.BlockNo >= 0 && span.BlockNo < code.Count ? code[span.BlockNo] : "";
        }

        /// <summary>Lists the blocks again, keeping the selection</summary>
        public void Draw()
        {
            var selected = SelectedSpans;
            var prg = PgComboEnabled ? cmbPrg.SelectedItem as string : null;
            rowSpans = Spans().Where(x => prg == null || x.PrgName == prg).ToList();
            var old = SelectionChangedDisable;
            SelectionChangedDisable = true;
            dgv.Rows.Clear();
            foreach (var span in rowSpans)
            {
                dgv.Rows.Add(span.BeginDate.ToString("HH:mm:ss.f"), span.PrgName, span.BlockNo, GetCode(span));
            }
            dgv.ClearSelection();
            foreach (var span in selected.Where(rowSpans.Contains))
            {
                dgv.Rows[rowSpans.IndexOf(span)].Selected = true;
            }
            SelectionChangedDisable = old;
        }

        /// <summary>Selects the listed blocks among the rows shown, without telling the change</summary>
        public void SetSelectedSpans(List<PrgSpan> spans)
        {
            var old = SelectionChangedDisable;
            SelectionChangedDisable = true;
            dgv.ClearSelection();
            // the spans may be copies (a stored config's): matched by their settings
            for (var i = 0; i < rowSpans.Count; i++)
            {
                if (spans.Any(x => x.Equals(rowSpans[i]))) dgv.Rows[i].Selected = true;
            }
            SelectionChangedDisable = old;
        }

        /// <summary>Selection changes are told (SelectionChangedDisable off)</summary>
        public bool DoSpanSelectionChange => SelectionChangedDisable.Not();
        public List<PrgSpan> SelectedAllSpans => SelectedSpans;
        /// <summary>The spans of the selected blocks, as the view highlights them</summary>
        public List<IDateTimeRange> HighLights => SelectedSpans.Cast<IDateTimeRange>().ToList();

        /// <summary>Selects the blocks that run within the ranges</summary>
        public void SetHighLights(List<IDateTimeRange> ranges)
        {
            var old = SelectionChangedDisable;
            SelectionChangedDisable = true;
            dgv.ClearSelection();
            for (int i = 0; i < rowSpans.Count; i++)
            {
                dgv.Rows[i].Selected = ranges.Any(r => rowSpans[i].BeginDate < r.EndDate && r.BeginDate < rowSpans[i].EndDate);
            }
            SelectionChangedDisable = old;
        }

        /// <summary>SetHighLights, showing the first block selected</summary>
        public void SetHighLightsAndScroll(List<IDateTimeRange> ranges)
        {
            SetHighLights(ranges);
            if (dgv.SelectedRows.Count > 0) { dgv.FirstDisplayedScrollingRowIndex = dgv.SelectedRows.Cast<DataGridViewRow>().Min(x => x.Index); }
        }

        /// <summary>The largest value of the trend over the selected blocks</summary>
        public double GetMaxValue(CutResultTrendInfo info)
        {
            if (info == null || path == null) { return 0; }
            var values = SelectedSpans.SelectMany(x => path.GetTrend(info, x)).ToList();
            return values.Count == 0 ? 0 : values.Max();
        }

        /// <summary>Shows another path (or machine) of the cut</summary>
        public void SetResult(ICutResult result, PathResult path, int pathIndex) => Init(result, path, pathIndex);

        /// <summary>Selects the block of the number run while the tool cut</summary>
        public void Select(int toolNo, int blockNo)
        {
            var tool = path?.ToolSpans.FirstOrDefault(x => x.ToolNo == toolNo);
            var i = rowSpans.FindIndex(x => x.BlockNo == blockNo && (tool == null || (x.BeginDate >= tool.BeginDate && x.BeginDate < tool.EndDate)));
            if (i < 0) { return; }
            dgv.ClearSelection();
            dgv.Rows[i].Selected = true;
        }

        public void SetSelectionBackColor(Color color)
        {
            dgv.DefaultCellStyle.SelectionBackColor = color;
        }

        /// <summary>The grid's font follows the control's</summary>
        public void SetPgDgvFont()
        {
            dgv.Font = Font;
        }

        /// <summary>Selects the block run at the time</summary>
        public void Select(DateTime date)
        {
            var i = rowSpans.FindIndex(x => x.BeginDate <= date && date < x.EndDate);
            if (i < 0) { return; }
            dgv.ClearSelection();
            dgv.Rows[i].Selected = true;
            dgv.FirstDisplayedScrollingRowIndex = i;
        }

        /// <summary>Selects a block without raising SelectionChange</summary>
        public void SetSelectedSpan(PrgSpan span)
        {
            if (PgComboEnabled && cmbPrg.Items.Contains(span.PrgName)) { cmbPrg.SelectedItem = span.PrgName; }
            var old = SelectionChangedDisable;
            SelectionChangedDisable = true;
            dgv.ClearSelection();
            var i = rowSpans.IndexOf(span);
            if (i >= 0) { dgv.Rows[i].Selected = true; }
            SelectionChangedDisable = old;
        }
    }
}
