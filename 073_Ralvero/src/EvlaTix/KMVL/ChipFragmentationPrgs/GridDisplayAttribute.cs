/*
 * A grid column attribute for these screens that resolves its resource texts from Program.ResStr.
 */
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMVL.ChipFragmentationPrgs {
    public sealed class GridDisplayAttribute
        : GridDisplayAttributeBase {
        protected override Ralvero.Common.ResString ResString => Program.ResStr;
    }
}
