/*
 * Frequency-rate choices stored as 0 to 8; Ten_kHz is another name for V0_5 (2).
 */
namespace GalleVio.ChipFragmentationPrgs
{
    public enum FreqRateType
    {
        V0_25 = 0,
        V0_33 = 1,
        V0_5 = 2,
        Ten_kHz = V0_5,
        V1_5 = 3,
        V2_5 = 4,
        V0_125 = 5,
        V0_2 = 6,
        X2 = 7,
        X4 = 8,
    }
}
