using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>The counts the confusion matrix shows: the items of an answer (OK/NG label) judged OK or NG</summary>
    internal interface IConfusionMatrixResult
    {
        int GetItemCount(bool answerOk, bool resultOk);
        double GetItemPer(bool answerOk, bool resultOk);
    }

    /// <summary>
    /// The confusion matrix of a learning result: rows the answers (OK, NG), columns the judges (OK, NG), each cell its
    /// items and their share of the answer's items; the cells where the judge is right green, the others red.
    /// </summary>
    internal class ConfusionMatrixView : UserControl
    {
        public Func<IConfusionMatrixResult> GetResult { get; set; }

        readonly TableLayoutPanel table = new TableLayoutPanel { ColumnCount = 3, RowCount = 3, CellBorderStyle = TableLayoutPanelCellBorderStyle.Single };

        public ConfusionMatrixView()
        {
            for (var i = 0; i < 3; i++)
            {
                table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 33.3f));
                table.RowStyles.Add(new RowStyle(SizeType.Percent, 33.3f));
            }
            Add(0, 0, "", ResStr(1));
            Add(1, 0, "", ResStr(2));
            Add(2, 0, "", ResStr(3));
            Add(0, 1, "", ResStr(2));
            Add(0, 2, "", ResStr(3));
            foreach (var answerOk in new[] { true, false })
                foreach (var resultOk in new[] { true, false })
                    Add(resultOk ? 1 : 2, answerOk ? 1 : 2, CellName(answerOk, resultOk), "");
            Controls.Add(table);
        }

        /// <summary>The table fills the view, within the part of its panel below it (Mono may leave the view lower than its panel placed it)</summary>
        protected override void OnLayout(LayoutEventArgs e)
        {
            table.Bounds = new Rectangle(0, 0, Width, Parent == null ? Height : Math.Max(0, Math.Min(Height, Parent.ClientSize.Height - Top)));
            base.OnLayout(e);
        }

        protected override void OnLocationChanged(EventArgs e)
        {
            base.OnLocationChanged(e);
            PerformLayout();
        }

        /// <summary>The cell of an answer and judge: lblOkOk, lblOkNg (OK judged NG), lblNgOk, lblNgNg</summary>
        static string CellName(bool answerOk, bool resultOk) => $"lbl{(answerOk ? "Ok" : "Ng")}{(resultOk ? "Ok" : "Ng")}";

        void Add(int col, int row, string name, string text) =>
            table.Controls.Add(new Label { Name = name, Text = text, Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter, Margin = Padding.Empty }, col, row);

        public void Draw()
        {
            var result = GetResult?.Invoke();
            if (result == null) { return; }
            foreach (var answerOk in new[] { true, false })
                foreach (var resultOk in new[] { true, false })
                {
                    var lbl = table.Controls[CellName(answerOk, resultOk)];
                    lbl.Text = $"{result.GetItemCount(answerOk, resultOk)}\n({result.GetItemPer(answerOk, resultOk):0.0}%)";
                    lbl.BackColor = answerOk == resultOk ? Color.FromArgb(200, 240, 200) : Color.FromArgb(250, 200, 200);
                }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConfusionMatrixView), no);
    }
}
