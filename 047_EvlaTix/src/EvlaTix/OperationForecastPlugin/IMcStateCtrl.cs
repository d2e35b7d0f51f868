using System;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.OperationForecastPlugin.OperationForecast;

namespace EvlaTix.OperationForecastPlugin
{
    /// <summary>
    /// One machine's row of the operation forecast (McStateCtl, or McStateCompactCtl in the compact
    /// view): the form builds both for each machine and hands each its state.
    /// </summary>
    public interface IMcStateCtrl : IDisposable
    {
        UserControl Self { get; }
        McState DataContext { get; set; }
        int OrderNo { get; set; }
        PanelEx McStateColorPanel { get; }
        PanelEx MainPanel { get; }
        void Init(OperationForecastSeq seq);
        void SetVisible(bool visible);
        void SetChartVisible(bool visible);
        /// <summary>The row's layout calls for the other view mode at this parent width</summary>
        bool CheckShouldChangeMode(int parentWidth);
    }
}
