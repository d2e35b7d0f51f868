/*
 * The axis an auto-tune works on; each member's Name entry is its own letter, X, Y or Z.
 */
namespace GalleVio.ChipFragmentationPrgs
{
    public enum TuneAxisType
    {
        [Ralvero.Common.Data.KeyValue("Name", "X")]
        X = 0,

        [Ralvero.Common.Data.KeyValue("Name", "Y")]
        Y = 1,

        [Ralvero.Common.Data.KeyValue("Name", "Z")]
        Z = 2,
    }
}
