/*
 * Gives the read and write directions of a robot link signal, each with a numbered Name key.
 */
using Ralvero.Common.Data;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 搬送ロボ連携信号設定の機械シグナルの入出力の種類です。
    /// </summary>
    public enum TransferRobotSigDirType
    {
        /// <summary>
        /// 読込み
        /// </summary>
        [KeyValue("Name", 5)]
        Read = 0,

        /// <summary>
        /// 書出し
        /// </summary>
        [KeyValue("Name", 6)]
        Write = 1,
        /// <summary>
        /// RobotSignalIn and RobotSignalOut share values 0 and 1 with Read and Write.
        /// </summary>
        RobotSignalIn = Read,
        RobotSignalOut = Write,
    }
}
