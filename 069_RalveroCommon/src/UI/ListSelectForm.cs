/*
 * A flat-list selection form built on SelectFormBase. It hides branches and disables expand-all.
 * Setting Values stores the list and rebuilds Items through ToTree, passing a name function that
 * returns an empty string.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    public partial class ListSelectForm<TValue> : SelectFormBase<TValue>
    {
        private List<TValue> _Values { get; set; } = new List<TValue>();

        public ListSelectForm()
        {
            InitializeComponent();
            ControlMixIn.ChangeFont(this);
            BranchVisible = false;
            AllExpandEnabled = false;
        }

        public List<TValue> Values
        {
            get { return _Values; }
            set
            {
                _Values = value;
                Items = value.ToTree(x => "");
            }
        }
    }
}
