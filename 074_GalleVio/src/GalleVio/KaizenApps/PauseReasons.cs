using Ralvero.Common.Data;

namespace GalleVio.KaizenApps
{
    /// <summary>
    /// No explicit values, so members number from 0 in declaration order; reordering or inserting
    /// changes stored meaning.
    /// </summary>
    public enum PauseReasons
    {
        Mamou,
        Koukan,
        ToolCheck,
        Sunpou,
        Torisiro,
        Sindasi,
        WorkCheck,
        Kirikuzu,
        Simetuke,
        Hazusu,
        PrgCheck,
        Souji,
        Zamen,
        Nozuru,
        Test,
        /// <summary>
        /// None and Empty are separate members with different values.
        /// </summary>
        None,
        Empty,
        ErrorStop,
        PlanStop,
        Teaching,
        WorkInterruption,
        Other,
        Unknown,
        /// <summary>The operation aggregate's filter for every reason</summary>
        All,
        /// <summary>A pause the machine made itself (an M code's stop)</summary>
        Auto,
        // another name of a member above (the Kaizen app names it so)
        Others = Other,
    }
}
