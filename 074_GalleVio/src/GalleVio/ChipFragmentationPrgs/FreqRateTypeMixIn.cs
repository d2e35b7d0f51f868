namespace GalleVio.ChipFragmentationPrgs
{
    public static class FreqRateTypeMixIn
    {
        /// <summary>The oscillations per spindle revolution (V1_5 is 1.5)</summary>
        public static double ToDblValue(this FreqRateType type)
        {
            switch (type)
            {
                case FreqRateType.V0_25: return 0.25;
                case FreqRateType.V0_33: return 1d / 3;
                case FreqRateType.V1_5: return 1.5;
                case FreqRateType.V2_5: return 2.5;
                case FreqRateType.V0_125: return 0.125;
                case FreqRateType.V0_2: return 0.2;
                case FreqRateType.X2: return 2;
                case FreqRateType.X4: return 4;
                default: return 0.5;
            }
        }
    }
}
