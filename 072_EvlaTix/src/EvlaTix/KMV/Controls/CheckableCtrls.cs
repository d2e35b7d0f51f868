using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

/// <summary>The unit a range condition's values stand in (a length, a feed per minute or per revolution)</summary>
public enum RangeConfigLengthUnitType
{
    LengthSmallf1,
    MilliMeter,
    Mm,
    MmRev,
    Inch,
    InchRev,
}

namespace EvlaTix.KMV.Controls
{
    /// <summary>A range condition: from and to, with their unit</summary>
    public class CheckableRangeCtrl : CheckablePanel
    {
        private readonly NumericUpDown numFrom = new NumericUpDown { Width = 90, DecimalPlaces = 3, Minimum = decimal.MinValue, Maximum = decimal.MaxValue };
        private readonly NumericUpDown numTo = new NumericUpDown { Width = 90, DecimalPlaces = 3, Minimum = decimal.MinValue, Maximum = decimal.MaxValue };
        private readonly Label lblUnit = new Label { AutoSize = true };
        private readonly Label lblPrefix = new Label { AutoSize = true };

        public CheckableRangeCtrl()
        {
            var row = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            row.Controls.AddRange(new Control[] { lblPrefix, numFrom, new Label { Text = "～", AutoSize = true }, numTo, lblUnit });
            AddContent(row);
            numFrom.ValueChanged += (s, e) => OnCtlChange(true);
            numTo.ValueChanged += (s, e) => OnCtlChange(true);
        }

        public string UnitStr { get => lblUnit.Text; set => lblUnit.Text = value; }
        public string Prefix { get => lblPrefix.Text; set => lblPrefix.Text = value; }
        public RangeConfigLengthUnitType LengthUnit { get; set; }

        public decimal Min => numFrom.Value;
        public decimal Max => numTo.Value;

        public (decimal, decimal) GetValue() => (numFrom.Value, numTo.Value);

        /// <summary>Shows from and to (null: the range's bound) within the range</summary>
        public void SetValue(double? min, double? max, Range<double> range)
        {
            foreach (var num in new[] { numFrom, numTo })
            {
                num.Minimum = (decimal)range.Min;
                num.Maximum = (decimal)range.Max;
                if (range.Step.HasValue) num.Increment = (decimal)range.Step.Value;
            }
            numFrom.Value = (decimal)Math.Min(Math.Max(min ?? range.Min, range.Min), range.Max);
            numTo.Value = (decimal)Math.Min(Math.Max(max ?? range.Max, range.Min), range.Max);
        }
    }

    /// <summary>A list of texts (one a line) the condition matches</summary>
    public class CheckableStringsSelectCtrl : CheckablePanel
    {
        private readonly TextBox txtItems = new TextBox { Multiline = true, Height = 44, ScrollBars = ScrollBars.Vertical };
        private readonly Label lblSub = new Label { AutoSize = true };
        private readonly Button btnSelect = new Button { Text = "...", Width = 40, Visible = false };

        public CheckableStringsSelectCtrl()
        {
            AddContent(txtItems);
            AddContent(lblSub);
            AddContent(btnSelect);
            txtItems.TextChanged += (s, e) => OnCtlChange(true);
            btnSelect.Click += (s, e) =>
            {
                var items = SelectFunc?.Invoke();
                if (items != null) SetItems(items);
            };
        }

        /// <summary>A picker of the items (its "..." button shows while one is set); null: the items are typed</summary>
        public Func<List<string>> SelectFunc
        {
            get => selectFunc;
            set { selectFunc = value; btnSelect.Visible = value != null; }
        }
        private Func<List<string>> selectFunc;

        public string SubText { get => lblSub.Text; set => lblSub.Text = value; }

        public List<string> GetItems() => txtItems.Lines.Select(x => x.Trim()).Where(x => x != "").ToList();

        public void SetItems(IEnumerable<string> items) => txtItems.Lines = (items ?? new string[0]).ToArray();

        public void SetItems(List<string> items) => SetItems((IEnumerable<string>)items);
    }

    /// <summary>Check boxes of the values the condition matches</summary>
    public class CheckableCheckedListBox : CheckablePanel
    {
        private readonly KmCheckedListBox list = new KmCheckedListBox { AutoSize = true, MinimumSize = new Size(0, 20) };

        public CheckableCheckedListBox()
        {
            AddContent(list);
            list.SelectionChanged += (s, e) => OnCtlChange(true);
        }

        public bool IsSingleSelect { get => list.IsSingleSelect; set => list.IsSingleSelect = value; }

        public void SetItems<T>(IEnumerable<T> items, Func<T, string> nameSelector) => list.SetItems(items, nameSelector);

        /// <summary>Checks the given values; a value the list lacks is added first</summary>
        public void SelectItems<T>(IEnumerable<T> items)
        {
            var values = (items ?? new T[0]).ToList();
            var missing = values.Where(x => !Items.OfType<T>().Contains(x)).ToList();
            if (missing.Any()) list.SetItems(Items.Concat(missing.Cast<object>()).ToList(), x => Convert.ToString(x));
            list.SelectItems(values.Cast<object>());
        }

        private List<object> Items => list.Controls.OfType<CheckBox>().Select(x => x.Tag).ToList();

        public List<T> GetSelectedItems<T>() => list.SelectedItems<object>().OfType<T>().ToList();
    }

