using System;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>
    /// The selected machine's thermometer: each of the last seven days' minimum, average and maximum of the
    /// temperatures (or humidities) its settings show; «Settings» edits them (ThermometerViewConfig).
    /// </summary>
    internal class ThermometerView : AndonViewBase
    {
        private readonly KmDataGridView dgv = OperationRateView.NewGrid();
        private readonly KmButton btnSetting = new KmButton { Dock = DockStyle.Top, Height = 28 };

        internal ThermometerViewConfig Config { get; } = new ThermometerViewConfig();
        internal ThermometerAvgDays Avg { get; } = new ThermometerAvgDays();

        public ThermometerView()
        {
            Controls.Add(dgv);
            Controls.Add(btnSetting);
            btnSetting.Click += (s, e) =>
            {
                if (Config.Show(Avg.TrendTypeAndNames)) DrawGrid();
            };
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            btnSetting.Text = ResStr(2);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(1);

        protected override TimeSpan RefreshInterval => TimeSpan.FromMinutes(10);

        protected override async Task DrawInner()
        {
            var mc = Andon.SelectedMc.Info;
            await Task.Run(() => Avg.Refresh(mc));
            DrawGrid();
        }

        /// <summary>A row a day, newest first; a column a sensor shown, «min / avg / max» with its unit in the header</summary>
        internal void DrawGrid()
        {
            var types = Avg.TrendTypeAndNames.Where(x => Config.IsDisplayTrendType(x.TrendType)).ToList();
            dgv.Columns.Clear();
            dgv.Columns.Add("colDate", ResStr(3));
            foreach (var (type, name) in types) dgv.Columns.Add(type.ToString(), name + " " + ResStr(4));
            var days = Avg.TimesList.OrderByDescending(x => x.Key).ToList();
            dgv.RowCount = days.Count;
            foreach (var (day, i) in days.Select((x, i) => (x, i)))
            {
                dgv[0, i].Value = day.Key.ToYYYYMMDD();
                foreach (var (type, j) in types.Select((x, j) => (x.TrendType, j)))
                {
                    var item = day.Value.Items.ValueOrDefault(type);
                    dgv[j + 1, i].Value = item == null ? "" : $"{item.Min:0.0} / {item.Avg:0.0} / {item.Max:0.0}";
                }
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ThermometerView), no);
    }
}
