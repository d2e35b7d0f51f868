using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>An entry of a KmSelectForm or KmContextMenu: a name, a value, and an icon shown before the name</summary>
    public class KmSelectFormItem<T> : Nameable<T>
    {
        public KmSelectFormItem(string name, T value, Image image = null) : base(name, value)
        {
            Image = image;
        }

        public Image Image { get; set; }
    }

    public static class KmSelectFormItemMixIn
    {
        /// <summary>Adds an entry with its icon</summary>
        public static void Add<T>(this List<KmSelectFormItem<T>> items, string name, T value, Image image) => items.Add(new KmSelectFormItem<T>(name, value, image));
    }

    /// <summary>
    /// The viewer's pick-one dialog (Ralvero.Common's SelectForm: OK or a double-click takes the
    /// selected entry into SelectedValue, Cancel leaves SelectedValue as it was); entries that
    /// are KmSelectFormItem show their icon.
    /// </summary>
    public class KmSelectForm<T> : SelectForm<T>
    {
        private readonly ListBox lstItems;
        private int _itemHeight;

        public KmSelectForm()
        {
            lstItems = Controls.OfType<ListBox>().First();
            lstItems.DrawMode = DrawMode.OwnerDrawFixed;
            lstItems.DrawItem += LstItems_DrawItem;
            _itemHeight = lstItems.ItemHeight;
        }

        public void SetItems(IEnumerable<KmSelectFormItem<T>> items)
        {
            var list = items.ToList();
            // Entries with an icon stand taller, so the icon shows at a readable size.
            lstItems.ItemHeight = list.Any(x => x.Image != null) ? System.Math.Max(_itemHeight, 36) : _itemHeight;
            SetItems(list.Cast<Nameable<T>>());
        }

        private void LstItems_DrawItem(object sender, DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index < 0) return;
            var item = lstItems.Items[e.Index];
            var textRect = e.Bounds;
            if (item is KmSelectFormItem<T> kmItem && kmItem.Image != null)
            {
                var size = e.Bounds.Height - 4;
                e.Graphics.DrawImage(kmItem.Image, e.Bounds.X + 2, e.Bounds.Y + 2, size, size);
                textRect = new Rectangle(e.Bounds.X + size + 8, e.Bounds.Y, e.Bounds.Width - size - 8, e.Bounds.Height);
            }
            TextRenderer.DrawText(e.Graphics, item.ToString(), e.Font, textRect, e.ForeColor,
                TextFormatFlags.Left | TextFormatFlags.VerticalCenter);
            e.DrawFocusRectangle();
        }
    }

    /// <summary>The viewer's list dialog that picks one or (MultiSelect) several values (Ralvero.Common's ListSelectForm)</summary>
    public class KmListSelectForm<TValue> : ListSelectForm<TValue>
    {
        private readonly TextBox txtFilter = new TextBox { Dock = DockStyle.Top, Visible = false };
        private readonly Label lblMessage = new Label { Dock = DockStyle.Top, AutoSize = false, Height = 24, Visible = false };
        private CheckedTreeViewFilterConfig Filter { get; set; } = new CheckedTreeViewFilterConfig();

        public KmListSelectForm()
        {
            Controls.Add(txtFilter);
            Controls.Add(lblMessage);
            txtFilter.TextChanged += (s, e) =>
            {
                Filter.Text = txtFilter.Text;
                ApplyFilter();
            };
        }

        /// <summary>A line over the list telling what to pick (none when empty)</summary>
        public string Message
        {
            get => lblMessage.Text;
            set { lblMessage.Text = value; lblMessage.Visible = string.IsNullOrEmpty(value) == false; }
        }

        /// <summary>Whether two values are the same entry (the preselected values are matched to the list by it)</summary>
        public System.Func<TValue, TValue, bool> ValueEquals { get; set; }

        /// <summary>The value picked (one selection)</summary>
        public TValue SelectedValue
        {
            get => GetSelectedValues().FirstOrDefault();
            set => SetSelectedValues(new List<TValue> { value });
        }

        /// <summary>Shows a filter box over the list when the filter is used, with the filter's text</summary>
        public void SetFilter(CheckedTreeViewFilterConfig filter)
        {
            Filter = (CheckedTreeViewFilterConfig)filter.Clone();
            txtFilter.Visible = Filter.Use;
            txtFilter.Text = Filter.Text;
        }

        /// <summary>The filter as the user left it</summary>
        public CheckedTreeViewFilterConfig GetFilter() => Filter;

        /// <summary>The list shows the values whose names hold the filter's text (all when it is empty or unused)</summary>
        private void ApplyFilter()
        {
            var text = Filter.Use ? Filter.Text ?? "" : "";
            Items = Values.Where(x => text == "" || ValueNameSelector(x).IndexOf(text, System.StringComparison.OrdinalIgnoreCase) >= 0).ToList().ToTree(x => "");
        }

        protected override void OnLoad(System.EventArgs e)
        {
            if (ValueEquals != null)
            {
                var selected = GetSelectedValues();
                SetSelectedValues(Values.Where(v => selected.Any(s => ValueEquals(v, s))));
            }
            ApplyFilter();
            base.OnLoad(e);
        }
    }
}
