using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Controls
{
    /// <summary>Names (key: value, value: shown name) to pick from, as check boxes</summary>
    public class CheckableItemSelectCtrl : CheckablePanel
    {
        private readonly KmCheckedListBox list = new KmCheckedListBox { AutoSize = true, MinimumSize = new Size(0, 20) };
        private readonly Button btnSelect = new Button { Text = "...", Width = 40, Visible = false };
        private Func<List<int>> selectFunc;

        public CheckableItemSelectCtrl()
        {
            AddContent(list);
            AddContent(btnSelect);
            list.SelectionChanged += (s, e) => OnCtlChange(true);
            btnSelect.Click += (s, e) =>
            {
                try
                {
                    SetSelectedNos(selectFunc());
                }
                catch (OperationCanceledException)
                {
                }
            };
        }

        /// <summary>The picker behind the "..." button (shown once set): the numbers to check; a cancel keeps the checks</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Func<List<int>> SelectFunc { get => selectFunc; set { selectFunc = value; btnSelect.Visible = value != null; } }

        /// <summary>The names to pick from, numbered in their order</summary>
        public void SetStrs(List<string> strs) => SetItems(strs.Select((x, i) => new KeyValuePair<int, string>(i, x)));

        public List<string> GetSelectedStrs() => list.SelectedItems<KeyValuePair<int, string>>().Select(x => x.Value).ToList();

        public void SetSelectedStrs(List<string> strs) => SelectItems(list.Controls.OfType<CheckBox>().Select(x => x.Tag)
            .OfType<KeyValuePair<int, string>>().Where(x => strs.Contains(x.Value)).Select(x => x.Key));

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
}
