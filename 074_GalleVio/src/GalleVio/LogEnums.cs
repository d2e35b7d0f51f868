/*
 * Two enums whose members carry KeyValue attributes: gas types with a string Key and display Name,
 * and kinds of delete processing, each tagged with an integer Name.
 */
using Ralvero.Common.Data;

namespace GalleVio
{

    /// <summary>
    /// 工作機械の各型番に対応したガスの種類
    /// </summary>
    public enum Gas
    {

        /// <summary>
        /// 何もなし
        /// </summary>
        [KeyValue("Key", "")]
        [KeyValue("Name", "")]
        None,

        /// <summary>
        /// Co2 (100%) : 完全な二酸化炭素ガス
        /// </summary>
        [KeyValue("Key", "CO2")]
        [KeyValue("Name", "CO2")]
        Co2,

        /// <summary>
        /// Mag (80%Ar/20%Co2)
        /// 二酸化炭素ガス 20%, アルゴンガス 80% の混合ガス。
        /// シールドガスと呼ばれるジャンル。
        /// </summary>
        [KeyValue("Key", "80-20MAG")]
        [KeyValue("Name", "80-20MAG(80%Ar/20%Co2)")]
        Mag80_20,

        /// <summary>
        /// Mag (60%Ar/40%Co2)
        /// 二酸化炭素ガス 40%, アルゴンガス 60% の混合ガス。
        /// シールドガスと呼ばれるジャンル。
        /// </summary>
        [KeyValue("Key", "60-40MAG")]
        [KeyValue("Name", "60-40MAG(60%Ar/40%Co2)")]
        Mag60_40,

        /// <summary>
        /// 窒素ガス
        /// </summary>
        [KeyValue("Key", "N2")]
        [KeyValue("Name", "N2")]
        N2,

        /// <summary>
        /// 酸素ガス
        /// </summary>
        [KeyValue("Key", "O2")]
        [KeyValue("Name", "O2")]
        O2,

        /// <summary>
        /// アルゴンガス
        /// </summary>
        [KeyValue("Key", "Ar")]
        [KeyValue("Name", "Ar")]
        Ar,
    }

    /// <summary>
    /// Each member's integer Name tag runs 1 to 15 in declaration order, one above its underlying
    /// enum value, since enum values start at 0.
    /// </summary>
    public enum DeleteProcessType
    {
        /// <summary>
        /// Tagged 1 while its underlying value is 0, so converting between the tag and the enum
        /// value needs an offset of one.
        /// </summary>
        [KeyValue("Name", 1)]
        MeasFile,

        [KeyValue("Name", 2)]
        AggProcessData,

        [KeyValue("Name", 3)]
        Aggregate,

        [KeyValue("Name", 4)]
        Alarm,

        [KeyValue("Name", 5)]
        CuttingChipChange,

        [KeyValue("Name", 6)]
        CuttingCondition,

        [KeyValue("Name", 7)]
        LatestCuttingCondition,

        [KeyValue("Name", 8)]
        WeldingCondition,

        [KeyValue("Name", 9)]
        LatestWeldingCondition,

        [KeyValue("Name", 10)]
        MeasStartEnd,

        [KeyValue("Name", 11)]
        ProcessEnd,

        [KeyValue("Name", 12)]
        ProcessPause,

        [KeyValue("Name", 13)]
        McDbDelete,

        [KeyValue("Name", 14)]
        ProcessStop,

        /// <summary>
        /// Last member, tagged 15 with underlying value 14; a member appended after it keeps the
        /// pattern only if tagged 16.
        /// </summary>
        [KeyValue("Name", 15)]
        MakerChat,
    }

}
