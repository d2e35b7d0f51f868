using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A dialog that picks values from a tree: Items maps each branch name to its values (ToTree
    /// builds it). With MultiSelect the values carry check boxes, else one value is picked. OK closes
    /// with DialogResult OK unless nothing is picked and CanEmptySelection is off; the picked values
    /// stay readable (GetSelectedValues) after the form is disposed.
    /// </summary>
    public class SelectFormBase<TValue> : DialogBase
    {
        private readonly TreeView tvItems = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        private readonly MsgBoxButtonMenu ButtonMenu = new MsgBoxButtonMenu { Dock = DockStyle.Bottom, Height = 44, Padding = new Padding(0, 8, 0, 0) };
        private readonly Label lblMessage = new Label { Dock = DockStyle.Top, Height = 0 };
        private Dictionary<string, List<TValue>> _items = new Dictionary<string, List<TValue>>();
        private List<TValue> _selected = new List<TValue>();

        public SelectFormBase()
        {
            Text = ResString.GetStr("TreeSelectForm", 1);
            FormBorderStyle = FormBorderStyle.Sizable;
            Padding = new Padding(12);
            Size = new Size(400, 500);
            Controls.Add(tvItems);
            Controls.Add(ButtonMenu);
            Controls.Add(lblMessage);
            ButtonMenu.Init(MsgBoxButtons.OKCancel);
            ButtonMenu.ButtonClick += (s, e) => Close(ButtonMenu.Result.IsOk());
            tvItems.AfterCheck += (s, e) =>
            {
                // A branch checks or clears all its values.
                if (e.Action != TreeViewAction.Unknown) foreach (TreeNode child in e.Node.Nodes) child.Checked = e.Node.Checked;
            };
            tvItems.NodeMouseDoubleClick += (s, e) => { if (!MultiSelect && e.Node.Tag is TValue) Close(true); };
        }

        /// <summary>The values under their branch names</summary>
        public Dictionary<string, List<TValue>> Items
        {
            get => _items;
            set
            {
                _items = value ?? new Dictionary<string, List<TValue>>();
                Draw();
            }
        }

        /// <summary>Whether the branch names show (else the values stand at the top level)</summary>
        public bool BranchVisible { get; set; } = true;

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

        /// <summary>Whether the branches open when the form shows</summary>
        public bool AllExpandEnabled { get; set; } = true;

        public bool MultiSelect { get; set; }

        /// <summary>Whether OK may close the form with nothing picked</summary>
        public bool CanEmptySelection { get; set; } = true;

        /// <summary>The most values a multiple selection may pick</summary>
        public int SelectedUpperLimit { get; set; } = int.MaxValue;

        /// <summary>The order of the values by name (None: as given)</summary>
        public SortOrder SortOrder { get; set; } = SortOrder.None;

        /// <summary>The name shown for a value (else its text)</summary>
        public Func<TValue, string> ValueNameSelector { get; set; } = x => Convert.ToString(x);

        public void SetSelectedValues(IEnumerable<TValue> values)
        {
            _selected = values?.ToList() ?? new List<TValue>();
            if (!IsDisposed) Draw();
        }

        public List<TValue> GetSelectedValues() => _selected.ToList();

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            Draw();
        }

        private IEnumerable<TValue> Sorted(IEnumerable<TValue> values) =>
            SortOrder == SortOrder.Ascending ? values.OrderBy(ValueNameSelector)
            : SortOrder == SortOrder.Descending ? values.OrderByDescending(ValueNameSelector) : values;

        private void Draw()
        {
            tvItems.BeginUpdate();
            tvItems.Nodes.Clear();
            tvItems.CheckBoxes = MultiSelect;
            foreach (var branch in _items)
            {
                var nodes = BranchVisible ? tvItems.Nodes.Add(branch.Key).Nodes : tvItems.Nodes;
                foreach (var value in Sorted(branch.Value))
                {
                    var node = nodes.Add(ValueNameSelector(value));
                    node.Tag = value;
                    bool selected = _selected.Contains(value);
                    if (MultiSelect) node.Checked = selected;
                    else if (selected) tvItems.SelectedNode = node;
                }
            }
            if (AllExpandEnabled) tvItems.ExpandAll();
            tvItems.EndUpdate();
        }

        private IEnumerable<TreeNode> AllNodes(TreeNodeCollection nodes) =>
            nodes.Cast<TreeNode>().SelectMany(n => new[] { n }.Concat(AllNodes(n.Nodes)));

        private void Close(bool ok)
        {
            if (ok)
            {
                var picked = MultiSelect
                    ? AllNodes(tvItems.Nodes).Where(n => n.Checked && n.Tag is TValue).Select(n => (TValue)n.Tag).ToList()
                    : tvItems.SelectedNode?.Tag is TValue value ? new List<TValue> { value } : new List<TValue>();
                if (picked.Count == 0 && !CanEmptySelection)
                {
                    MsgBox.Show(ResString.GetStr("TreeSelectForm", 3), Text);
                    return;
                }
                if (picked.Count > SelectedUpperLimit)
                {
                    MsgBox.Show(ResString.GetStr("TreeSelectForm", 4).FormatStr(SelectedUpperLimit), Text);
                    return;
                }
                _selected = picked;
            }
            DialogResult = ok ? DialogResult.OK : DialogResult.Cancel;
            Close();
        }
    }
}
