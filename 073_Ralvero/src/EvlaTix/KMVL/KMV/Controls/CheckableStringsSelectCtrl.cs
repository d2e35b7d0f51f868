using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Controls
{
    /// <summary>A condition of several texts (e.g. mail addresses): SubText over the texts chosen, and a button that asks SelectFunc for new ones</summary>
    public class CheckableStringsSelectCtrl : CheckablePanel
    {
        private readonly Label lblSub = new Label { AutoSize = true };
        private readonly Label lblItems = new Label { AutoSize = true, Padding = new Padding(0, 6, 0, 0) };
        private readonly Button btnSelect = new Button { Text = "...", Width = 40, Name = "btnSelect" };
        private List<string> items = new List<string>();

        public CheckableStringsSelectCtrl()
        {
            AddRow(btnSelect, lblItems);
            AddContent(lblSub);
            btnSelect.Click += (s, e) =>
            {
                if (SelectFunc == null) return;
                SetItems(SelectFunc());
                OnCtlChange(true);
            };
        }

        /// <summary>The caption of the texts</summary>
        public string SubText { get => lblSub.Text; set => lblSub.Text = value; }

        /// <summary>Asks the user for the texts (the current ones when cancelled)</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Func<List<string>> SelectFunc { get; set; }

        public void SetItems(List<string> values)
        {
            items = (values ?? new List<string>()).ToList();
            lblItems.Text = items.JoinStr(", ");
        }

        public List<string> GetItems() => items.ToList();
    }

    public static class CheckableStringsSelectCtrlMixIn
    {
        /// <summary>Lets ctrl's "..." button pick the parts numbers (from: the search's start; onNonMainForm: placed on a dialog)</summary>
        public static void SetSelectFunc(this CheckableStringsSelectCtrl ctrl, Func<DateTime> from, Func<bool> onNonMainForm)
            => ctrl.SelectFunc = () => EvlaTix.KMLib.AnyClass.SelectItems<string>(ctrl.FindForm(), ctrl.Text, ctrl.GetItems(), null);
    }
}
