using Ralvero.Common.Data;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// SiO機械I/Oの種類です。
    /// </summary>
    public enum TransferRobotSioSigType
    {
        /// <summary>
        /// Ether
        /// </summary>
        [KeyValue("Name", "Ether")]
        Ether = 0,

        /// <summary>
        /// Flag
        /// </summary>
        [KeyValue("Name", "FLAG")]
        Flag = 1,
    }
}
