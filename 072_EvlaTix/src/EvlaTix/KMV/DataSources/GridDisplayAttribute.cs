/*
 * Grid display attribute whose resource strings come from the program's shared ResStr table.
 */
using Ralvero.Common.Data;
using EvlaTix.KMV.Enums;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.DataSources
{
    public class GridDisplayAttribute : GridDisplayAttributeBase
    {
        protected sealed override Ralvero.Common.ResString ResString => Program.ResStr;
    }
}
