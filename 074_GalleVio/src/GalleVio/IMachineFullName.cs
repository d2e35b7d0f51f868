namespace GalleVio
{

    /// <summary>
    /// 機械のフルネームを返す機能のインターフェース
    /// </summary>
    public interface IMachineFullName
    {

        /// <summary>
        /// 国名
        /// </summary>
        string Country { get; set; }

        /// <summary>
        /// 会社名
        /// </summary>
        string Company { get; set; }

        /// <summary>
        /// 工場名
        /// </summary>
        string Factory { get; set; }

        /// <summary>
        /// 建屋名
        /// </summary>
        string Building { get; set; }

        /// <summary>
        /// ライン名
        /// </summary>
        string LineName { get; set; }

        /// <summary>
        /// 機械名（装置名）
        /// </summary>
        string Name { get; set; }
    }

}
