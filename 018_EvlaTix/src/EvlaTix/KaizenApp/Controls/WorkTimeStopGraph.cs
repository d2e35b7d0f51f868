using EvlaTix.KaizenApp.Enums;

namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>The stop graph kinds of the work time screens</summary>
    static class WorkTimeStopGraph
    {
        /// <summary>The widest aggregation: the parts two before and after a stop</summary>
        public static StopGraphType Max => StopGraphType.TwoPreviousNext;
    }
}
