namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    using EvlaTix.KMLib.Controls;

    public partial class MeasPage : KmNavigationPage
    {
    }
}
