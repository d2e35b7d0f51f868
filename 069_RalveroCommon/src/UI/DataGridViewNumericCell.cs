using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A grid cell that holds a number: typed text that parses is clamped to Minimum..Maximum, other
    /// text is refused (the old value stays) unless CanInputText.
    /// </summary>
    public class DataGridViewNumericCell : DataGridViewTextBoxCell
    {
        public decimal Minimum { get; set; } = decimal.MinValue;
        public decimal Maximum { get; set; } = decimal.MaxValue;
        public bool CanInputText { get; set; }

        public string Text
        {
            get => Convert.ToString(Value, CultureInfo.CurrentCulture) ?? "";
            set => Value = Parse(value) ?? (object)value;
        }

        public override object Clone()
        {
            var cell = (DataGridViewNumericCell)base.Clone();
            cell.Minimum = Minimum;
            cell.Maximum = Maximum;
            cell.CanInputText = CanInputText;
            return cell;
        }

        public void SetRange<T>(Range<T> range) where T : struct, IComparable<T>
        {
            Minimum = Convert.ToDecimal(range.Min, CultureInfo.InvariantCulture);
            Maximum = Convert.ToDecimal(range.Max, CultureInfo.InvariantCulture);
            if (Value != null && Parse(Text) is decimal number) Value = number;
        }

        public void SetValue<T>(T value, Range<T> range) where T : struct, IComparable<T>
        {
            SetRange(range);
            Text = Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>The value as T, or def when the cell holds no number</summary>
        public T GetValue<T>(T def)
        {
            var number = Parse(Text);
            return number.HasValue ? (T)Convert.ChangeType(number.Value, typeof(T), CultureInfo.InvariantCulture) : def;
        }

        private decimal? Parse(string text)
        {
            if (decimal.TryParse(text?.Trim(), NumberStyles.Float, CultureInfo.CurrentCulture, out var number)
                || decimal.TryParse(text?.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out number))
                return Math.Max(Minimum, Math.Min(Maximum, number));
            return null;
        }

        public override object ParseFormattedValue(object formattedValue, DataGridViewCellStyle cellStyle, TypeConverter formattedValueTypeConverter, TypeConverter valueTypeConverter)
        {
            var text = Convert.ToString(formattedValue) ?? "";
            var number = Parse(text);
            if (number.HasValue) return number.Value;
            if (CanInputText || text.Trim().Length == 0) return text;
            return Value;
        }
    }

    /// <summary>A grid column of <see cref="DataGridViewNumericCell"/>s, right-aligned</summary>
    public class DataGridViewNumericColumn : DataGridViewTextBoxColumn
    {
        public DataGridViewNumericColumn()
        {
            CellTemplate = new DataGridViewNumericCell();
            DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
        }
    }

    /// <summary>A text cell whose editing box covers its whole merged area in a <see cref="DataGridViewEx"/></summary>
    public class DataGridViewTextBoxExCell : DataGridViewTextBoxCell
    {
        public override System.Drawing.Rectangle PositionEditingPanel(System.Drawing.Rectangle cellBounds, System.Drawing.Rectangle cellClip, DataGridViewCellStyle cellStyle, bool singleVerticalBorderAdded, bool singleHorizontalBorderAdded, bool isFirstDisplayedColumn, bool isFirstDisplayedRow)
        {
            this.PrePositionEditingPanelForSpan(ref cellBounds, ref cellClip);
            return base.PositionEditingPanel(cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow);
        }
    }

    /// <summary>A text column of <see cref="DataGridViewTextBoxExCell"/>s</summary>
    public class DataGridViewTextBoxExColumn : DataGridViewTextBoxColumn
    {
        public DataGridViewTextBoxExColumn()
        {
            CellTemplate = new DataGridViewTextBoxExCell();
        }
    }
}
