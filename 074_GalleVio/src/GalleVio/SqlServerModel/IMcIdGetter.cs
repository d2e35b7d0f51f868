namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// MC-IDを入力として保持するモデルのインターフェイスです。
    /// </summary>
    public interface IMcIdGetter
    {
        /// <summary>
        /// MC-IDを取得します。
        /// </summary>
        string McId { get; }
    }
}
