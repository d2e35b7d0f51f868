using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV
{
    public enum EqualizeGCodeType
    {
        G01,        // G01, G91, {X,Y,Z}, {F}
        G02,        // G02, G90, {X,Y,Z}, {F}
        G03,        // G03, G90, {X,Y,Z}, {F}
        /// <summary>
        /// None is not the first member, so default(EqualizeGCodeType) is G01, not None.
        /// </summary>
        None,
        ChangeF,    // {F}
    }
}
