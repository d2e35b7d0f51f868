// The UserControls an NC plug-in offers the logger (NcLibBase.MeasInfoCtrl, NcLibDebugCtrl); none is
// overridden in the tree.
using System.Windows.Forms;

namespace EvlaTix.NcLib.Uis
{
    /// <summary>The plug-in's part of the logger's measurement panel</summary>
    public class MeasInfoCtrlBase : UserControl { }

    /// <summary>The plug-in's debug panel</summary>
    public class NcLibDebugCtrlBase : UserControl { }
}
