/*
 * Holds the settings shared by vertical bar cells: value axis range, column width, border and bar
 * style. Subclasses read them in RefreshChart. Each setter stores a changed value and asks the
 * grid to repaint this cell. Clone copies all five settings onto the new cell after the margins.
 */
using Ralvero.Common.Data;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    public abstract class DataGridViewVBarChartCellBase : DataGridViewChartCellBase
    {
        /// <summary>
        /// The default range is 0 to 100, columns take 70 percent of the category width, the border
        /// is hidden and BarStyle starts at the enum default.
        /// </summary>
        private double _YAxisMax { get; set; } = 100;
        private double _YAxisMin { get; set; }
        private int _BarWidthPercent { get; set; } = 70;
        private bool _ChartBorderVisible { get; set; }
        private BarStyles _BarStyle { get; set; }

        public override object Clone()
        {
            // base.Clone already runs the margin copy; this level's CopyFrom runs it again through
            // base.CopyFrom before copying its own fields, and the setters skip equal values.
            var cell = (DataGridViewVBarChartCellBase)base.Clone();
            cell.CopyFrom(this);
            return cell;
        }

        protected void CopyFrom(DataGridViewVBarChartCellBase cell)
        {
            base.CopyFrom(cell);
            YAxisMin = cell.YAxisMin;
            YAxisMax = cell.YAxisMax;
            BarWidthPercent = cell.BarWidthPercent;
            ChartBorderVisible = cell.ChartBorderVisible;
            BarStyle = cell.BarStyle;
        }

        public double YAxisMin
        {
            get
            {
                return _YAxisMin;
            }
            set
            {
                // An equal value returns without repainting; a cell not yet in a grid only stores
                // it.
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
        public int BarWidthPercent
        {
            get
            {
                return _BarWidthPercent;
            }
            set
            {
                if (_BarWidthPercent.Equals(value))
                {
                    return;
                }
                _BarWidthPercent = value;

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