    /// <summary>Names (key: value, value: shown name) to pick from, as check boxes</summary>
    public class CheckableItemSelectCtrl : CheckablePanel
    {
        private readonly KmCheckedListBox list = new KmCheckedListBox { AutoSize = true, MinimumSize = new Size(0, 20) };

        public CheckableItemSelectCtrl()
        {
            AddContent(list);
            list.SelectionChanged += (s, e) => OnCtlChange(true);
        }

        public void SetItems<TKey, TValue>(IEnumerable<KeyValuePair<TKey, TValue>> items)
            => list.SetItems(items.ToList(), x => Convert.ToString(x.Value));

        public void SelectItems<TKey>(IEnumerable<TKey> keys)
        {
            var set = (keys ?? new TKey[0]).Cast<object>().ToList();
            foreach (var box in list.Controls.OfType<CheckBox>())
            {
                var key = box.Tag?.GetType().GetProperty("Key")?.GetValue(box.Tag);
                box.Checked = set.Contains(key);
            }
        }

        public List<TKey> GetSelectedItems<TKey>() => list.SelectedItems<object>()
            .Select(x => x.GetType().GetProperty("Key")?.GetValue(x)).OfType<TKey>().ToList();

        /// <summary>The numbers (keys) of the picked items</summary>
        public List<int> GetSelectedNos() => GetSelectedItems<int>();

        public void SetSelectedNos(List<int> nos) => SelectItems(nos);
    }

    /// <summary>The parts number condition's picker: the numbers typed, or picked from a list of them</summary>
    public static class PartsNumAddForm
    {
        /// <summary>Lets ctrl's "..." button pick the parts numbers (from: the search's start; onNonMainForm: placed on a dialog)</summary>
        public static void SetSelectFunc(CheckableStringsSelectCtrl ctrl, Func<DateTime> from, Func<bool> onNonMainForm)
            => ctrl.SelectFunc = () => AnyClass.SelectItems<string>(ctrl.FindForm(), ctrl.Text, ctrl.GetItems(), null);
    }

    /// <summary>The column the search sorts by, and its direction</summary>
    public class CheckableSortColumnCtrl : CheckablePanel
    {
        private readonly ComboBox cboColumn = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 200 };
        private readonly CheckBox chkAscending = new CheckBox { AutoSize = true, Checked = true, Text = "▲" };
        private List<(string, string)> columns = new List<(string, string)>();

        public CheckableSortColumnCtrl()
        {
            var row = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            row.Controls.AddRange(new Control[] { cboColumn, chkAscending });
            AddContent(row);
            cboColumn.SelectedIndexChanged += (s, e) => OnCtlChange(true);
            chkAscending.CheckedChanged += (s, e) => OnCtlChange(true);
        }

        /// <summary>(header, property name) of the sortable columns</summary>
        public List<(string, string)> Columns
        {
            get => columns;
            set
            {
                columns = value ?? new List<(string, string)>();
                cboColumn.Items.Clear();
                cboColumn.Items.AddRange(columns.Select(x => (object)x.Item1).ToArray());
            }
        }

        public string PropertyName
        {
            get => cboColumn.SelectedIndex >= 0 ? columns[cboColumn.SelectedIndex].Item2 : "";
            set => cboColumn.SelectedIndex = columns.FindIndex(x => x.Item2 == value);
        }

        public bool Ascending { get => chkAscending.Checked; set => chkAscending.Checked = value; }
    }

    /// <summary>The search's time range: from and to</summary>
    public class CheckableDateRangeCtrl : CheckablePanel
    {
        private readonly DateTimePicker dtpFrom = new DateTimePicker { Width = 150, Format = DateTimePickerFormat.Custom, CustomFormat = "yyyy/MM/dd HH:mm" };
        private readonly DateTimePicker dtpTo = new DateTimePicker { Width = 150, Format = DateTimePickerFormat.Custom, CustomFormat = "yyyy/MM/dd HH:mm" };

        public CheckableDateRangeCtrl()
        {
            var row = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            row.Controls.AddRange(new Control[] { dtpFrom, new Label { Text = "～", AutoSize = true }, dtpTo });
            AddContent(row);
            dtpFrom.ValueChanged += (s, e) => OnCtlChange(true);
            dtpTo.ValueChanged += (s, e) => OnCtlChange(true);
        }

        /// <summary>The pickers' format ("": the default, date and time)</summary>
        public string CustomFormat
        {
            get => dtpFrom.CustomFormat;
            set { if (!string.IsNullOrEmpty(value)) dtpFrom.CustomFormat = dtpTo.CustomFormat = value; }
        }

        public DateTime Min
        {
            get => dtpFrom.MinDate;
            set => dtpFrom.MinDate = dtpTo.MinDate = value;
        }

        /// <summary>The designer's upper date (kept; the pickers take any later date, as the search's end is today or later)</summary>
        public DateTime Max { get; set; }

        public (DateTime, DateTime) GetValue() => (dtpFrom.Value, dtpTo.Value);

        /// <summary>Shows from and to; an unset date (MinValue) keeps the picker's value</summary>
        public void SetValue(DateTime from, DateTime to)
        {
            if (from >= dtpFrom.MinDate) dtpFrom.Value = from;
            if (to >= dtpTo.MinDate) dtpTo.Value = to;
        }
    }
}
