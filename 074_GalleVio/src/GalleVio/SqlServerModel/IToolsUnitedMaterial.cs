namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// マスタ工具統合マスタ（Tools_united_material）モデルのインターフェイスです。
    /// </summary>
    public interface IToolsUnitedMaterial
    {
        /// <summary>
        /// 部品名称を取得・設定します。
        /// </summary>
        string Name { get; set; }
        
        /// <summary>
        /// 規格を取得・設定します。
        /// </summary>
        string Standard { get; set; }

        /// <summary>
        /// 区分を取得・設定します。
        /// </summary>
        string Category { get; set; }

        /// <summary>
        /// グループを取得・設定します。
        /// </summary>
        string Group { get; set; }
    }
}
