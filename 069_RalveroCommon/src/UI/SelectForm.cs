using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A dialog that lets the user pick one value from a list (each shown by its name): OK (or a
    /// double-click) closes with DialogResult OK and SelectedValue set; the value stays readable after
    /// the form is disposed.
    /// </summary>
    public class SelectForm<T> : DialogBase
    {
        private readonly Label lblMessage = new Label { Dock = DockStyle.Top, AutoSize = false, Height = 0, Padding = new Padding(0, 0, 0, 6) };
        private readonly ListBox lstItems = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        private readonly MsgBoxButtonMenu ButtonMenu = new MsgBoxButtonMenu { Dock = DockStyle.Bottom, Height = 44, Padding = new Padding(0, 8, 0, 0) };
        private List<Nameable<T>> _items = new List<Nameable<T>>();
        private T _selectedValue;

        public SelectForm()
        {
            Text = ResString.GetStr("SelectForm", 1);
            FormBorderStyle = FormBorderStyle.Sizable;
            StartPosition = FormStartPosition.CenterParent;
            Padding = new Padding(12);
            Size = new Size(400, 400);
            Controls.Add(lstItems);
            Controls.Add(lblMessage);
            Controls.Add(ButtonMenu);
            ButtonMenu.Init(MsgBoxButtons.OKCancel);
            ButtonMenu.ButtonClick += (s, e) => Close(ButtonMenu.Result.IsOk());
            lstItems.DoubleClick += (s, e) => { if (lstItems.SelectedIndex >= 0) Close(true); };
        }

        /// <summary>A text shown above the list</summary>
        public string Message
        {
            get => lblMessage.Text;
            set
            {
                lblMessage.Text = value ?? "";
                lblMessage.Height = string.IsNullOrEmpty(value) ? 0 : TextRenderer.MeasureText(value, lblMessage.Font).Height + 8;
            }
        }

        public void SetItems(IEnumerable<Nameable<T>> items)
        {
            _items = items.ToList();
            lstItems.Items.Clear();
            lstItems.Items.AddRange(_items.Cast<object>().ToArray());
            SelectedValue = _selectedValue;
        }

        public void SetItems(IEnumerable<T> items) => SetItems(items, x => Convert.ToString(x));

        /// <summary>The items listed (set as SetItems sets them)</summary>
        public List<Nameable<T>> Items
        {
            get => _items;
            set => SetItems(value);
        }

        public void SetItems(IEnumerable<T> items, Func<T, string> nameConverter) =>
            SetItems(items.Select(x => new Nameable<T>(nameConverter(x), x)));

        /// <summary>The value picked (the list shows it selected when it is one of the items)</summary>
        public T SelectedValue
        {
            get => _selectedValue;
            set
            {
                _selectedValue = value;
                var index = _items.FindIndex(x => Equals(x.Value, value));
                if (index >= 0 && !IsDisposed) lstItems.SelectedIndex = index;
            }
        }

        private void Close(bool ok)
        {
            if (ok)
            {
                if (lstItems.SelectedIndex < 0) return;
                _selectedValue = _items[lstItems.SelectedIndex].Value;
            }
            DialogResult = ok ? DialogResult.OK : DialogResult.Cancel;
            Close();
        }
    }
}
