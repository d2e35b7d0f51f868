namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 工具情報共通インターフェイスです。
    /// </summary>
    public interface IToolInfo
    {
        /// <summary>
        /// 有効かどうかを取得します。
        /// </summary>
        bool IsValid();

        /// <summary>
        /// Gets the name for the language given by langStr.
        /// </summary>
        string GetName(string langStr);

        /// <summary>
        /// Same as GetName, but with the tag included.
        /// </summary>
        string GetNameWithTag(string langStr);
    }
}
