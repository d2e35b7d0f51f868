namespace GalleVio.OperationRates
{
    /// <summary>The threshold of one operation-rate value type, as the server keeps it (GetOperationRateThresholds).</summary>
    public partial class OperationRateThreshold
    {
    }
}
