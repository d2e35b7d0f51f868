using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>The machine picker of a search: the chosen machines, none when cancelled</summary>
    public class SelectMcByFactoryForm
    {
        List<MachineInfo> Mcs { get; }
        bool MyCompanyOnly { get; }

        public SelectMcByFactoryForm(List<MachineInfo> mcs, bool myCompanyOnly)
        {
            Mcs = mcs;
            MyCompanyOnly = myCompanyOnly;
        }

        public List<MachineInfo> Show(IWin32Window owner, List<MachineInfo> selected)
        {
            var res = Mcs.SelectItemsAndSuccess(owner, MyCompanyOnly, selected);
            return res.IsSuccess ? res.Value : new List<MachineInfo>();
        }
    }
}
