using Ralvero.Common.Data;
using System;

namespace GalleVio.Remotes
{
    /// <summary>
    /// 遠隔表示の通信コンフィグの通信解像度の倍率です。
    /// </summary>
    public enum RemoteCameraResolutionRate
    {
        /// <summary>
        /// 1/1
        /// </summary>
        [KeyValue("DividedValue", 1.0)]
        Full = 0,

        /// <summary>
        /// 1/2
        /// </summary>
        [KeyValue("DividedValue", 2.0)]
        Half = 1,

        /// <summary>
        /// 1/4
        /// </summary>
        [KeyValue("DividedValue", 4.0)]
        Quarter = 2,

        /// <summary>
        /// 1/8
        /// </summary>
        [KeyValue("DividedValue", 8.0)]
        Eighth = 3,
    }
}
