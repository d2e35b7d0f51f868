using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    /// <summary>
    /// The viewer's openers of the chip fragmentation screens: IViewer (EvlaTix.KMLib) cannot name KMVL's
    /// ChipFragmentCondition, so the viewer implements this beside it.
    /// </summary>
    public interface IChipFragmentViewer
    {
        void ShowChipFragmentForm(ChipFragmentCondition config);
        void ShowChipFragAutoTuneForm(ChipFragmentCondition config);
    }

    /// <summary>The openers as the plug-ins and this library call them on the viewer they are handed</summary>
    public static class ChipFragmentViewerMixIn
    {
        /// <summary>Opens the chip fragmentation program screen of the plug-in that has it</summary>
        public static void ShowChipFragmentForm(this IViewer viewer, ChipFragmentCondition config) => ((IChipFragmentViewer)viewer).ShowChipFragmentForm(config);

        /// <summary>Opens the auto-tune screen of the plug-in that has it</summary>
        public static void ShowChipFragAutoTuneForm(this IViewer viewer, ChipFragmentCondition config) => ((IChipFragmentViewer)viewer).ShowChipFragAutoTuneForm(config);
    }
}
