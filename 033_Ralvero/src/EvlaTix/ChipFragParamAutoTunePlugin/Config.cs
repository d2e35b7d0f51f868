using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;

namespace EvlaTix.ChipFragParamAutoTunePlugin
{
    /// <summary>The plug-in's settings: the chip-fragmentation ones, and the local debug run (no server) of the tune</summary>
    internal class Config : ChipFragmentConfig
    {
        public bool IsDebug { get; set; }
    }
}
