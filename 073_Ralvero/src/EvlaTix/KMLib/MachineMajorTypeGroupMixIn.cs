using GalleVio;

namespace EvlaTix.KMLib
{
    /// <summary>The groups of machine kinds the viewer's screens pick their machines by</summary>
    public static class MachineMajorTypeGroupMixIn
    {
        /// <summary>The machine tools' group (the machines that cut with tools)</summary>
        public static bool IsMcGroup(this MachineMajorType type) => type.IsMc();
    }
}
