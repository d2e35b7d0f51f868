/*
 * Builds lists of PlcWordAdrBlock over short-valued word addresses by calling the base class's
 * NewList. It supplies the private list constructor as the factory and passes maxGap on unchanged.
 */
using System.Collections.Generic;

namespace Ralvero.Common.Device
{
    class PlcWordAdrBlock : PlcAdrBlock<IWordDevicePlcAdr, PlcWordAdr, short>
    {
        private PlcWordAdrBlock(IEnumerable<IWordDevicePlcAdr> adrs) : base(adrs) { }

        public PlcWordAdrBlock(IWordDevicePlcAdr beginAdr, int count) : base(beginAdr, count) { }

        public static List<PlcWordAdrBlock> NewList(IEnumerable<IPlcAdr> adrs, int maxGap)
            => NewList<PlcWordAdrBlock>(
                adrs,
                (adrsX) => new PlcWordAdrBlock(adrsX),
                maxGap);

    }
}
