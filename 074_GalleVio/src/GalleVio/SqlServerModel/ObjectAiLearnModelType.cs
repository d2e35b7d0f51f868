/*
 * Lists the YOLOX model sizes an object-detection training can use, each carrying a display Name,
 * a PythonModelName and an ImageSize as KeyValue attributes.
 */
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 物体検知AI学習の学習モデルの種類です。
    /// </summary>
    public enum ObjectAiLearnModelType
    {
        /// <summary>
        /// Nano and Tiny use 416 as ImageSize, while every size from S to X uses 640.
        /// </summary>
        [KeyValue("Name", "YOLOX-Nano")]
        [KeyValue("PythonModelName", "yolox_nano")]
        [KeyValue("ImageSize", 416)]
        YoloxNano = 0,

        [KeyValue("Name", "YOLOX-Tiny")]
        [KeyValue("PythonModelName", "yolox_tiny")]
        [KeyValue("ImageSize", 416)]
        YoloxTiny = 1,

        /// <summary>
        /// PythonModelName is the display name lower-cased with its hyphen made an underscore, so
        /// YOLOX-S gives yolox_s.
        /// </summary>
        [KeyValue("Name", "YOLOX-S")]
        [KeyValue("PythonModelName", "yolox_s")]
        [KeyValue("ImageSize", 640)]
        YoloxS = 2,

        [KeyValue("Name", "YOLOX-M")]
        [KeyValue("PythonModelName", "yolox_m")]
        [KeyValue("ImageSize", 640)]
        YoloxM = 3,

        [KeyValue("Name", "YOLOX-L")]
        [KeyValue("PythonModelName", "yolox_l")]
        [KeyValue("ImageSize", 640)]
        YoloxL = 4,

        [KeyValue("Name", "YOLOX-X")]
        [KeyValue("PythonModelName", "yolox_x")]
        [KeyValue("ImageSize", 640)]
        YoloxX = 5,
    }
}
