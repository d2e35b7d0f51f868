/*
 * Carries a LoadEqualizeConditionsCtrl as an event payload, set once by the constructor and
 * read-only afterward.
 */
using System;

namespace EvlaTix.KMV.Controls
{
    public class LoadEqualizeConditionsCtrlEventArgs : EventArgs
    {
        public LoadEqualizeConditionsCtrl Ctrl { get; }
        public LoadEqualizeConditionsCtrlEventArgs(LoadEqualizeConditionsCtrl ctrl)
        {
            Ctrl = ctrl;
        }
    }
}
