/*
 * Combines several horizontal bars in one cell. RefreshChart adds one single-point bar series per
 * index, pairing ChartValues[i] with ChartColors[i], and MultiBarStyle decides how the series
 * combine. Bar thickness, border, style and axis range come from the base class.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    public class DataGridViewMultiHBarChartCell : DataGridViewHBarChartCellBase
    {
        private List<Color> _ChartColors { get; set; } = new List<Color>();
        private List<double> _ChartValues { get; set; } = new List<double>();

        public override object Clone()
        {
            var cell = (DataGridViewMultiHBarChartCell)base.Clone();
            cell.CopyFrom(this);
            return cell;
        }

        protected void CopyFrom(DataGridViewMultiHBarChartCell cell)
        {
            base.CopyFrom(cell);
            // The clone already has its own lists from the field initializers; Initialize is
            // called on them with the source lists instead of assigning the source references.
            ChartColors.Initialize(cell.ChartColors);
            ChartValues.Initialize(cell.ChartValues);
            MultiBarStyle = cell.MultiBarStyle;
        }

        /// <summary>
        /// Defaults to Stacked, so the values line up end to end in one bar.
        /// </summary>
        private MultiBars _MultiBarStyle { get; set; } = MultiBars.Stacked;

        protected override void RefreshChart()
        {
            Chart.XAxis.Minimum = XAxisMin;
            Chart.XAxis.Maximum = XAxisMax;

            Chart.YAxis.Minimum = -1;
            Chart.YAxis.Maximum = 1;

            Chart.Series.Clear();
            // The bound comes from ToUnder on both list counts; unlike the single bar cell, values
            // near zero still add a series.
            for (var i = 0; i < ChartColors.Count.ToUnder(ChartValues.Count); i++)
            {
                var bar = Chart.AddHorizBarSeries(new[] { ChartValues[i] }, new[] { 0 }, new[] { "" }, ChartColors[i]);
                bar.MultiBar = MultiBarStyle;
                bar.SideMargins = false;

                bar.BarHeightPercent = BarHeightPercent;
                bar.Pen.Color = ChartBorderVisible ? Color.Black : bar.Color;
                bar.BarStyle = BarStyle;
            }
        }

        public List<Color> ChartColors
        {
            get
            {
                return _ChartColors;
            }
            // There is no equality check, so any assignment repaints, but changing the list in
            // place with Add or an indexer doesn't repaint until something else invalidates the
            // cell.
            set
            {
                _ChartColors = value;

                DataGridView?.InvalidateCell(this);
            }
        }

        public List<double> ChartValues
        {
            get
            {
                return _ChartValues;
            }
            set
            {
                _ChartValues = value;

                DataGridView?.InvalidateCell(this);
            }
        }

        public MultiBars MultiBarStyle
        {
            get
            {
                return _MultiBarStyle;
            }
            set
            {
                if (_MultiBarStyle.Equals(value))
                {
                    return;
                }
                _MultiBarStyle = value;

                DataGridView?.InvalidateCell(this);
            }
        }
    }
}
