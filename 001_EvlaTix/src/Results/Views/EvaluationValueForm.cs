using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Forms;
using GalleVio.ServerConfigs;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The evaluation values of a learning result's model, a row a kind: its value, the value of the model it was
    /// recreated from and the change in percent ("-" where either is missing).
    /// </summary>
    internal class EvaluationValueForm : KmDialogBase
    {
        public LearningResult Result { get; set; }

        readonly DataGridView grid = new DataGridView
        {
            Name = "grid", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };

        public EvaluationValueForm()
        {
            Text = ResStr(1);
            Size = new System.Drawing.Size(700, 360);
            for (var i = 2; i <= 5; i++) { grid.Columns.Add("col" + i, ResStr(i)); }
            pnlMain.Controls.Add(grid);
            Load += (s, e) => Draw();
        }

        void Draw()
        {
            var info = Result.Info;
            var rates = info.CalcChangeRates();
            string Str(double v) => double.IsNaN(v) ? "-" : v.ToString("0.000");
            foreach (var type in AiEvaluationValueTypeMixIn.GetAll())
            {
                grid.Rows.Add(type.Name(), Str(info.EvaluationValues.ValueOrDefault(type, double.NaN)),
                    Str(info.RecreateOriginalEvaluationValues.ValueOrDefault(type, double.NaN)), Str(rates[type]));
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EvaluationValueForm), no);
    }
}
