using Ralvero.Common.Data;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 搬送ロボ連携信号設定の照合方式の種類です。
    /// </summary>
    public enum TransferRobotSigTrigType
    {
        /// <summary>
        /// 立ち上がり
        /// </summary>
        [KeyValue("Name", 7)]
        Rising = 0,

        /// <summary>
        /// 立ち下がり
        /// </summary>
        [KeyValue("Name", 8)]
        Falling = 1,
    }
}
