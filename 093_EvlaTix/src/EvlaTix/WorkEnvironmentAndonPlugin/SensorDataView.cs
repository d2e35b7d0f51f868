using System.Windows.Forms;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>The andon's bottom view: the selected thermometer's graph of the day (SensorDataGraph)</summary>
    internal class SensorDataView : UserControl
    {
        private SensorDataGraph Graph { get; } = new SensorDataGraph { Dock = DockStyle.Fill };

        public SensorDataView()
        {
            Controls.Add(Graph);
        }

        public void Draw(SensorDataResult result)
        {
            Graph.Result = result;
            Graph.Draw();
        }
    }
}
