/*
 * Bundles the inputs for initializing a span selection control: a cut result, two selection flags,
 * graph display items and three callbacks.
 */
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMVL.Ctrls
{
    public class PrgSpanSelectCtrlInitArgs
    {
        public PrgSpanSelectCtrlInitArgs() { }

        public ICutResult CurrentResult { get; set; }
        public bool EnableMultiPrgSelect { get; set; }
        public bool EnableSkipPrgSelect { get; set; }
        /// <summary>
        /// Starts as an empty list, not null.
        /// </summary>
        public List<CutResultGraphDisplayItem> GraphItems { get; set; } = new List<CutResultGraphDisplayItem>();
        /// <summary>
        /// Each handler defaults to a no-op lambda, so it can be invoked without a null check when
        /// no handler was assigned.
        /// </summary>
        public EventHandler OnCtrlChange { get; set; } = (_, _) => { };
        public EventHandler<List<PrgSpan>> OnSetTargetSpans { get; set; } = (_, _) => { };
        public EventHandler<List<PrgSpan>> OnSetCodePrgSpans { get; set; } = (_, _) => { };
    }
}
