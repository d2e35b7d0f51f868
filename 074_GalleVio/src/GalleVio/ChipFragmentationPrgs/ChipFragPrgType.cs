/*
 * Flags of a chip-fragmentation program's kind; Macro | PointPrg gives 3, and None (0) means
 * neither is set.
 */
using System;

namespace GalleVio.ChipFragmentationPrgs
{
    [Flags]
    public enum ChipFragPrgType
    {
        [Ralvero.Common.Data.KeyValue("Name", "")]
        None = 0,

        [Ralvero.Common.Data.KeyValue("Name", 1)]
        Macro = 1,

        [Ralvero.Common.Data.KeyValue("Name", 2)]
        PointPrg = 2,
    }
}
