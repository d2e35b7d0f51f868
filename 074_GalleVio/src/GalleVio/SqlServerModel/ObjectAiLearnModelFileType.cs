using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 物体検知AI学習の学習モデルファイルの種類です。
    /// </summary>
    public enum ObjectAiLearnModelFileType
    {
        /// <summary>
        /// PyTorch Model
        /// </summary>
        [KeyValue("FileExt", ".pth")]
        Pth = 0,

        /// <summary>
        /// ONNX
        /// </summary>
        [KeyValue("FileExt", ".onnx")]
        Onnx = 1,
    }
}
