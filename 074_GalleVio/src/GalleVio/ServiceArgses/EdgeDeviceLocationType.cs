namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// Edgeデバイス位置情報の取得元の種類です。
    /// </summary>
    public enum EdgeDeviceLocationType
    {
        /// <summary>
        /// カメラ画像撮影日時のメタ情報から補完
        /// </summary>
        Photo,

        /// <summary>
        /// EdgePC起動情報から補完
        /// </summary>
        EdgePc,

        /// <summary>
        /// Edgeデバイス設定から手入力
        /// </summary>
        Manual,

        /// <summary>
        /// 稼働中のEdgePCの位置 (the viewer's position editor sets it)
        /// </summary>
        Running,
    }
}
