/*
 * Grid column attribute whose Resource numbers are looked up in Program.ResStr.
 */
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMVL.DataColumns
{
    public class GridDisplayAttribute : GridDisplayAttributeBase
    {
        protected sealed override Ralvero.Common.ResString ResString => Program.ResStr;
    }
}
