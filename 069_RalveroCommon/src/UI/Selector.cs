using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A page switcher: each control added to it is a page, listed by its list name (SetListName) in
    /// a strip at the ListDock side; clicking a name shows that page alone (filling the rest) and raises
    /// SelectionChanged. SetListVisible leaves a page out of the list.
    /// </summary>
    [Designer(typeof(SelectorDesigner))]
    public class Selector : Panel
    {
        private readonly FlowLayoutPanel pnlList = new FlowLayoutPanel { Dock = DockStyle.Left, WrapContents = false, FlowDirection = FlowDirection.TopDown, AutoScroll = true };
        private readonly Dictionary<Control, string> _names = new Dictionary<Control, string>();
        private readonly HashSet<Control> _hidden = new HashSet<Control>();
        private Control _selected;
        private DockStyle _listDock = DockStyle.Left;
        private int _listWidth = 150, _itemWidth = 150, _itemHeight = 30, _splitterSize;
        private Color _selectionBackColor = SystemColors.Highlight, _selectionForeColor = SystemColors.HighlightText;

        public Selector()
        {
            Controls.Add(pnlList);
            Draw();
        }

        public event EventHandler SelectionChanged = (s, e) => { };

        /// <summary>The pages, in the order they were added</summary>
        [Browsable(false)]
        public IEnumerable<Control> SelectableControls => Controls.Cast<Control>().Where(c => c != pnlList).OrderBy(c => _order.IndexOf(c)).ToList();

        /// <summary>The pages the list shows</summary>
        [Browsable(false)]
        public IEnumerable<Control> ListVisibleControls => SelectableControls.Where(c => !_hidden.Contains(c)).ToList();

        private readonly List<Control> _order = new List<Control>();

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control SelectedControl
        {
            get => _selected;
            set
            {
                if (value == _selected || (value != null && !SelectableControls.Contains(value))) return;
                _selected = value;
                Draw();
                SelectionChanged(this, EventArgs.Empty);
            }
        }

        public DockStyle ListDock { get => _listDock; set { _listDock = value; Draw(); } }
        public int ListWidth { get => _listWidth; set { _listWidth = value; Draw(); } }
        public int ListItemWidth { get => _itemWidth; set { _itemWidth = value; Draw(); } }
        public int ListItemHeight { get => _itemHeight; set { _itemHeight = value; Draw(); } }
        public bool ListVisible { get => pnlList.Visible; set => pnlList.Visible = value; }
        public bool ListEnabled { get => pnlList.Enabled; set => pnlList.Enabled = value; }
        public Color ListBackColor { get => pnlList.BackColor; set => pnlList.BackColor = value; }
        public Color ListForeColor { get => pnlList.ForeColor; set { pnlList.ForeColor = value; Draw(); } }
        public Color ListSelectionBackColor { get => _selectionBackColor; set { _selectionBackColor = value; Draw(); } }
        public Color ListSelectionForeColor { get => _selectionForeColor; set { _selectionForeColor = value; Draw(); } }
        public BorderStyle ListBorderStyle { get => pnlList.BorderStyle; set => pnlList.BorderStyle = value; }
        /// <summary>The gap between the list and the page</summary>
        public int SplitterSize { get => _splitterSize; set { _splitterSize = value; Draw(); } }

        public void SetListName(Control ctl, string name)
        {
            _names[ctl] = name;
            Draw();
        }

        public string GetListName(Control ctl) => _names.TryGetValue(ctl, out var name) ? name : ctl.Name;

        public void SetListVisible(Control ctl, bool visible)
        {
            if (visible) _hidden.Remove(ctl);
            else _hidden.Add(ctl);
            if (!visible && ctl == _selected) _selected = null;
            Draw();
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control == pnlList) return;
            _order.Add(e.Control);
            e.Control.Dock = DockStyle.Fill;
            // The page docks after the list, so it fills what the list leaves.
            e.Control.BringToFront();
            Draw();
        }

        protected override void OnControlRemoved(ControlEventArgs e)
        {
            base.OnControlRemoved(e);
            _order.Remove(e.Control);
            if (e.Control == _selected) _selected = null;
            Draw();
        }

        /// <summary>Rebuilds the list and shows the selected page (the first listed one when none is)</summary>
        public void Draw()
        {
            if (_order == null) return;
            var listed = ListVisibleControls.ToList();
            if (_selected == null || !SelectableControls.Contains(_selected)) _selected = listed.FirstOrDefault();
            bool horizontal = _listDock == DockStyle.Top || _listDock == DockStyle.Bottom;
            pnlList.Dock = _listDock == DockStyle.None || _listDock == DockStyle.Fill ? DockStyle.Left : _listDock;
            pnlList.FlowDirection = horizontal ? FlowDirection.LeftToRight : FlowDirection.TopDown;
            if (horizontal) pnlList.Height = _itemHeight + _splitterSize;
            else pnlList.Width = Math.Min(_listWidth, _itemWidth) + _splitterSize;
            pnlList.SuspendLayout();
            pnlList.Controls.Clear();
            foreach (var ctl in listed)
            {
                bool selected = ctl == _selected;
                var item = new Label
                {
                    Text = GetListName(ctl),
                    Size = new Size(_itemWidth, _itemHeight),
                    Margin = Padding.Empty,
                    TextAlign = ContentAlignment.MiddleCenter,
                    BackColor = selected ? _selectionBackColor : Color.Transparent,
                    ForeColor = selected ? _selectionForeColor : pnlList.ForeColor,
                    Tag = ctl
                };
                item.Click += (s, e) => SelectedControl = (Control)((Label)s).Tag;
                pnlList.Controls.Add(item);
            }
            pnlList.ResumeLayout();
            foreach (var ctl in SelectableControls) ctl.Visible = ctl == _selected;
        }
    }
}
