/*
 * Two enums naming the channels of sampled drive data, one for the spindle axis and one for servo
 * axes. Members take consecutive values from 0 in the order written and carry Name numbers one
 * higher. The same channel name can have different values in the two enums, so a number taken from
 * one does not name the same channel in the other.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;

namespace GalleVio
{
    /// <summary>
    /// グラフ用スピンドル軸サンプリングデータ
    /// </summary>
    public enum MainAxisSamplingDataType
    {
        /// <summary>
        /// CSPOS is 0 and DURTM is 21. Inserting or reordering a member shifts every later value,
        /// and with it any index or stored number built on it.
        /// </summary>
        [KeyValue("Name", 1)]
        CSPOS,
        [KeyValue("Name", 2)]
        SPEED,
        [KeyValue("Name", 3)]
        TCMD,
        [KeyValue("Name", 4)]
        VCMD,
        [KeyValue("Name", 5)]
        ERR,
        /// <summary>
        /// 負荷電力
        /// </summary>
        [KeyValue("Name", 6)]
        LMDAT,
        [KeyValue("Name", 7)]
        DTRQ,
        /// <summary>
        /// 温度定常値
        /// </summary>
        [KeyValue("Name", 8)]
        INORM,
        /// <summary>
        /// モータ温度
        /// </summary>
        [KeyValue("Name", 9)]
        MTTMP,
        /// <summary>
        /// 等価負荷率
        /// </summary>
        [KeyValue("Name", 10)]
        EPMTR,
        [KeyValue("Name", 11)]
        FREQ,
        [KeyValue("Name", 12)]
        GAIN,
        [KeyValue("Name", 13)]
        TCMD2,
        /// <summary>
        /// 図示有効電流
        /// </summary>
        [KeyValue("Name", 14)]
        PA1,
        /// <summary>
        /// 実効有効電流
        /// </summary>
        [KeyValue("Name", 15)]
        PB1,
        /// <summary>
        /// 傾斜位相
        /// </summary>
        [KeyValue("Name", 16)]
        PA2,
        /// <summary>
        /// 実効推力
        /// </summary>
        [KeyValue("Name", 17)]
        PB2,
        /// <summary>
        /// 速度誤差
        /// </summary>
        [KeyValue("Name", 18)]
        VERR,
        /// <summary>
        /// スピンドル速度
        /// </summary>
        [KeyValue("Name", 19)]
        SPSPD,
        /// <summary>
        /// 負荷トルク指令値
        /// </summary>
        [KeyValue("Name", 20)]
        LMDTC,
        /// <summary>
        /// 負荷トルクピーク
        /// </summary>
        [KeyValue("Name", 21)]
        LMMAX,
        /// <summary>
        /// ドリルサイクル時間
        /// </summary>
        [KeyValue("Name", 22)]
        DURTM,
    }

    /// <summary>
    /// サンプリングデータ配列のインデックス用
    /// </summary>
    public enum ServoAxisSamplingDataType
    {
        /// <summary>
        /// POSF is 0 and PosFb below equals it. ERR then counts on from PosFb and is 1, so the
        /// alias adds no gap, and FRVCM ends at 38 with Name 39.
        /// </summary>
        [KeyValue("Name", 1)]
        POSF,
        /// <summary>Position feedback: the name the recommendation reads POSF by</summary>
        [KeyValue("Name", 1)]
        PosFb = POSF,
        [KeyValue("Name", 2)]
        ERR,
        [KeyValue("Name", 3)]
        VCMD,
        [KeyValue("Name", 4)]
        TCMD,
        [KeyValue("Name", 5)]
        SPEED,
        [KeyValue("Name", 6)]
        DTRQ,
        [KeyValue("Name", 7)]
        SYNC,
        [KeyValue("Name", 8)]
        OVCLV,
        [KeyValue("Name", 9)]
        IEFF,
        [KeyValue("Name", 10)]
        VDC,
        [KeyValue("Name", 11)]
        SFERR,
        [KeyValue("Name", 12)]
        ALGCMD,
        [KeyValue("Name", 13)]
        ALGFB,
        [KeyValue("Name", 14)]
        IR,
        [KeyValue("Name", 15)]
        IR1,
        [KeyValue("Name", 16)]
        IR2,
        [KeyValue("Name", 17)]
        IR3,
        [KeyValue("Name", 18)]
        IR4,
        [KeyValue("Name", 19)]
        IS,
        [KeyValue("Name", 20)]
        IS1,
        [KeyValue("Name", 21)]
        IS2,
        [KeyValue("Name", 22)]
        IS3,
        [KeyValue("Name", 23)]
        IS4,
        [KeyValue("Name", 24)]
        ID,
        [KeyValue("Name", 25)]
        IQ,
        /// <summary>
        /// Names repeat across the two enums with other values: ERR is 4 for the spindle but 1
        /// here, and MTTMP is 8 there but 25 here.
        /// </summary>
        [KeyValue("Name", 26)]
        MTTMP,
        [KeyValue("Name", 27)]
        PCTMP,
        [KeyValue("Name", 28)]
        VCOUT,
        [KeyValue("Name", 29)]
        VCC0,
        [KeyValue("Name", 30)]
        BLACL,
        [KeyValue("Name", 31)]
        ABS,
        [KeyValue("Name", 32)]
        FREQ,
        [KeyValue("Name", 33)]
        FRTCM,
        [KeyValue("Name", 34)]
        VDC2,
        [KeyValue("Name", 35)]
        ACC,
        [KeyValue("Name", 36)]
        ACC1,
        [KeyValue("Name", 37)]
        ACC2,
        [KeyValue("Name", 38)]
        ACC3,
        [KeyValue("Name", 39)]
        FRVCM,
    }
}
