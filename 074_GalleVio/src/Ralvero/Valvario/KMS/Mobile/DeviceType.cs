namespace Ralvero.Valvario.KMS.Mobile
{
    /// <summary>
    /// 携帯通知デバイス
    /// </summary>
    public enum DeviceType
    {
        /// <summary>
        /// 不明端末
        /// </summary>
        Unknown = 0,

        /// <summary>
        /// iPhone
        /// </summary>
        Apple = 1,

        /// <summary>
        /// Android
        /// </summary>
        Android = 2
    }
}
