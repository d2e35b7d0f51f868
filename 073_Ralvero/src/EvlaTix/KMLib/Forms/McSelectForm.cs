using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using GalleVio;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// The machine picker: the machines in the location tree (SelectMcView), one or several
    /// checked; OK takes them, Cancel none.
    /// </summary>
    public class McSelectForm : KmDialogBase
    {
        public McSelectForm()
        {
            Width = 480;
            Height = 640;
            pnlMain.Controls.Add(View);
            AddOkCancel(pnlMenu);
        }

        public SelectMcView View { get; } = new SelectMcView { Dock = DockStyle.Fill };
    }

    /// <summary>A list of values the user edits, one a line</summary>
    public class ItemsInputForm : KmDialogBase
    {
        public ItemsInputForm()
        {
            Width = 360;
            Height = 480;
            pnlMain.Controls.Add(TextBox);
            AddOkCancel(pnlMenu, () => CheckFunc?.Invoke() ?? true);
        }

        public TextBox TextBox { get; } = new TextBox { Dock = DockStyle.Fill, Multiline = true, ScrollBars = ScrollBars.Vertical, AcceptsReturn = true };
        /// <summary>Checked on OK; false keeps the dialog open</summary>
        public Func<bool> CheckFunc { get; set; }
        public List<string> Lines => TextBox.Lines.Select(x => x.Trim()).Where(x => x != "").Distinct().ToList();
    }
}

namespace EvlaTix.KMLib
{
    using EvlaTix.KMLib.Forms;

    public static partial class AnyClass
    {
        /// <summary>
        /// Lets the user edit the list of values (one a line, titled title); on OK the values that
        /// read as T, without repeats, in order (numbers as numbers) and accepted by check; on
        /// Cancel items as they were.
        /// </summary>
        public static List<T> SelectItems<T>(System.Windows.Forms.IWin32Window owner, string title, List<T> items, Func<List<T>, bool> check = null)
        {
            SelectItems(owner, title, ref items, check);
            return items;
        }

        /// <summary>As SelectItems; true when the user took a new list with OK</summary>
        public static bool SelectItems<T>(System.Windows.Forms.IWin32Window owner, string title, ref List<T> items, Func<List<T>, bool> check)
        {
            items = items ?? new List<T>();
            using (var form = new ItemsInputForm { Text = title })
            {
                List<T> Read() => form.Lines.Select(x => IniBase.StrToT<T>(x)).Distinct().OrderBy(x => x).ToList();
                form.TextBox.Lines = items.Select(x => IniBase.TToStr(x)).ToArray();
                form.CheckFunc = () => check?.Invoke(Read()) ?? true;
                if (form.ShowDialog(owner) != System.Windows.Forms.DialogResult.OK) return false;
                items = Read();
                return true;
            }
        }
    }

    public static partial class MachineInfoMixIn
    {
        /// <summary>
        /// The picker over these machines: current preselected; null when the user cancels.
        /// dropDownList lists them by name without the location tree; filter leaves out others.
        /// </summary>
        public static T SelectItem<T>(this IEnumerable<T> mcs, System.Windows.Forms.IWin32Window owner, T current, bool dropDownList = false, Func<T, bool> filter = null) where T : MachineInfoKey
        {
            var ret = Pick(mcs, owner, current == null ? new List<T>() : new List<T> { current }, false, dropDownList, 1, filter, false);
            return ret.IsSuccess ? ret.Value.FirstOrDefault() : null;
        }

        /// <summary>The picker over these machines of the kind majorType; null when the user cancels</summary>
        public static T SelectItem<T>(this IEnumerable<T> mcs, System.Windows.Forms.IWin32Window owner, GalleVio.MachineMajorType majorType) where T : MachineInfoKey
            => mcs.SelectItem(owner, null, false, x => x.MajorType == majorType);

        /// <summary>
        /// The picker over these machines with several checked: selected preselected; empty when
        /// the user cancels. At most maxCount (amountInvalid: no limit); when unite, only the
        /// machines canUniting accepts; topOnly expands only the branches of the selected ones.
        /// </summary>
        public static List<T> SelectItems<T>(this IEnumerable<T> mcs, System.Windows.Forms.IWin32Window owner, List<T> selected, bool dropDownList = false, int maxCount = int.MaxValue,
            bool unite = false, Func<T, bool> canUniting = null, bool multiProcMode = false, bool amountInvalid = false, bool topOnly = false) where T : MachineInfoKey
            => Pick(mcs, owner, selected, false, dropDownList, amountInvalid ? int.MaxValue : maxCount, unite || canUniting != null ? canUniting : null, topOnly).Value;

        /// <summary>As SelectItems; myCompanyOnly offers only the login user's company's machines</summary>
        public static List<T> SelectItems<T>(this IEnumerable<T> mcs, System.Windows.Forms.IWin32Window owner, bool myCompanyOnly, List<T> selected, bool dropDownList = false, int maxCount = int.MaxValue,
            bool unite = false, Func<T, bool> canUniting = null) where T : MachineInfoKey
            => Pick(mcs, owner, selected, myCompanyOnly, dropDownList, maxCount, canUniting, false).Value;

        /// <summary>As SelectItems, failed when the user cancels; selectedOnlyExpanded opens only the branches of the selected ones (multiProcMode and expandLevel leave this picker as it is)</summary>
        public static SuccessAnd<List<T>> SelectItemsAndSuccess<T>(this IEnumerable<T> mcs, System.Windows.Forms.IWin32Window owner, bool myCompanyOnly, List<T> selected, bool dropDownList = false,
            int maxCount = int.MaxValue, bool unite = false, Func<T, bool> canUniting = null, bool multiProcMode = false, int expandLevel = 0, bool selectedOnlyExpanded = false) where T : MachineInfoKey
            => Pick(mcs, owner, selected, myCompanyOnly, dropDownList, maxCount, canUniting, selectedOnlyExpanded);

        static SuccessAnd<List<T>> Pick<T>(IEnumerable<T> mcs, System.Windows.Forms.IWin32Window owner, List<T> selected, bool myCompanyOnly, bool dropDownList, int maxCount, Func<T, bool> filter, bool selectedOnlyExpanded) where T : MachineInfoKey
        {
            // The view shows MachineInfo; the caller gets back its own items
            var items = (mcs ?? Enumerable.Empty<T>()).Where(x => x != null).ToList();
            var byId = items.GroupBy(x => x.McId).ToDictionary(x => x.Key, x => x.First());
            var infos = items.Select(x => x as MachineInfo ?? x.ToMachineInfo())
                .Where(x => myCompanyOnly.Not() || x.IsMyCompany).ToList();
            using (var form = new McSelectForm())
            {
                var view = form.View;
                view.BranchVisible = dropDownList.Not();
                view.SortOrder = dropDownList ? SortOrder.Ascending : SortOrder.None;
                view.MultiSelect = maxCount > 1;
                view.SelectedUpperLimit = maxCount;
                view.Mcs = infos;
                if (filter != null) view.SetFilter(x => byId.TryGetValue(x.McId, out var item) && filter(item));
                var ids = new HashSet<string>((selected ?? new List<T>()).Where(x => x != null).Select(x => x.McId));
                view.SetSelectedValues(infos.Where(x => ids.Contains(x.McId)));
                if (selectedOnlyExpanded) view.ExpandSeletedOnly();
                if (form.ShowDialog(owner) != DialogResult.OK) return SuccessAnd.New(false, new List<T>());
                return SuccessAnd.New(true, view.GetSelectedValues().Select(x => byId[x.McId]).Take(maxCount).ToList());
            }
        }
    }
}
