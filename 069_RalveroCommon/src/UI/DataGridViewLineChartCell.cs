/*
 * Line-style chart cell that holds one series and its own ranges for both axes. A Create method
 * builds the series through the grid's shared chart and keeps it in Line, replacing any earlier
 * one. On each paint RefreshChart applies the ranges and puts Line back as the chart's only
 * series. ClearLine leaves an empty chart, and Clone gives the copy the series' own Clone result.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    public class DataGridViewLineChartCell : DataGridViewChartCellBase
    {
        /// <summary>
        /// Both axes default to 0 to 100.
        /// </summary>
        private double _XAxisMin { get; set; }
        private double _XAxisMax { get; set; } = 100;
        private double _YAxisMin { get; set; }
        private double _YAxisMax { get; set; } = 100;

        /// <summary>
        /// Declared as BaseLine so fast-line, line-with-points, area and points series can all be
        /// kept here.
        /// </summary>
        private BaseLine Line { get; set; }

        public override object Clone()
        {
            var cell = (DataGridViewLineChartCell)base.Clone();
            cell.CopyFrom(this);
            return cell;
        }

        protected void CopyFrom(DataGridViewLineChartCell cell)
        {
            base.CopyFrom(cell);
            XAxisMin = cell.XAxisMin;
            XAxisMax = cell.XAxisMax;
            YAxisMin = cell.YAxisMin;
            YAxisMax = cell.YAxisMax;
            // Line is set to the series' Clone result, or to null when the source has no series or
            // the result isn't a BaseLine.
            Line = cell.Line?.Clone() as BaseLine;
        }

        public double XAxisMin
        {
            get
            {
                return _XAxisMin;
            }
            set
            {
                if (_XAxisMin.Equals(value))
                {
                    return;
                }
                _XAxisMin = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public double XAxisMax
        {
            get
            {
                return _XAxisMax;
            }
            set
            {
                if (_XAxisMax.Equals(value))
                {
                    return;
                }
                _XAxisMax = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public double YAxisMin
        {
            get
            {
                return _YAxisMin;
            }
            set
            {
                if (_YAxisMin.Equals(value))
                {
                    return;
                }
                _YAxisMin = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public double YAxisMax
        {
            get
            {
                return _YAxisMax;
            }
            set
            {
                if (_YAxisMax.Equals(value))
                {
                    return;
                }
                _YAxisMax = value;

                DataGridView?.InvalidateCell(this);
            }
        }

        protected override void RefreshChart()
        {
            Chart.XAxis.Minimum = XAxisMin;
            Chart.XAxis.Maximum = XAxisMax;
            Chart.YAxis.Minimum = YAxisMin;
            Chart.YAxis.Maximum = YAxisMax;

            // Clearing removes series added while painting other cells, so the shared chart shows
            // only this cell's line.
            Chart.Series.Clear();
            if (Line != null)
            {
                Chart.Series.Add(Line);
            }
        }

        public void ClearLine()
        {
            Line = null;

            DataGridView?.InvalidateCell(this);
        }

        /// <summary>
        /// Needs the cell to be in a DataGridViewEx, since Chart is null otherwise. xs and ys go to
        /// the chart helper unchanged, and the returned series is the one kept in Line, so changes
        /// to it show at the next paint.
        /// </summary>
        public FastLine CreateLine<Tx, Ty>(IList<Tx> xs, IList<Ty> ys, Color color)
        {
            // This only queues a repaint, so running it before Line is set still paints the new
            // series.
            DataGridView?.InvalidateCell(this);

            var series = Chart.CreateLineSeries(xs, ys, color);
            Line = series;

            return series;
        }

        public Line CreateLineAndPoints<Tx, Ty>(IList<Tx> xs, IList<Ty> ys, Color color)
        {
            DataGridView?.InvalidateCell(this);

            var series = Chart.CreateLineAndPointsSeries(xs, ys, color);
            Line = series;

            return series;
        }

        public Area CreateArea<Tx, Ty>(IList<Tx> xs, IList<Ty> ys, Color color)
        {
            DataGridView?.InvalidateCell(this);

            var series = Chart.CreateAreaSeries(xs, ys, color);
            Line = series;

            return series;
        }

        public Points CreatePoints<Tx, Ty>(IList<Tx> xs, IList<Ty> ys, Color color)
        {
            DataGridView?.InvalidateCell(this);

            var series = Chart.CreatePointsSeries(xs, ys, color);
            Line = series;

            return series;
        }
    }
}
