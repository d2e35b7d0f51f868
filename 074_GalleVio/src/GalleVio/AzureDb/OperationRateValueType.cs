/*
 * Lists the operation-rate values the program can show, and tags each one with KeyValue pairs: a
 * Name value, a display Unit, an IsWelder flag, a numeric Format string and, for some groups,
 * IsEnergy or IsPm1. No member has an explicit number, so each takes its position as its value,
 * from RunningTimeRate = 0 through P3 = 21. Inserting or moving a member renumbers every member
 * after it. The regions group the time rates, the energy values and the PM1 values, and AggRate
 * and P1 to P3 follow them.
 */
using Ralvero.Common.Data;

namespace GalleVio.AzureDb {
    /// <summary>
    /// These two pairs sit on the enum type itself, not on any member. Only the four energy members
    /// and P1 to P3 carry IsEnergy true, and only the four PM1 members carry IsPm1 true.
    /// </summary>
    [KeyValue("IsEnergy", false)]
    [KeyValue("IsPm1", false)]
    public enum OperationRateValueType {
        #region time rate
        /// <summary>
        /// The .NET custom format "0%" multiplies by 100 before rounding, so a stored 0.853 shows
        /// as "85%" and a stored 85 would show as "8500%".
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("Unit", "%")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0%")]
        RunningTimeRate,
        /// <summary>
        /// From here through AverageStopInterval each member has IsWelder true; RunningTimeRate
        /// above, and every member after AverageStopInterval, has it false.
        /// </summary>
        [KeyValue("Name", 2)]
        [KeyValue("Unit", "h")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0.0")]
        RunningTime,
        [KeyValue("Name", 3)]
        [KeyValue("Unit", "kg/H")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0.0")]
        WeldingEfficiency,
        [KeyValue("Name", 4)]
        [KeyValue("Unit", "%")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0%")]
        CycleTimeExcessRate,
        [KeyValue("Name", 5)]
        [KeyValue("Unit", 6)]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0.0")]
        AlarmFrequency,
        [KeyValue("Name", 7)]
        [KeyValue("Unit", "%")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0%")]
        ArcTimeRate,
        [KeyValue("Name", 8)]
        [KeyValue("Unit", "min/kg")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0.0")]
        ProductionEfficiency,
        [KeyValue("Name", 9)]
        [KeyValue("Unit", "%")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0%")]
        AirCutF4Rate,
        [KeyValue("Name", 10)]
        [KeyValue("Unit", "%")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0%")]
        Search40Rate,
        [KeyValue("Name", 11)]
        [KeyValue("Unit", "min")]
        [KeyValue("IsWelder", true)]
        [KeyValue("Format", "0.0")]
        AverageStopInterval
        #endregion
        #region Energy
        ,
        /// <summary>
        /// The comma placed after #endregion is what separates AverageStopInterval from SumEnergy,
        /// and the same pattern joins StagnationEnergy to Pm1Avg, so removing a region must keep a
        /// separator.
        /// </summary>
        [KeyValue("Name", 12)]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        SumEnergy,
        [KeyValue("Name", 13)]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        NetWorkEnergy,
        [KeyValue("Name", 14)]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        StagnationInWorkEnergy,
        [KeyValue("Name", 15)]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        StagnationEnergy
        #endregion
        #region Pm1
        ,
        /// <summary>
        /// "0.00000" prints exactly five decimal places, so a reading of 0.0123 shows as "0.01230".
        /// </summary>
        [KeyValue("Name", 16)]
        [KeyValue("Unit", "mg/m3")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.00000")]
        [KeyValue("IsPm1", true)]
        Pm1Avg,
        [KeyValue("Name", 17)]
        [KeyValue("Unit", "mg/m3")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.00000")]
        [KeyValue("IsPm1", true)]
        NetWorkPm1Avg,
        [KeyValue("Name", 18)]
        [KeyValue("Unit", "mg/m3")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.00000")]
        [KeyValue("IsPm1", true)]
        StagnationInWorkPm1Avg,
        [KeyValue("Name", 19)]
        [KeyValue("Unit", "mg/m3")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.00000")]
        [KeyValue("IsPm1", true)]
        StagnationPm1Avg,
        #endregion
        /// <summary>The running time rate of the DWH aggregates (the alternative machine search colours it)</summary>
        [KeyValue("Name", 20)]
        [KeyValue("Unit", "%")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0%")]
        AggRate,
        // The power meters' energy in each of the states P1–P3 (the andon's energy graph)
        [KeyValue("Name", "P1")]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        P1,
        /// <summary>
        /// P2 and P3, like P1 above, are the only members whose Name value is a string; every other
        /// member uses an integer.
        /// </summary>
        [KeyValue("Name", "P2")]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        P2,
        [KeyValue("Name", "P3")]
        [KeyValue("Unit", "kWh")]
        [KeyValue("IsWelder", false)]
        [KeyValue("Format", "0.0")]
        [KeyValue("IsEnergy", true)]
        P3,
    }
}
