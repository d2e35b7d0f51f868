using System.Windows.Forms;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    internal class AutoForecastGraph : UserControl
    {
        private AutoForecastSeq _Seq;
        public void Init(AutoForecastSeq seq) => _Seq = seq;
        public void Draw() { }
    }
}
