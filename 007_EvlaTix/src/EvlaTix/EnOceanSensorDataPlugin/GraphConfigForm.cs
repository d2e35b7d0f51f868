using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>Picks the sensor trends the graph shows: one check box a trend (its name and unit)</summary>
    internal class GraphConfigForm : KmDialogBase
    {
        private readonly CheckedListBox lstItems = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
        private List<(string Name, GraphItemConfig Item)> items = new List<(string, GraphItemConfig)>();

        public GraphConfigForm()
        {
            Text = ViewerPlugin.ResStr.Get(nameof(GraphConfigForm), 1);
            ClientSize = new System.Drawing.Size(360, 400);
            pnlMain.Controls.Add(lstItems);
            AddOkCancel(pnlMenu);
            FormClosing += (s, e) =>
            {
                for (var i = 0; i < items.Count; i++) items[i].Item.Visible = lstItems.GetItemChecked(i);
            };
        }

        /// <summary>The trends, their names and their drawings (Visible set by the check boxes at the close)</summary>
        public List<(string Name, GraphItemConfig Item)> Items
        {
            get => items;
            set
            {
                items = value;
                lstItems.Items.Clear();
                foreach (var (name, item) in items) lstItems.Items.Add(name, item.Visible);
            }
        }
    }
}
