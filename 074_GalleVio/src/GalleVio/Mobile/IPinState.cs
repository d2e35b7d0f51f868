namespace GalleVio.Mobile
{
    /// <summary>
    /// 工場位置情報を取得・編集するインターフェイスです。
    /// </summary>
    public interface IPinState
    {
        /// <summary>
        /// 国コードを取得します。
        /// </summary>
        string Country { get; }

        /// <summary>
        /// 会社コードを取得します。
        /// </summary>
        string Company { get; }

        /// <summary>
        /// 工場コードを取得します。
        /// </summary>
        string Factory { get; }

        /// <summary>
        /// 経度を取得・設定します。
        /// </summary>
        double Longitude { get; set; }

        /// <summary>
        /// 緯度を取得・設定します。
        /// </summary>
        double Latitude { get; set; }

        /// <summary>
        /// 工場IDを取得します。
        /// </summary>
        string Id { get; }
    }
}
