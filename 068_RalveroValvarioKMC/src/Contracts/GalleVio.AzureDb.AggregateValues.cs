// The values of an Aggregate row by OperationRateValueType, written from their use by the andon's energy graph
// (025): the running time and its rate of the power-on time, and the energy the power meters measured in each of the
// states P1–P3 (P1Energy…P3Energy, kWh).
namespace GalleVio.AzureDb
{
    public partial class Aggregate
    {
        public double P1Energy { get; set; }
        public double P2Energy { get; set; }
        public double P3Energy { get; set; }
    }

    public static class OperationRateValueTypeAggregateMixIn
    {
        /// <summary>The row's value of the type; 0 for a type the row holds no value of</summary>
        public static double Value(this OperationRateValueType type, Aggregate row)
        {
            switch (type)
            {
                case OperationRateValueType.RunningTime: return row.RunningTime;
                case OperationRateValueType.RunningTimeRate: return row.PowerOnTime > 0 ? row.RunningTime / row.PowerOnTime : 0;
                case OperationRateValueType.P1: return row.P1Energy;
                case OperationRateValueType.P2: return row.P2Energy;
                case OperationRateValueType.P3: return row.P3Energy;
                default: return 0;
            }
        }
    }
}
