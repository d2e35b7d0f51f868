using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// A list of check boxes, one per item (SetItems), each docked as ItemDock says. With
    /// IsSingleSelect checking one clears the others. SelectItems checks the given items,
    /// SelectedItems gives the checked ones in list order.
    /// </summary>
    public class KmCheckedListBox : Panel
    {
        private readonly List<KmCheckBox> _boxes = new List<KmCheckBox>();
        private DockStyle _itemDock = DockStyle.Top;
        private bool _updating;

        public event EventHandler SelectionChanged = delegate { };

        public KmCheckedListBox()
        {
            AutoScroll = true;
        }

        [DefaultValue(false)]
        public bool IsSingleSelect { get; set; }

        [DefaultValue(DockStyle.Top)]
        public DockStyle ItemDock
        {
            get => _itemDock;
            set
            {
                _itemDock = value;
                foreach (var box in _boxes) box.Dock = value;
            }
        }

        public void SetItems<T>(IEnumerable<T> items, Func<T, string> nameSelector)
        {
            SuspendLayout();
            foreach (var box in _boxes) box.Dispose();
            _boxes.Clear();
            foreach (var item in items)
            {
                var box = new KmCheckBox { Text = nameSelector(item), Tag = item, Dock = _itemDock, AutoSize = true };
                box.CheckedChanged += Box_CheckedChanged;
                _boxes.Add(box);
                Controls.Add(box);
                // Docked at the top, the last added would stand first: keep the list's order.
                box.BringToFront();
            }
            ResumeLayout();
        }

        public void SetItems<T>(IEnumerable<T> items) => SetItems(items, x => Convert.ToString(x));

        public void SelectItems<T>(IEnumerable<T> items)
        {
            var set = items.ToList();
            _updating = true;
            foreach (var box in _boxes) box.Checked = box.Tag is T t && set.Contains(t);
            _updating = false;
            SelectionChanged(this, EventArgs.Empty);
        }

        public List<T> SelectedItems<T>() => _boxes.Where(x => x.Checked).Select(x => x.Tag).OfType<T>().ToList();

        private void Box_CheckedChanged(object sender, EventArgs e)
        {
            if (_updating) return;
            if (IsSingleSelect && ((CheckBox)sender).Checked)
            {
                _updating = true;
                foreach (var box in _boxes.Where(x => x != sender)) box.Checked = false;
                _updating = false;
            }
            SelectionChanged(this, EventArgs.Empty);
        }
    }
}
