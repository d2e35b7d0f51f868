using EvlaTix.KMLib.Controls;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
    /// <summary>A page of the link config's editor, shown in EditCtrlParent's frame, with the sequences it edits through</summary>
    internal class NavigationBase : KmNavigationPage
    {
        public TransferRobotArmLinkSeq Seq { get; set; }
        public EditSeq EditSeq { get; set; }
    }
}
