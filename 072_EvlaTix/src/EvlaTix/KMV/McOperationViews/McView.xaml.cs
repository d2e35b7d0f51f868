/*
 * Shows one machine state, taken from the control's DataContext as an McState, and turns mouse
 * clicks on its border into actions on the OperationViewSeq it was given. A left double-click
 * opens that machine's time chart, and a right-click opens the context menu with the IsFullAccess
 * flag.
 */
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.ViewerPluginBase;
using System.Windows.Controls;
using System.Windows.Input;

namespace EvlaTix.KMV.McOperationViews
{
    /// <summary>
    /// McView.xaml の相互作用ロジック
    /// </summary>
    public partial class McView : UserControl
    {
        private OperationViewSeq Seq { get; set; }

        public McView(OperationViewSeq operationViewSeq)
        {
            InitializeComponent();
            // In design mode the constructor returns early, so Seq stays null, which is why the
            // double-click path calls it with ?.
            if (ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            Seq = operationViewSeq;
        }

        public bool IsFullAccess { get; set; }

        #region Events
        private void MainBorder_MouseDown(object sender, MouseButtonEventArgs e)
        {
            if (e.LeftButton.Equals(MouseButtonState.Pressed))
            {
                // A ClickCount of 2 or more counts, so a triple click also opens the chart.
                if (e.ClickCount >= 2)
                {
                    if (DataContext is McState mcState)
                    {
                        Seq?.ShowTimeChart(mcState);
                    }
                }
            }
            else if (e.RightButton.Equals(MouseButtonState.Pressed))
            {
                if (DataContext is McState mcState)
                {
                    // IsFullAccess is passed as it stands, so the owner must set it before the
                    // user right-clicks.
                    McOperationViewForm.ShowMenu(mcState, IsFullAccess, Seq);
                }
            }
        }
        #endregion
    }
}
