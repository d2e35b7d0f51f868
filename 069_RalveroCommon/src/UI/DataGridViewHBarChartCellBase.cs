/*
 * Holds the bar settings shared by horizontal bar cells: value axis range, bar thickness, border
 * and bar style. Subclasses read these in RefreshChart. Each setter stores a changed value and
 * asks the grid to repaint this cell. Clone copies all five settings onto the new cell after the
 * margins.
 */
using Ralvero.Common.Data;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    public abstract class DataGridViewHBarChartCellBase : DataGridViewChartCellBase
    {
        /// <summary>
        /// The default value range is 0 to 100, bars fill 70 percent of the category height, the
        /// border is hidden, and BarStyle starts at the enum's default value.
        /// </summary>
        private double _XAxisMax { get; set; } = 100;
        private double _XAxisMin { get; set; }
        private int _BarHeightPercent { get; set; } = 70;
        private bool _ChartBorderVisible { get; set; }
        private BarStyles _BarStyle { get; set; }

        public override object Clone()
        {
            // The chain runs base first, with the margin copy from the chart cell base, then this
            // level's CopyFrom, which calls the base copy again; the setters skip equal values.
            var cell = (DataGridViewHBarChartCellBase)base.Clone();
            cell.CopyFrom(this);
            return cell;
        }

        protected void CopyFrom(DataGridViewHBarChartCellBase cell)
        {
            base.CopyFrom(cell);
            XAxisMin = cell.XAxisMin;
            XAxisMax = cell.XAxisMax;
            BarHeightPercent = cell.BarHeightPercent;
            ChartBorderVisible = cell.ChartBorderVisible;
            BarStyle = cell.BarStyle;
        }

        public double XAxisMin
        {
            get
            {
                return _XAxisMin;
            }
            set
            {
                // An equal value returns without repainting; a cell not yet in a grid only stores
                // it.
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
        public int BarHeightPercent
        {
            get
            {
                return _BarHeightPercent;
            }
            set
            {
                if (_BarHeightPercent.Equals(value))
                {
                    return;
                }
                _BarHeightPercent = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public bool ChartBorderVisible
        {
            get
            {
                return _ChartBorderVisible;
            }
            set
            {
                if (_ChartBorderVisible.Equals(value))
                {
                    return;
                }
                _ChartBorderVisible = value;

                DataGridView?.InvalidateCell(this);
            }
        }

        public BarStyles BarStyle
        {
            get
            {
                return _BarStyle;
            }
            set
            {
                if (_BarStyle.Equals(value))
                {
                    return;
                }
                _BarStyle = value;

                DataGridView?.InvalidateCell(this);
            }
        }
    }
}
