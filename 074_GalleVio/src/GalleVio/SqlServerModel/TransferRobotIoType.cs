using Ralvero.Common.Data;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 搬送ロボ機械I/Oの種類です。
    /// </summary>
    public enum TransferRobotIoType
    {
        /// <summary>
        /// DO
        /// </summary>
        [KeyValue("Name", "DO")]
        Do = 0,

        /// <summary>
        /// GO
        /// </summary>
        [KeyValue("Name", "GO")]
        Go = 1,

        ///<summary>
        /// DI
        /// </summary>
        [KeyValue("Name", "DI")]
        Di = 2,

        /// <summary>
        /// GI
        /// </summary>
        [KeyValue("Name", "GI")]
        Gi = 3,
    }
}
