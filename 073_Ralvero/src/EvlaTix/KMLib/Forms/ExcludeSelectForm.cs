using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// Lets the user choose which items to leave out: every item listed (by its name, ToString
    /// unless given), those excluded now checked; at most maxCount may be checked.
    /// </summary>
    public class ExcludeSelectForm : KmDialogBase
    {
        readonly KmCheckedListBox list = new KmCheckedListBox { Dock = DockStyle.Fill };

        public ExcludeSelectForm()
        {
            Width = 420;
            Height = 520;
            pnlMain.Controls.Add(list);
            AddOkCancel(pnlTool);
        }

        internal KmCheckedListBox List => list;
    }

    public static class ExcludeSelectMixIn
    {
        /// <summary>
        /// Shows the items with the excluded ones checked; on OK the items checked then (at most
        /// maxCount of them), failed when the user cancels.
        /// </summary>
        public static SuccessAnd<List<T>> Exclude<T>(this IEnumerable<T> items, IEnumerable<T> excluded, IWin32Window owner, int maxCount, Func<T, string> name = null)
        {
            using (var form = new ExcludeSelectForm())
            {
                form.List.SetItems(items, name ?? (x => Convert.ToString(x)));
                form.List.SelectItems(excluded);
                if (form.ShowDialog(owner) != DialogResult.OK) return SuccessAnd.New(false, new List<T>());
                return SuccessAnd.New(true, form.List.SelectedItems<T>().Take(maxCount).ToList());
            }
        }
    }
}
