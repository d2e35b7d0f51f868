using Ralvero.Common.Data;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 搬送ロボ機械I/Oの機器種類です。
    /// </summary>
    public enum TransferRobotMcIoType
    {
        /// <summary>
        /// ロボ指令
        /// </summary>
        [KeyValue("Name", 4)]
        Robot = 0,

        /// <summary>
        /// PLC
        /// </summary>
        [KeyValue("Name", "PLC")]
        Plc = 1,

        /// <summary>
        /// SiO
        /// </summary>
        [KeyValue("Name", "SiO")]
        Sio = 2,
    }
}
