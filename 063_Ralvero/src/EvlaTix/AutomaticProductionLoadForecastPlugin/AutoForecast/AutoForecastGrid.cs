using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    internal class AutoForecastGrid : UserControl
    {
        private AutoForecastSeq _Seq;
        public void Init(AutoForecastSeq seq) => _Seq = seq;
        public void Draw() { }
        public DataGridViewEx GetDataGridView() => null;
    }
}
