using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The evaluation values of a learning result at its threshold, the NG items taken as the positives: accuracy,
    /// precision, recall and the F value.
    /// </summary>
    internal class EvaluationValueForm : KmDialogBase
    {
        public LearningResult Result { get; set; }

        readonly Label lblValues = new Label { Name = "lblValues", Dock = DockStyle.Fill, Padding = new Padding(20), Font = new System.Drawing.Font("MS UI Gothic", 12F) };

        public EvaluationValueForm()
        {
            Text = ResStr(1);
            Size = new System.Drawing.Size(400, 260);
            pnlMain.Controls.Add(lblValues);
            Load += (s, e) => Draw();
        }

        void Draw()
        {
            int tp = Result.GetItemCount(false, false), fn = Result.GetItemCount(false, true);
            int tn = Result.GetItemCount(true, true), fp = Result.GetItemCount(true, false);
            double Per(int a, int b) => b == 0 ? 0 : 100.0 * a / b;
            lblValues.Text = $"{ResStr(2)}: {Per(tp + tn, tp + tn + fp + fn):0.0}%\n\n{ResStr(3)}: {Per(tp, tp + fp):0.0}%\n\n" +
                             $"{ResStr(4)}: {Per(tp, tp + fn):0.0}%\n\n{ResStr(5)}: {Result.CalcF1():0.000}";
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EvaluationValueForm), no);
    }
}
