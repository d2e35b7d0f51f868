using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.Remotes
{
    /// <summary>
    /// カメラの種類です。
    /// </summary>
    public enum CameraType
    {
        /// <summary>
        /// FA
        /// </summary>
        [KeyValue("Name", 12)]
        Fa = 0,

        /// <summary>
        /// WebCam
        /// </summary>
        [KeyValue("Name", 13)]
        WebCam = 1,
    }
}
