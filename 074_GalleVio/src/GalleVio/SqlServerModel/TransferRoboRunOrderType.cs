using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 搬送ロボ停止指示の種類です。
    /// </summary>
    public enum TransferRoboRunOrderType
    {
        /// <summary>
        /// 停止指示
        /// </summary>
        [KeyValue("Name", 9)]
        StopOrder = 0,

        /// <summary>
        /// 指定箇所移動指示
        /// </summary>
        [KeyValue("Name", 10)]
        SpecifiedOrder = 1,
        // the logger's status screen's name of the stop order
        [KeyValue("Name", 9)]
        OrderBySchedule = StopOrder,
    }
}
