/*
 * Event arguments that carry one integer, ConfigNo, to event handlers.
 */
using System;

namespace EvlaTix.KMV.Controls
{
    public class LoadEqualizeConditionNoEventArgs : EventArgs
    {
        public int ConfigNo { get; set; }

        /// <summary>
        /// Leaves ConfigNo at 0 until a caller sets it.
        /// </summary>
        public LoadEqualizeConditionNoEventArgs()
        { }
    }
}
