using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using GalleVio;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// A machine picker: a tree of Items (nested dictionaries of branch names whose leaves are
    /// lists of values; by default Mcs by country, company, factory, building and line), with
    /// check boxes when MultiSelect. On top a choice of major type narrows the tree
    /// (MajorSelectVisible), as does SetFilter; below, the number selected (SelectedCountVisible).
    /// At most SelectedUpperLimit values may be checked. SelectedValuesChanged tells of each change.
    /// </summary>
    public class SelectMcView : UserControl
    {
        private readonly TreeView tvItems = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        private readonly ComboBox cboMajor = new ComboBox { Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList };
        private readonly CheckBox chkAll = new CheckBox { Dock = DockStyle.Top, Text = Ralvero.Common.ResString.GetStr("DataGridViewEx", 5), Height = 24 };
        private readonly Label lblCount = new Label { Dock = DockStyle.Bottom, Height = 20, TextAlign = ContentAlignment.MiddleRight };
        private List<MachineInfo> _mcs = new List<MachineInfo>();
        private object _items;
        private List<object> _selected = new List<object>();
        private Func<MachineInfo, bool> _filter = x => true;
        private Func<object, string> _nameSelector = x => x is MachineInfo mc ? mc.Name : Convert.ToString(x);
        private bool _drawing;
        private bool _multiSelect;

        public event EventHandler SelectedValuesChanged = delegate { };

        public SelectMcView()
        {
            Controls.Add(tvItems);
            Controls.Add(chkAll);
            Controls.Add(cboMajor);
            Controls.Add(lblCount);
            cboMajor.SelectedIndexChanged += (s, e) => { if (!_drawing) Draw(); };
            tvItems.AfterCheck += TvItems_AfterCheck;
            tvItems.AfterSelect += (s, e) =>
            {
                if (_drawing || MultiSelect || e.Node.Tag == null) return;
                _selected = new List<object> { e.Node.Tag };
                OnSelectedValuesChanged();
            };
            chkAll.CheckedChanged += (s, e) =>
            {
                if (_drawing) return;
                _selected = chkAll.Checked ? LeafNodes(tvItems.Nodes).Select(x => x.Tag).Take(SelectedUpperLimit).ToList() : new List<object>();
                Draw();
                OnSelectedValuesChanged();
            };
        }

        /// <summary>The machines to pick from (setting it builds the default tree)</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<MachineInfo> Mcs
        {
            get => _mcs;
            set
            {
                _mcs = value ?? new List<MachineInfo>();
                _drawing = true;
                cboMajor.Items.Clear();
                cboMajor.Items.Add("");
                foreach (var major in _mcs.Select(x => x.MajorType).Distinct().OrderBy(x => x)) cboMajor.Items.Add(major);
                cboMajor.SelectedIndex = 0;
                _drawing = false;
                Items = _mcs.ToTree(x => x.Country, x => x.Company, x => x.Factory, x => x.Building, x => x.LineName);
            }
        }

        /// <summary>The tree: nested dictionaries of branch names, lists of values at the leaves</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object Items
        {
            get => _items;
            set { _items = value; Draw(); }
        }

        public bool MultiSelect
        {
            get => _multiSelect;
            set { _multiSelect = value; chkAll.Visible = value && AllSelectEnabled; Draw(); }
        }

        public bool BranchVisible { get; set; } = true;
        public bool AllExpandEnabled { get; set; } = true;

        private bool _allSelectEnabled = true;
        public bool AllSelectEnabled
        {
            get => _allSelectEnabled;
            set { _allSelectEnabled = value; chkAll.Visible = value && MultiSelect; }
        }

        private bool _majorSelectVisible = true;
        public bool MajorSelectVisible
        {
            get => _majorSelectVisible;
            set { _majorSelectVisible = value; cboMajor.Visible = value; }
        }

        private bool _selectedCountVisible = true;
        public bool SelectedCountVisible
        {
            get => _selectedCountVisible;
            set { _selectedCountVisible = value; lblCount.Visible = value; }
        }

        public int SelectedUpperLimit { get; set; } = int.MaxValue;
        public SortOrder SortOrder { get; set; } = SortOrder.None;
        /// <summary>Whether the user may pin machines to the top of the tree (kept for the screens that set it)</summary>
        public bool PinEnabled { get; set; }
        /// <summary>Whether recent choices are offered (kept for the screens that set it)</summary>
        public bool HistoryEnabled { get; set; }

        public Color TreeBackColor { get => tvItems.BackColor; set => tvItems.BackColor = value; }
        public Color TreeForeColor { get => tvItems.ForeColor; set => tvItems.ForeColor = value; }
        public BorderStyle TreeBorderStyle { get => tvItems.BorderStyle; set => tvItems.BorderStyle = value; }

        private CheckedTreeViewFilterConfig _baseFilter = new CheckedTreeViewFilterConfig();
        /// <summary>The saved text filter: when on, only the machines whose name or line holds its text are shown</summary>
        public CheckedTreeViewFilterConfig BaseFilterConfig
        {
            get => _baseFilter;
            set
            {
                _baseFilter = value ?? new CheckedTreeViewFilterConfig();
                SetFilter(x => !_baseFilter.Use || string.IsNullOrEmpty(_baseFilter.Text)
                    || (x.Name ?? "").Contains(_baseFilter.Text) || (x.LineName ?? "").Contains(_baseFilter.Text));
            }
        }

        /// <summary>The text filter in force (to save it for the next time)</summary>
        public CheckedTreeViewFilterConfig GetFilter() => _baseFilter;

        /// <summary>Shows only the machines for which filter is true</summary>
        public void SetFilter(Func<MachineInfo, bool> filter)
        {
            _filter = filter ?? (x => true);
            Draw();
        }

        public void SetValueNameSelector<T>(Func<T, string> selector)
        {
            _nameSelector = x => x is T t ? selector(t) : Convert.ToString(x);
            Draw();
        }

        public void SetSelectedValues<T>(IEnumerable<T> values)
        {
            _selected = values?.Cast<object>().ToList() ?? new List<object>();
            Draw();
        }

        public void SetSelectedValues(IEnumerable<MachineInfo> values) => SetSelectedValues<MachineInfo>(values);

        public List<T> GetSelectedValues<T>() => _selected.OfType<T>().ToList();

        public List<MachineInfo> GetSelectedValues() => GetSelectedValues<MachineInfo>();

        /// <summary>Drops from the selection the machines that are no longer in Mcs</summary>
        public void ValidateMcInfos()
        {
            var ids = new HashSet<string>(_mcs.Select(x => x.McId));
            var count = _selected.Count;
            _selected = _selected.Where(x => !(x is MachineInfo mc) || ids.Contains(mc.McId)).ToList();
            if (_selected.Count != count)
            {
                Draw();
                OnSelectedValuesChanged();
            }
        }

        /// <summary>Collapses the tree, then opens the branches that hold a selected value</summary>
        public void ExpandSeletedOnly()
        {
            tvItems.CollapseAll();
            foreach (var node in LeafNodes(tvItems.Nodes).Where(x => IsSelected(x.Tag)))
                for (var parent = node.Parent; parent != null; parent = parent.Parent) parent.Expand();
        }

        private bool IsSelected(object value) =>
            _selected.Any(x => Equals(x, value) || (x is MachineInfo a && value is MachineInfo b && a.McId == b.McId));

        private bool IsShown(object value)
        {
            if (!(value is MachineInfo mc)) return true;
            if (cboMajor.SelectedItem is MachineMajorType major && mc.MajorType != major) return false;
            return _filter(mc);
        }

        private void Draw()
        {
            _drawing = true;
            tvItems.BeginUpdate();
            tvItems.Nodes.Clear();
            tvItems.CheckBoxes = MultiSelect;
            AddNodes(tvItems.Nodes, _items);
            if (AllExpandEnabled) tvItems.ExpandAll();
            tvItems.EndUpdate();
            chkAll.Checked = MultiSelect && LeafNodes(tvItems.Nodes).Any() && LeafNodes(tvItems.Nodes).All(x => x.Checked);
            lblCount.Text = $"{_selected.Count}";
            _drawing = false;
        }

        private void AddNodes(TreeNodeCollection nodes, object items)
        {
            if (items is IDictionary dic)
            {
                foreach (DictionaryEntry entry in dic)
                {
                    var target = nodes;
                    TreeNode branch = null;
                    if (BranchVisible)
                    {
                        branch = nodes.Add(Convert.ToString(entry.Key));
                        target = branch.Nodes;
                    }
                    AddNodes(target, entry.Value);
                    if (branch != null && branch.Nodes.Count == 0) branch.Remove();
                }
            }
            else if (items is IEnumerable values)
            {
                var list = values.Cast<object>().Where(IsShown);
                if (SortOrder == SortOrder.Ascending) list = list.OrderBy(_nameSelector);
                else if (SortOrder == SortOrder.Descending) list = list.OrderByDescending(_nameSelector);
                foreach (var value in list)
                {
                    var node = nodes.Add(_nameSelector(value));
                    node.Tag = value;
                    if (!IsSelected(value)) continue;
                    if (MultiSelect) node.Checked = true;
                    else tvItems.SelectedNode = node;
                }
            }
        }

        private static IEnumerable<TreeNode> LeafNodes(TreeNodeCollection nodes) =>
            nodes.Cast<TreeNode>().SelectMany(n => n.Tag != null ? new[] { n } : LeafNodes(n.Nodes));

        private void TvItems_AfterCheck(object sender, TreeViewEventArgs e)
        {
            if (_drawing) return;
            _drawing = true;
            // A branch checks or clears all its values, up to the limit.
            var leaves = e.Node.Tag != null ? new[] { e.Node } : LeafNodes(e.Node.Nodes).ToArray();
            foreach (var leaf in leaves)
            {
                bool on = e.Node.Checked;
                if (on && !IsSelected(leaf.Tag))
                {
                    if (_selected.Count >= SelectedUpperLimit) on = false;
                    else _selected.Add(leaf.Tag);
                }
                else if (!on) _selected.RemoveAll(x => Equals(x, leaf.Tag));
                leaf.Checked = on;
            }
            if (e.Node.Tag != null && e.Node.Checked != IsSelected(e.Node.Tag)) e.Node.Checked = IsSelected(e.Node.Tag);
            lblCount.Text = $"{_selected.Count}";
            _drawing = false;
            OnSelectedValuesChanged();
        }

        protected virtual void OnSelectedValuesChanged() => SelectedValuesChanged(this, EventArgs.Empty);
    }
}
