using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMLib
{
    public static partial class MachineInfoMixIn
    {
        /// <summary>Lets the user pick one of the machines (current shown selected); Cancel gives null</summary>
        public static T SelectItem<T>(this List<T> mcs, IWin32Window owner, T current) where T : MachineInfo
        {
            using (var form = new KmSelectForm<T>())
            {
                var list = mcs ?? new List<T>();
                form.SetItems(list, x => x.ToDisplayString());
                form.SelectedValue = list.FirstOrDefault(x => x.McId == current?.McId);
                return form.ShowDialog(owner) == DialogResult.OK ? form.SelectedValue : null;
            }
        }
    }
}
