/*
 * Code-behind for a view that draws the weld cross-section as a right triangle inside one grid
 * cell. The constructor fills the three labels from the resource table. Draw reshapes the cell and
 * triangle from the leg-length ratios of a calculation result.
 */
using Ralvero.Common.Data;
using System.Windows;
using System.Windows.Controls;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    /// <summary>
    /// AreaView.xaml の相互作用ロジック
    /// </summary>

    public partial class AreaView : UserControl
    {
        public AreaView()
        {
            InitializeComponent();

            // In design mode the constructor returns before the resource lookups, so the designer
            // never reaches the plugin's resource table.
            if (ViewerPluginBase.Program.IsDesignMode) return;

            lblArea.Content = ResStr(1);
            lblVertical.Content = ResStr(2);
            lblHorizontal.Content = ResStr(3);
        }

        /// <summary>
        /// Keeps 200 as the longer side and scales the shorter side by the ratio, then passes it
        /// through ToOver(50d). Example: V=1 and H=2 gives wh = 200*1/2 = 100 while wv stays 200.
        /// Equal ratios leave both sides at 200. A null result leaves the drawing unchanged.
        /// </summary>
        internal void Draw( CalcResult result )
        {
            if ( null == result )
            {
                return;
            }

            var wv = 200d;
            var wh = 200d;

            if ( result.Config.LegLengthRatioV < result.Config.LegLengthRatioH )
            {
                wh = wh * result.Config.LegLengthRatioV / result.Config.LegLengthRatioH;
                wh = wh.ToOver( 50d );
            }
            if ( result.Config.LegLengthRatioH < result.Config.LegLengthRatioV )
            {
                wv = wv * result.Config.LegLengthRatioH / result.Config.LegLengthRatioV;
                wv = wv.ToOver( 50d );
            }

            AreaCol.Width = new GridLength( wv );
            AreaRow.Height = new GridLength( wh );

            // Only vertices 1 and 2 are moved, so vertex 0 keeps whatever the XAML gives it.
            AreaPlygon.Points[1] = new Point( 0, wh );
            AreaPlygon.Points[2] = new Point( wv, wh );
        }

        private static string ResStr( int no ) => ViewerPlugin.ResStr.Get( nameof( AreaView ), no );
    }
}
