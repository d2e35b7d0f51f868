using System.Drawing;
using GalleVio;

namespace EvlaTix.KMLib
{
    /// <summary>The groups of machine kinds the viewer's screens pick their machines by</summary>
    public static class MachineMajorTypeGroupMixIn
    {
        /// <summary>The machine tools' group (the machines that cut with tools)</summary>
        public static bool IsMcGroup(this MachineMajorType type) => type.IsMc();

        /// <summary>The kinds whose processes the logger models for the operation forecast: the machine tools (their programs' blocks)</summary>
        public static bool CanCreateProcessModel(this MachineMajorType type) => type.IsMc();

        /// <summary>The kind's small picture (a blank placeholder: the pictures are not in the tree)</summary>
        public static Bitmap SmallImage(this MachineMajorType type) => new Bitmap(MachineMajorTypeMixIn.SmallImageSize.Width, MachineMajorTypeMixIn.SmallImageSize.Height);
    }
}
