/*
 * Single vertical bar cell: on each paint RefreshChart puts one column of ChartValue, in
 * ChartColor, into the shared chart using the bar settings from the base class.
 */
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    public class DataGridViewVBarChartCell : DataGridViewVBarChartCellBase
    {
        private double _ChartValue { get; set; }

        public override object Clone()
        {
            var cell = (DataGridViewVBarChartCell)base.Clone();
            cell.CopyFrom(this);
            return cell;
        }

        protected void CopyFrom(DataGridViewVBarChartCell cell)
        {
            base.CopyFrom(cell);
            ChartColor = cell.ChartColor;
            ChartValue = cell.ChartValue;
        }

        private Color _ChartColor { get; set; } = Color.Red;

        protected override void RefreshChart()
        {
            // The category axis is fixed at -1 to 1 so the one column at x = 0 is centred, while
            // the value axis follows the cell's YAxisMin and YAxisMax.
            Chart.XAxis.Minimum = -1;
            Chart.XAxis.Maximum = 1;

            Chart.YAxis.Minimum = YAxisMin;
            Chart.YAxis.Maximum = YAxisMax;

            // Clearing first drops series left by the previous cell painted with the shared chart;
            // a value that Nearly0 treats as zero paints no column.
            Chart.Series.Clear();
            if (ChartValue.Nearly0())
            {
                return;
            }

            var bar = Chart.AddBarSeries(new[] { 0 }, new[] { ChartValue }, new[] { "" }, ChartColor);
            bar.SideMargins = false;

            bar.BarWidthPercent = BarWidthPercent;
            // With the border hidden the outline takes the bar color, so no separate edge shows.
            bar.Pen.Color = ChartBorderVisible ? Color.Black : bar.Color;
            bar.BarStyle = BarStyle;
        }

        public Color ChartColor
        {
            get
            {
                return _ChartColor;
            }
            set
            {
                if (_ChartColor.Equals(value))
                {
                    return;
                }
                _ChartColor = value;

                DataGridView?.InvalidateCell(this);
            }
        }

        public double ChartValue
        {
            get
            {
                return _ChartValue;
            }
            set
            {
                if (_ChartValue.Equals(value))
                {
                    return;
                }
                _ChartValue = value;

                DataGridView?.InvalidateCell(this);
            }
        }
    }
}
