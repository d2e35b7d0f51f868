using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;

namespace EvlaTix.KMLib.CutResults.CutPaths
{
    /// <summary>
    /// The tool path of a cut: its X, Y and Z position trends drawn as the projections the settings show (XY, XZ, YZ), the
    /// selected program block's part drawn thick; each projection can be had as an image
    /// </summary>
    public class CutPathGraphs : UserControl
    {
        /// <summary>The width a window needs to show the projections side by side</summary>
        public static int RecomendedWindowWidth => 900;

        static readonly (string Name, CutResultTrendType H, CutResultTrendType V)[] Views =
        {
            ("XY", CutResultTrendType.X, CutResultTrendType.Y), ("XZ", CutResultTrendType.X, CutResultTrendType.Z), ("YZ", CutResultTrendType.Y, CutResultTrendType.Z),
        };

        CutResultSeq seq;
        CutPathGraphConfig config = new CutPathGraphConfig();
        CutGraph attachedGraph;
        readonly Label lblSpan = new Label { AutoSize = true, Name = "lblSpan" };

        /// <summary>The settings changed (EditSetting): the owner redraws</summary>
        public event EventHandler StateChange;

        public IViewerMainForm MainForm { get; set; }
        public bool IsSeparatedWindow { get; set; }
        public bool IsWorkEditingMode { get; set; }
        /// <summary>The block drawn thick (null: none)</summary>
        public PrgSpan SelectedSpan { get; set; }
        /// <summary>The toolbar the owner places: the selected block</summary>
        public Control ToolbarControl => lblSpan;

        /// <summary>What the cut result overlay's path window sets: the trends drawn with their colour bar ranges, and its state</summary>
        public bool MovieModeSupport { get; set; }
        public bool IsMoveToOriginMode { get; set; }
        public int DisplayGraphItemFixedSelectIndex { get; set; } = -1;
        public List<(ShareConfigs.CutResultGraphDisplayItem Item, Range<double> ColorBarRange)> DisplayGraphItems { get; set; } = new List<(ShareConfigs.CutResultGraphDisplayItem, Range<double>)>();
        public event EventHandler WorkEditingModeChanged;
        /// <summary>A path is there to draw</summary>
        public bool CanVisible => seq?.SelectedMc?.PathResult != null;
        public bool ToolBarEnabled => CanVisible;
        public bool CanSave => CanVisible && ShownViews.Count > 0;
        public bool CanEditSetting => CanVisible;
        public bool CanEditScale => false;
        /// <summary>The window told of the run picked on the graph</summary>
        public ICutPath3DGraphSelectable Selectable { get; private set; }
        public void AttachCutPath3DGraphSelectable(ICutPath3DGraphSelectable selectable) => Selectable = selectable;
        /// <summary>The blocks drawn thick: the first of them (none when empty)</summary>
        public void SetSelectedSpans(List<PrgSpan> spans) => SelectedSpan = spans.FirstOrDefault();

        public CutPathGraphs()
        {
            DoubleBuffered = true;
            BackColor = Color.White;
        }

        public void Init(CutResultSeq seq, CutPathGraphConfig config)
        {
            this.seq = seq;
            this.config = config ?? new CutPathGraphConfig();
            // whether it can be shown and saved has changed: its owner updates its toolbar
            StateChange?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Redraws when the cut graph's trends or range change</summary>
        public void AttachCutGraphControl(CutGraph graph)
        {
            attachedGraph = graph;
            graph.GraphZoomScrollChange += (s, e) => Draw();
        }

        /// <summary>Picks the projections shown</summary>
        public void EditSetting()
        {
            var form = new KmListSelectForm<string> { Values = Views.Select(x => x.Name).ToList(), MultiSelect = true };
            form.SetSelectedValues(config.Views);
            if (form.ShowDialogAndDispose(FindForm()).IsNotOk()) return;
            config.Views = form.GetSelectedValues().ToList();
            StateChange?.Invoke(this, EventArgs.Empty);
        }

        public void Draw()
        {
            lblSpan.Text = SelectedSpan == null ? "" : $"{SelectedSpan.PrgName} N{SelectedSpan.BlockNo}";
            Invalidate();
        }

        /// <summary>Each projection shown, drawn alone (the caller disposes them), by its name</summary>
        public Dictionary<string, Bitmap> GetImages()
        {
            var size = RecomendedWindowWidth / 3;
            var ret = new Dictionary<string, Bitmap>();
            foreach (var view in ShownViews)
            {
                var bmp = new Bitmap(size, size);
                using (var g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.White);
                    DrawView(g, new Rectangle(0, 0, size, size), view);
                }
                ret[view.Name] = bmp;
            }
            return ret;
        }

        List<(string Name, CutResultTrendType H, CutResultTrendType V)> ShownViews => Views.Where(x => config.Views.Contains(x.Name)).ToList();

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var views = ShownViews;
            var width = Width / Math.Max(1, views.Count);
            foreach (var (view, i) in views.Select((x, i) => (x, i)))
            {
                DrawView(e.Graphics, new Rectangle(i * width, 0, width, Height), view);
            }
        }

        void DrawView(Graphics g, Rectangle area, (string Name, CutResultTrendType H, CutResultTrendType V) view)
        {
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.DrawRectangle(Pens.LightGray, area.X, area.Y, area.Width - 1, area.Height - 1);
            g.DrawString(view.Name, Font, Brushes.Black, area.X + 2, area.Y + 2);
            var path = seq?.Result?.TargetPathResult;
            if (path == null) return;
            var hs = path.GetTrend(view.H);
            var vs = path.GetTrend(view.V);
            var count = Math.Min(hs.Count, vs.Count);
            if (count == 0) return;
            var box = Rectangle.Inflate(area, -20, -20);
            float hMin = hs.Take(count).Min(), hMax = hs.Take(count).Max(), vMin = vs.Take(count).Min(), vMax = vs.Take(count).Max();
            var scale = Math.Min(box.Width / Math.Max(hMax - hMin, 1e-3f), box.Height / Math.Max(vMax - vMin, 1e-3f));
            PointF At(int i) => new PointF(box.X + (hs[i] - hMin) * scale, box.Bottom - (vs[i] - vMin) * scale);
            var points = Enumerable.Range(0, count).Select(At).ToArray();
            if (points.Length > 1) g.DrawLines(Pens.SteelBlue, points);
            if (SelectedSpan == null) return;
            var selected = path.GetIndexListFromSpan(view.H, SelectedSpan).Where(i => i < count).Select(At).ToArray();
            using (var pen = new Pen(Color.Red, 3))
            {
                if (selected.Length > 1) g.DrawLines(pen, selected);
                else if (selected.Length == 1) g.FillEllipse(Brushes.Red, selected[0].X - 3, selected[0].Y - 3, 6, 6);
            }
        }
    }
}
