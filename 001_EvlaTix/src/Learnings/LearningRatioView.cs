using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin.Learnings
{
    /// <summary>
    /// How the OK data are split between learning and inference (the NG data are all inferred): a bar whose left part,
    /// Ratio percent of it, is the learning's (drawn in LearningBlockCount blocks) and whose right part is the inference's
    /// (InferenceBlockCount blocks), with the counts of each; with SplitterEabled the user drags the split, which raises
    /// RatioChanged. Used by the learning wizard's ratio page and by 085's image anomaly AI.
    /// </summary>
    public class LearningRatioView : UserControl
    {
        const int BarTop = 30, BarHeight = 40, BarMargin = 10;

        bool dragging;

        /// <summary>Percent of the OK data used for learning (1 to 99 while the user drags)</summary>
        [DefaultValue(75d)]
        public double Ratio { get; set; } = 75;

        [DefaultValue(0)]
        public int OkCount { get; set; }

        [DefaultValue(0)]
        public int NgCount { get; set; }

        [DefaultValue(1)]
        public int LearningBlockCount { get; set; } = 1;

        [DefaultValue(1)]
        public int InferenceBlockCount { get; set; } = 1;

        /// <summary>Whether the user may drag the split</summary>
        [DefaultValue(false)]
        public bool SplitterEabled { get; set; }

        /// <summary>Raised when the user has moved the split</summary>
        public event EventHandler RatioChanged = (s, e) => { };

        /// <summary>OK data used for learning</summary>
        public int LearningOkCount => (int)Math.Round(OkCount * Ratio / 100, MidpointRounding.AwayFromZero);

        /// <summary>OK data inferred</summary>
        public int InferenceOkCount => OkCount - LearningOkCount;

        public LearningRatioView()
        {
            DoubleBuffered = true;
            Size = new Size(600, 110);
        }

        /// <summary>Redraws the bar from the values set</summary>
        public void Draw() => Invalidate();

        Rectangle Bar => new Rectangle(BarMargin, BarTop, Math.Max(1, Width - 2 * BarMargin), BarHeight);

        int SplitX => Bar.Left + (int)(Bar.Width * Ratio / 100);

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var bar = Bar;
            var split = SplitX;
            using (var learn = new SolidBrush(Color.SteelBlue))
            using (var infer = new SolidBrush(Color.DarkOrange))
            using (var pen = new Pen(BackColor, 2))
            using (var text = new SolidBrush(ForeColor))
            {
                g.FillRectangle(learn, bar.Left, bar.Top, split - bar.Left, bar.Height);
                g.FillRectangle(infer, split, bar.Top, bar.Right - split, bar.Height);
                DrawBlocks(g, pen, bar.Left, split, LearningBlockCount);
                DrawBlocks(g, pen, split, bar.Right, InferenceBlockCount);
                g.DrawString($"{ResStr(1)} {Ratio:0}%  OK {LearningOkCount}", Font, text, bar.Left, bar.Top - 20);
                var right = $"{ResStr(2)} {100 - Ratio:0}%  OK {InferenceOkCount} / NG {NgCount}";
                g.DrawString(right, Font, text, bar.Right - g.MeasureString(right, Font).Width, bar.Bottom + 4);
            }
        }

        static void DrawBlocks(Graphics g, Pen pen, int left, int right, int count)
        {
            for (var i = 1; i < count; i++)
            {
                var x = left + (right - left) * i / count;
                g.DrawLine(pen, x, BarTop, x, BarTop + BarHeight);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            dragging = SplitterEabled && Bar.Contains(e.Location);
            if (dragging) MoveSplit(e.X);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            Cursor = SplitterEabled && Math.Abs(e.X - SplitX) < 5 ? Cursors.VSplit : Cursors.Default;
            if (dragging) MoveSplit(e.X);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            dragging = false;
        }

        /// <summary>Sets the split to the x of the bar (whole percents, 1 to 99) and tells it when it moved</summary>
        void MoveSplit(int x)
        {
            var ratio = Math.Min(99, Math.Max(1, Math.Round((x - Bar.Left) * 100.0 / Bar.Width)));
            if (ratio == Ratio) return;
            Ratio = ratio;
            Draw();
            RatioChanged(this, EventArgs.Empty);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(LearningRatioView), no);
    }
}
