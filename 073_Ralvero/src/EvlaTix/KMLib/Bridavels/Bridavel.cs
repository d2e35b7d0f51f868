using System;
using System.Diagnostics;

namespace EvlaTix.KMLib.Bridavels
{
    /// <summary>The robot teaching program (Bridavel) as the viewer starts it: each start is told to its listeners (the usage history)</summary>
    public static class Bridavel
    {
        /// <summary>Raised with the process of Bridavel about to start</summary>
        public static event EventHandler<Process> ProcessStartingCommon = delegate { };
    }

    /// <summary>The second robot teaching program (Bridavel2), as Bridavel</summary>
    public static class Bridavel2
    {
        /// <summary>Raised with the process of Bridavel2 about to start</summary>
        public static event EventHandler<Process> ProcessStartingCommon = delegate { };
    }
}
